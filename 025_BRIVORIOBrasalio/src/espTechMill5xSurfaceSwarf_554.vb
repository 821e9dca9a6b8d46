Imports Esprit
Imports ValvaFen
Imports EspritConstants
Imports System
Imports System.Math
''' <summary>
''' Five-axis surface swarf operation. 3205 and 3207 switch dependent fields and the Feed Links
''' group.
''' </summary>
Public Class espTechMill5xSurfaceSwarf_554
    Inherits BaseTech

    Public Overrides Sub DoAfterSetSpeedFeeds()
        ' Skipped while IsBeforeDoDefault is set. DoDefaults calls it after CL1762.
        If IsBeforeDoDefault Then Exit Sub
        SpeedsFeeds.IsNullAllTool1Feedrate(Me)
    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()
        Utilities.UnLockAll(Me)
        Lathe.SetLatheHeadsSpindles(Me)
        Mold.MoldOperations(Me)
        CL1762()    'Use Feed speed KB 
        CL3203()   'Retract Optimization
        ' CL3205 and CL3207 set the starting visibility of 3206, 3218, 175, 1705 and the Feed
        ' Links group from the default values.
        CL3205()   'Trailing peaks sensitivity 
        CL3207()   'Add feed Links
        Mold.CollisionDetectionParametersVisibility(Me, False)
        DoAfterSetSpeedFeeds()
        Mold.DistanceBetweenPoints(Me)
    End Sub

    'Use Feed speed KB 
    Public Sub CL1762()
        SpeedsFeeds.UseFeedSpeedKB(Me)
    End Sub

    Public Sub CL416()
        ' 191 is recomputed only for a non-zero 416.
        If CDbl(GetValue(416)) <> 0 Then
            SetValue(191, SpeedsFeeds.Feed_PMfromPT(Me))
        End If
    End Sub

    Public Sub CL418()
        ' CL416 runs even when 418 is zero.
        If CDbl(GetValue(418)) <> 0 Then
            SetValue(194, SpeedsFeeds.Speed_RPMfromSPM(Me))
        End If
        CL416()
    End Sub

    Public Sub CL191()
        SetValue(416, SpeedsFeeds.Feed_PTfromPM(Me))
    End Sub

    Public Sub CL194()
        SetValue(418, SpeedsFeeds.Speed_SPMfromRPM(Me))
        CL416()
    End Sub

    Public Sub CL498()
        ' 418 comes before 416 so that 194 is set before 191 is recomputed.
        CL418()
        CL416()
        Mold.IsToolSupportedByMold(Me)
        Mold.CollisionDetectionParametersVisibility(Me, False)
    End Sub

    Public Sub CL3203() 'Retract Optimization
        Mold.RetractOptimization(Me)
    End Sub

    Public Sub CL1046()
        MoldErrorChecking.CheckForStrictlyPositiveValue(Me, 1046)
    End Sub

    Public Sub CL6630()
        Mold.CollisionDetectionParametersVisibility(Me, True)
    End Sub

    Public Sub CL6631()
        Mold.CollisionDetectionParametersVisibility(Me, False)
    End Sub

    Public Sub CL272() 'Sort Toolpath By Tools 
        'Dummy
    End Sub

    Public Sub CL7() 'Check Toolpath 
        'Dummy
    End Sub

    Public Sub CL613() '5 axes machining / 5 Achsen Bearbeitung 
        'Dummy
    End Sub

    Public Sub CL1775() 'Use spiral rollarounds 
        'Dummy
    End Sub

    Public Sub CL172() 'Allow Breaker Points
        'Dummy
    End Sub

    Public Sub CL443() 'Check for collisions
        'Dummy
    End Sub

    Public Sub CL432() 'Show Collision Check Simulation
        'Dummy
    End Sub

    Public Sub CL3200() 'Collision detection parameters 
        'Dummy
    End Sub

    Public Sub CL3202() 'Horizontal control point
        'Dummy
    End Sub

    Public Sub CL3201() 'Horizontal approach style
        'Dummy
    End Sub

    Public Sub CL3211() 'Vertical control point
        'Dummy
    End Sub

    Public Sub CL3210() 'Vertical approach style
        'Dummy
    End Sub

    Public Sub CL3206() 'Trailing peaks sensitivity 
        'Dummy
    End Sub


    Public Sub CL3205()
        ' Exactly one of 3206 and 3218 is shown: 3206 while 3205 is off, 3218 while it is on.
        SetHiddenStatus(3206, CBool(GetValue(3205))) 'Trailing peaks sensitivity 
        SetHiddenStatus(3218, Not CBool(GetValue(3205))) 'Avoid converex curves 
    End Sub
    Public Sub CL3218()	' Avoid converex curves 
        'Dummy
    End Sub

    Public Sub CL234() 'Use distance from shape list
        'Dummy
    End Sub

    Public Sub CL3207()
        ' While 3207 is on, 175 and 1705 are hidden, and the Feed Links group receives the same
        ' flag.
        Dim v As Boolean = GetValue(3207)
        SetHiddenStatus(175, v) 'Quick Safe Retract
        SetHiddenStatus(1705, v)

        SetGroupStatus(v, "Feed Links")
    End Sub


    Public Sub CL3321()
        Mold.DistanceBetweenPoints(Me)

    End Sub

End Class
