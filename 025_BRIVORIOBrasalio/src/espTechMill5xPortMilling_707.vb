' Handles the option rules for a 5-axis port milling operation: DoDefaults unlocks the fields,
' sets the lathe heads and mold operation state, then runs several CL handlers so field visibility
' matches the stored values before it limits the choice lists. Each CLnnn handler reacts to the
' parameter with that number and either shows or hides dependent fields or recomputes linked
' values. Speed and feed fields come in pairs (416 with 191, 418 with 194), each recomputed from
' its partner through SpeedsFeeds. The toolpath style handlers both end in the shared angle-limit
' check.
Imports Esprit
Imports ValvaFen
Imports EspritConstants
Imports System
Imports System.Math
Public Class espTechMill5xPortMilling_707
    Inherits BaseTech

    Public Overrides Sub DoAfterSetSpeedFeeds()
        ' Skipped while IsBeforeDoDefault is set, so the feed check below runs only after the
        ' defaults pass has begun.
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
        ' These handlers run before SetEnumeration narrows field 718, so the visibility they set
        ' reflects whatever style value is already stored.
        CL6511()
        CL718()   'Follow Bottom path type
        CL3254()  ' View toolpath  
        Mold.CollisionDetectionParametersVisibility(Me, False)
        DoAfterSetSpeedFeeds()
        Mold.DistanceBetweenPoints(Me)
        ' The list for 718 holds two styles, projected curves and offsets, while CL718 also
        ' handles the IGES spline style.
        Dim o(1) As Integer
        o(0) = espMill5xPortMillingViewToolpath.espMill5xPortMillingViewToolpathProjectCurvesOntoMold
        o(1) = espMill5xPortMillingViewToolpath.espMill5xPortMillingViewToolpathOffsets
        SetEnumeration(718, o)
        Dim o1(1) As Integer
        o1(0) = espMill5xPortMillingViewPlungeAirCutsIncludes.espMill5xPortMillingViewPlungeAirCutsIncludesRetract
        o1(1) = espMill5xPortMillingViewPlungeAirCutsIncludes.espMill5xPortMillingViewPlungeAirCutsIncludesApproachOnly
        SetEnumeration(6518, o1)
    End Sub


    'Use Feed speed KB 
    Public Sub CL1762()
        SpeedsFeeds.UseFeedSpeedKB(Me)
    End Sub

    Public Sub CL416()
        ' A zero in 416 leaves 191 as it is, so clearing the per-tooth value never overwrites the
        ' per-minute feed with a derived value.
        If CDbl(GetValue(416)) <> 0 Then
            SetValue(191, SpeedsFeeds.Feed_PMfromPT(Me))
        End If
    End Sub

    Public Sub CL418()
        If CDbl(GetValue(418)) <> 0 Then
            SetValue(194, SpeedsFeeds.Speed_RPMfromSPM(Me))
        End If
        ' Called after 194 may have changed, so 191 is recomputed from the new speed as well as
        ' from 416.
        CL416()
    End Sub


    Public Sub CL191()
        ' The reverse of CL416: editing 191 rewrites 416, which keeps the pair consistent
        ' whichever field the user edits.
        SetValue(416, SpeedsFeeds.Feed_PTfromPM(Me))
    End Sub

    Public Sub CL194()
        SetValue(418, SpeedsFeeds.Speed_SPMfromRPM(Me))
        CL416()
    End Sub

    Public Sub CL498()
        ' On a tool change both derived values are refreshed, speed first and then feed, before
        ' the tool is checked against the mold rules.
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

    Public Sub CL272()
    End Sub

    Public Sub CL7()
    End Sub


    Public Sub CL718()	'Follow Bottom path type
        Dim c0 As EspritConstants.espMill5xPortMillingViewToolpath

        c0 = GetValue(718)

        ' A value outside these three cases changes no hidden status, so the fields keep their
        ' earlier visibility.
        Select Case c0


            Case espMill5xPortMillingViewToolpath.espMill5xPortMillingViewToolpathProjectCurvesOntoMold

                SetHiddenStatus(3409, True)  'Move to start plane before plunge 
                SetHiddenStatus(217, False)  'Retract direction 
                SetHiddenStatus(3462, True)  'Concave radii 
                SetHiddenStatus(3463, True)  'Convex radii
                SetHiddenStatus(6518, False)  'measure local plungecut distance 

            Case espMill5xPortMillingViewToolpath.espMill5xPortMillingViewToolpathIgesSplines

                SetHiddenStatus(3409, False)  'Move to start plane before plunge 
                SetHiddenStatus(217, True)  'Retract direction 
                SetHiddenStatus(3462, True)  'Concave radii 
                SetHiddenStatus(3463, True)  'Convex radii
                SetHiddenStatus(6518, True)  'measure local plungecut distance 

            Case espMill5xPortMillingViewToolpath.espMill5xPortMillingViewToolpathOffsets

                SetHiddenStatus(3409, True)  'Move to start plane before plunge 
                SetHiddenStatus(217, False)  'Retract direction 
                SetHiddenStatus(3462, False)  'Concave radii 
                SetHiddenStatus(3463, False)  'Convex radii
                SetHiddenStatus(6518, False)  'measure local plungecut distance 

        End Select

    End Sub
    Public Sub CL3321()
        Mold.DistanceBetweenPoints(Me)
    End Sub

    Public Sub CL6511()	'Follow bottom path par
        ' Field 6512 is visible only while 6511 is true; for example, 6511 = False hides it.
        SetHiddenStatus(6512, Not CBool(GetValue(6511)))

    End Sub

    Public Sub CL3256()
        MoldErrorChecking.CheckAngleLimitations(Me)
    End Sub

    Public Sub CL3257()
        MoldErrorChecking.CheckAngleLimitations(Me)
    End Sub

    Public Sub CL3254()	'Toolpath style

        Dim c0 As EspritConstants.espMill5xPortMaterialSide

        c0 = GetValue(3254)

        ' As in CL718, an unmatched style leaves fields 3255 to 3258 unchanged.
        Select Case c0


            Case espMill5xPortMaterialSide.espMill5xPortMaterialSideCurves

                SetHiddenStatus(3255, False)  'horizontal 
                SetHiddenStatus(3256, False)  'axial
                SetHiddenStatus(3257, False)  'radial
                SetHiddenStatus(3258, True)  'Vertical 

            Case espMill5xPortMaterialSide.espMill5xPortMaterialSideComplex

                SetHiddenStatus(3255, False)  'horizontal 
                SetHiddenStatus(3256, True)  'axial
                SetHiddenStatus(3257, True)  'radial
                SetHiddenStatus(3258, False)  'Vertical 

            Case espMill5xPortMaterialSide.espMill5xPortMaterialSideScallop

                SetHiddenStatus(3255, True)  'horizontal 
                SetHiddenStatus(3256, True)  'axial
                SetHiddenStatus(3257, True)  'radial
                SetHiddenStatus(3258, True)  'Vertical 

        End Select
        ' Runs whatever the style, as CL3256 and CL3257 do, so every change to the style or angles
        ' revalidates the angle limits.
        MoldErrorChecking.CheckAngleLimitations(Me)
    End Sub

End Class
