' Sets up and maintains the parameters of a parallel planes mold operation, reading and writing
' numbered values through inherited calls. DoDefaults unlocks everything, applies shared lathe and
' mold defaults, then runs a fixed series of CL methods that show or hide dependent fields before
' the final feed-rate check. Feed 191 with 416, speed 194 with 418 and stepover 217 with percent
' 444 are kept as linked pairs, each side recomputing the other. CL498 reruns that chain along
' with the tool support, collision visibility and check-surface steps, which are also reached
' through CL3272 and CL3273.
Imports BRIVORIO.Brasalio.MoldErrorChecking

Public Class espTechMoldParallelPlanes_541
    Inherits BaseTech


    Public Overrides Sub DoAfterSetSpeedFeeds() 'VALID DANS CETTE OPÉRATION MOULE UNIQUEMENT
        ' Does nothing while IsBeforeDoDefault is true; DoDefaults calls it last, once all other
        ' defaults are set.
        If IsBeforeDoDefault Then Exit Sub
        IsNullAllTool1Feedrate(Me)
    End Sub

    Public Overrides Sub DoBeforeRebuild()
        '_______________________________________________________________________
    End Sub

    Public Overrides Sub DoBeforeProcessOperationRules()
        '_______________________________________________________________________
    End Sub

    Public Overrides Sub DoAfterRebuild()
        '_______________________________________________________________________
    End Sub

    Public Overrides Sub DoDefaults() 'par défaut à l'ajustement de l'operation

        ' Comes before every other default so the later visibility and value calls settle the
        ' final state.
        UnLockAll(Me)

        ' defaults for Lathe expert
        SetLatheHeadsSpindles(Me)

        ' defaults for Mold expert
        MoldOperations(Me)
        ' Each visibility method reads the current controlling value, so after this sequence every
        ' dependent field matches it; CL3272 in the sequence also runs the check-surface
        ' positioning.
        CL1361()
        CL3329()
        CL371()
        CL1213()    'use feed speed as F&S needs
        CL1762()    'use feed speed as F&S needs
        CL1022()    'retract drive type   3369
        CL1285()
        CL3203()
        CL3272()
        CL3321()
        CL1705()
        CL6646()    'z limits visibility
        CollisionDetectionParametersVisibility(Me, False)
        DoAfterSetSpeedFeeds()
    End Sub

    Sub CL1762()
        UseFeedSpeedKB(Me)
    End Sub

    ' ----------------------------------------------------------------------
    Sub CL416()

        ' 191 is rewritten only for a nonzero 416; 416 = 0 leaves 191 unchanged.
        If CDbl(GetValue(416)) <> 0 Then SetValue(191, Feed_PMfromPT(Me))
    End Sub

    ' ----------------------------------------------------------------------
    Sub CL418()

        ' 194 is recomputed only when 418 is nonzero; CL416 follows so the feed is rebuilt after
        ' the speed.
        If CDbl(GetValue(418)) <> 0 Then SetValue(194, Speed_RPMfromSPM(Me))

        CL416()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL432()

    End Sub

    '==========================================================================================================
    Sub CL191()

        ' Reverse of CL416, applied with no zero guard.
        SetValue(416, Feed_PTfromPM(Me))

    End Sub

    '==========================================================================================================
    Sub CL194()

        ' After 418 is rewritten, CL416 reapplies its nonzero check on 416 and rewrites 191.
        SetValue(418, Speed_SPMfromRPM(Me))

        CL416()
    End Sub

    ' ----------------------------------------------------------------------
    Sub CL3202()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL3201()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL7()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL613()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL172()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL443()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL3203()
        RetractOptimization(Me)

    End Sub

    '==========================================================================================================
    Sub CL1046()

        CheckForStrictlyPositiveValue(Me, 1046)

    End Sub

    '==========================================================================================================
    Sub CL498()
        ' Stepover 217 comes first, then CL418, which itself calls CL416, then CL416 again, so 191
        ' may be written twice in one call.
        CL444()
        CL418()
        CL416()
        IsToolSupportedByMold(Me)
        CollisionDetectionParametersVisibility(Me, False)
        ' A tool change also reruns positioning and the position check on the check surfaces.
        CL3272()

    End Sub

    '==========================================================================================================
    Sub CL6630()
        CollisionDetectionParametersVisibility(Me, True)

    End Sub

    '==========================================================================================================
    Sub CL6631()
        CollisionDetectionParametersVisibility(Me, False)

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL6632()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL3365()
        CollisionDetectionParametersVisibility(Me, False)

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL3321()
        DistanceBetweenPoints(Me)

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL272()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL3275()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL3274()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL3273()
        ' Runs only the position check; CL3272 repositions before checking.
        CheckToolPositionOnCheckSurfaces(Me)

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL3272()
        ' The check runs after positioning, so it sees whatever PositionOnCheckSurfaces left.
        PositionOnCheckSurfaces(Me)
        CheckToolPositionOnCheckSurfaces(Me)

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL3271()

    End Sub

    '==========================================================================================================
    Sub CL1361()

        ' Values 2 and 3 show 3340; 1 or any other value hides it.
        Select Case CInt(GetValue(1361))
            Case 2, 3
                SetHiddenStatus(3340, False)
            Case Else
                SetHiddenStatus(3340, True)
        End Select

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL3330()

    End Sub

    '==========================================================================================================
    Sub CL3329()

        ' 3330 is hidden exactly when 3329 reads as False; CBool maps 0 to False and any nonzero
        ' number to True, so 3329 = 0 hides it.
        SetHiddenStatus(3330, Not CBool(GetValue(3329)))

    End Sub

    '==========================================================================================================
    Sub CL3341()

    End Sub

    '==========================================================================================================
    Sub CL3340()

    End Sub

    '==========================================================================================================
    Sub CL3339()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL1705()
        ' PrioritizedList runs on every call whatever 1705 holds; only the visibility of 1364
        ' follows 1705.
        PrioritizedList(Me)
        If CBool(GetValue(1705)) Then
            SetHiddenStatus(1364, False)
        Else
            SetHiddenStatus(1364, True)
        End If

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL3338()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL3337()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL3336()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL3333()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL3332()

    End Sub

    '==========================================================================================================
    Sub CL371()
        ' Exactly one side is visible at a time: with 371 True, 392 is shown and both stepover
        ' fields 217 and 444 are hidden; with False, the reverse.
        If CBool(GetValue(371)) Then
            SetHiddenStatus(392, False)
            SetHiddenStatus(217, True)
            SetHiddenStatus(444, True)
        Else
            SetHiddenStatus(392, True)
            SetHiddenStatus(217, False)
            SetHiddenStatus(444, False)
        End If

    End Sub

    '==========================================================================================================
    Sub CL1213()

        ' 175 is shown only when 1213 is True, and hidden for 0.
        SetHiddenStatus(175, Not CBool(GetValue(1213)))

    End Sub

    '==========================================================================================================
    Sub CL392()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL175()

    End Sub

    '==========================================================================================================
    Sub CL444()

        ' 217 is derived from the percent in 444; CL217 does the reverse, so a call on either side
        ' rewrites the other.
        SetValue(217, StepOverFromStepOverPercent(CDbl(GetValue(444)), CType(498, eToolStyle), Me))

    End Sub

    '==========================================================================================================
    Sub CL1022()

        ' Only retract values 3 and 5 show 3271; every other value hides it.
        Select Case CInt(GetValue(1022))
            Case 3, 5
                SetHiddenStatus(3271, False) 'Plane
            Case Else
                SetHiddenStatus(3271, True)
        End Select

    End Sub

    '==========================================================================================================
    Sub CL1285()

        ' 1285 values 1 and 2 show 3339; for example 0 or 3 hides it.
        Select Case CInt(GetValue(1285))
            Case 1, 2
                SetHiddenStatus(3339, False)
            Case Else
                SetHiddenStatus(3339, True)
        End Select

    End Sub

    '==========================================================================================================
    Sub CL6646()

        ZLimitsVisibility(Me)

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL1294()

        ' CL1293 and CL1294 pass their own number to the same top/bottom Z check.
        CheckTopZisSuperiorOrEqualToBottomZ(Me, 1294)

    End Sub

    '==========================================================================================================
    Sub CL1293()

        CheckTopZisSuperiorOrEqualToBottomZ(Me, 1293)

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL3214()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL3210()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL216()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL217()

        ' Percent 444 is recomputed from the stepover in 217, the inverse of CL444.
        SetValue(444, StepOverPercentFromStepOver(CDbl(GetValue(217)), CType(498, eToolStyle), Me))

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL233()

    End Sub

End Class
