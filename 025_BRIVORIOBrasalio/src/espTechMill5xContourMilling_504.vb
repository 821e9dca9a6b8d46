Imports Esprit
Imports ValvaFen
Imports EspritConstants
Imports System.Math
''' <summary>
''' Five-axis contour operation. DoDefaults sets the starting values and hidden states, and each CL
''' method updates the fields tied to one parameter number.
''' </summary>
Public Class espTechMill5xContourMilling_504
    Inherits BaseTech

    Public Overrides Sub DoAfterSetSpeedFeeds()
        ' Does nothing while IsBeforeDoDefault is set. DoDefaults calls this method itself near
        ' its end, after CL1762.
        If IsBeforeDoDefault Then Exit Sub
        SpeedsFeeds.IsNullAllTool1Feedrate(Me)
    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoBeforeProcessOperationRules()
        'DI_5Axis_ContourMilling

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()
        ' Runs before any value or hidden status below is set.
        Utilities.UnLockAll(Me)
        Lathe.SetLatheHeadsSpindles(Me)
        Mold.MoldOperations(Me)
        CL3203()   'Retract Optimization
        CL1762()    'Use Feed speed KB 
        CL3254()     'Toolpath style
        CL3369()
        CL3370()

        CL175() 'QuickSafe retract distance 
        Mold.CollisionDetectionParametersVisibility(Me, False)
        DoAfterSetSpeedFeeds()
        Mold.DistanceBetweenPoints(Me)
    End Sub

    'Use Feed speed KB 
    Public Sub CL1762()
        SpeedsFeeds.UseFeedSpeedKB(Me)
    End Sub

    Public Sub CL416()
        ' 191 is recomputed from 416 only when 416 is non-zero, so a zero in 416 leaves 191 as it
        ' was.
        If CDbl(GetValue(416)) <> 0 Then
            SetValue(191, SpeedsFeeds.Feed_PMfromPT(Me))
        End If
    End Sub

    Public Sub CL418()
        ' Same zero guard for 418 and 194. CL416 then runs either way, so 191 is refreshed after
        ' 194 may have changed.
        If CDbl(GetValue(418)) <> 0 Then
            SetValue(194, SpeedsFeeds.Speed_RPMfromSPM(Me))
        End If
        CL416()
    End Sub

    Public Sub CL191()
        ' This direction has no zero guard; 416 is always rewritten from 191.
        SetValue(416, SpeedsFeeds.Feed_PTfromPM(Me))
    End Sub

    Public Sub CL194()
        SetValue(418, SpeedsFeeds.Speed_SPMfromRPM(Me))
        ' 418 is written first, then 191 is recomputed from 416.
        CL416()
    End Sub

    Public Sub CL498()
        ' 418 comes before 416 so 194 is updated before 191 is recomputed. CL418 already ends with
        ' CL416.
        CL418()
        CL416()
        Mold.IsToolSupportedByMold(Me)
        ' Collision parameters are hidden again here; in this class only CL6630 passes True.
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

    Public Sub CL3370()
        ' 3369 and 3370 use the same check, and each passes its own number.
        MoldErrorChecking.CheckStartDeltaZIsSuperiorOrEqualToEndDeltaZ(Me, 3370)
    End Sub

    Public Sub CL3369()
        MoldErrorChecking.CheckStartDeltaZIsSuperiorOrEqualToEndDeltaZ(Me, 3369)
    End Sub

    Public Sub CL175() 'QuickSafe retract distance 
        LatheErrorChecking.CheckForPositiveValue(Me, 175)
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

    Public Sub CL3212() 'looping
        'Dummy
    End Sub

    Public Sub CL3215() 'Inter-Loop optimization
        'Dummy
    End Sub

    Public Sub CL3213() 'Loop radial distance
        'Dummy
    End Sub

    Public Sub CL3219() 'Maximum looping angle
        'Dummy
    End Sub

    Public Sub CL3217() 'Outside radius tolerance
        'Dummy
    End Sub

    Public Sub CL3216() 'Maximum concave angle 
        'Dummy
    End Sub

    Public Sub CL234() 'Use distance from shape list
        'Dummy
    End Sub

    Public Sub CL3257()
        ' CL3256, CL3257 and CL3254 all run the same angle check.
        MoldErrorChecking.CheckAngleLimitations(Me)
    End Sub

    Public Sub CL3256()
        MoldErrorChecking.CheckAngleLimitations(Me)
    End Sub
    ''' <summary>
    ''' Only the three listed styles change hidden states; any other value of 3254 leaves them as
    ''' they were.
    ''' </summary>
    Public Sub CL3254()	'Toolpath style

        Dim c0 As EspritConstants.espMill5xContourMaterialSide
        c0 = GetValue(3254)

        Select Case c0

            Case espMill5xContourMaterialSide.espMill5xContourMaterialSideCurves

                SetHiddenStatus(3255, False)  'horizontal 
                SetHiddenStatus(3256, False)  'axial
                SetHiddenStatus(3257, False)  'radial
                SetHiddenStatus(3258, True)  'Vertical 
                SetHiddenStatus(3415, True)  'Create direct path vertical
                SetHiddenStatus(3445, True)  'ramping angle

            Case espMill5xContourMaterialSide.espMill5xContourMaterialSideComplex5Axis

                SetHiddenStatus(3255, False)  'horizontal 
                SetHiddenStatus(3256, True)  'axial
                SetHiddenStatus(3257, True)  'radial
                SetHiddenStatus(3258, False)  'Vertical 
                SetHiddenStatus(3415, False)  'Create direct path vertical
                ' Here 3445 is not set directly. CL3415 shows the ramping angle only while 3415 is
                ' on.
                CL3415()   'Create direct path vertical

            Case espMill5xContourMaterialSide.espMill5xContourMaterialSideScallop


                SetHiddenStatus(3255, True)  'horizontal 
                SetHiddenStatus(3256, True)  'axial
                SetHiddenStatus(3257, True)  'radial
                SetHiddenStatus(3258, True)  'Vertical 
                SetHiddenStatus(3415, True)  'Create direct path vertical
                SetHiddenStatus(3445, True)  'ramping angle

        End Select
        ' Runs for every style, Scallop included, even when 3256 and 3257 are hidden.
        MoldErrorChecking.CheckAngleLimitations(Me)
    End Sub

    Public Sub CL3415()	'Create direct path vertical
        ' 3415 is read as a Boolean.
        If GetValue(3415) Then
            SetHiddenStatus(3445, False)  'ramping angle
        Else
            SetHiddenStatus(3445, True)  'ramping angle
        End If
    End Sub

    Public Sub CL3321()
        Mold.DistanceBetweenPoints(Me)
    End Sub

End Class
