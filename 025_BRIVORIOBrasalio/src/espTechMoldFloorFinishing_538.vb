' Sets up and maintains the parameters of a floor finishing mold operation by reading and writing
' numbered values through the inherited GetValue, SetValue, SetHiddenStatus and SetEnumeration
' calls. DoDefaults unlocks everything, applies shared lathe and mold defaults, limits the
' strategy list, sets visibility of dependent fields and ends with the feed-rate check. The CL
' methods keep linked pairs in step: feed 191 with 416, speed 194 with 418, and stepover 217 with
' its percent 444, each side recomputing the other. CL498 reruns the stepover, speed and feed
' chain together with the tool support and collision visibility calls.
Imports BRIVORIO.Brasalio.MoldErrorChecking

Public Class espTechMoldFloorFinishing_538
    Inherits BaseTech


    ''' <summary>
    ''' Skipped while IsBeforeDoDefault is true, so the feed-rate check only does work once defaults
    ''' have been applied; DoDefaults calls it as its very last step.
    ''' </summary>
    Public Overrides Sub DoAfterSetSpeedFeeds() 'VALID DANS CETTE OPÉRATION MOULE UNIQUEMENT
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

    Sub InitFloorMachiningStrategiesCombo()
        ' Parameter 1361 is given exactly the three values 1, 2 and 3 as its enumeration.
        Dim lValue() As Integer = {1, 2, 3}
        SetEnumeration(1361, lValue)
    End Sub 'InitFloorMachiningStrategiesCombo

    Public Overrides Sub DoDefaults() 'par défaut à l'ajustement de l'operation
        ' Runs before every other default, so the visibility and value calls that follow decide
        ' the final state of each parameter.
        UnLockAll(Me)

        ' defaults for Lathe expert
        SetLatheHeadsSpindles(Me)

        ' defaults for Mold expert
        MoldOperations(Me)
        InitFloorMachiningStrategiesCombo()
        CL1762()    'use feed speed as F&S needs
        CL1022()    'retract drive type   3369
        CL3203()
        CL3321()
        CL6646()    'z limits visibility
        CollisionDetectionParametersVisibility(Me, False)
        DoAfterSetSpeedFeeds()
    End Sub

    Sub CL1762()
        UseFeedSpeedKB(Me)
    End Sub

    ' ----------------------------------------------------------------------
    Sub CL416()

        ' 191 is rewritten from Feed_PMfromPT only when 416 is nonzero; with 416 = 0 the update is
        ' skipped and 191 keeps its old value.
        If CDbl(GetValue(416)) <> 0 Then SetValue(191, Feed_PMfromPT(Me))
    End Sub

    ' ----------------------------------------------------------------------
    Sub CL418()

        ' 194 is recomputed only for a nonzero 418, and CL416 runs afterwards so 191 is rebuilt
        ' after the speed change, in that order.
        If CDbl(GetValue(418)) <> 0 Then SetValue(194, Speed_RPMfromSPM(Me))

        CL416()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL432()

    End Sub

    '==========================================================================================================
    Sub CL191()

        ' Reverse of CL416: 416 is always rewritten from 191, with no zero guard.
        SetValue(416, Feed_PTfromPM(Me))

    End Sub

    '==========================================================================================================
    Sub CL194()

        ' 418 is rewritten from 194, then CL416 reapplies its nonzero check on 416 and rewrites
        ' 191.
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

    '==========================================================================================================
    Sub CL443()

    End Sub

    '==========================================================================================================
    Sub CL3203()
        ' Shared by DoDefaults and any direct call, so both paths apply the same retract handling.
        RetractOptimization(Me)

    End Sub

    '==========================================================================================================
    Sub CL1046()
        CheckForStrictlyPositiveValue(Me, 1046)

    End Sub

    '==========================================================================================================
    Sub CL498()
        ' Order matters: stepover 217 is set from 444 first, then CL418 updates 194 and calls
        ' CL416, and CL416 runs once more, so 191 can be written twice in one call.
        CL444()
        CL418()
        CL416()
        IsToolSupportedByMold(Me)
        ' Collision visibility is forced back to False after a tool change, as in DoDefaults.
        CollisionDetectionParametersVisibility(Me, False)

    End Sub

    '==========================================================================================================
    Sub CL3365()
        CollisionDetectionParametersVisibility(Me, False)

    End Sub

    '==========================================================================================================
    Sub CL3321()
        DistanceBetweenPoints(Me)

    End Sub

    '==========================================================================================================
    Sub CL6630()
        ' The only call in this class that passes True; DoDefaults, CL498, CL3365 and CL6631 all
        ' pass False.
        CollisionDetectionParametersVisibility(Me, True)

    End Sub

    '==========================================================================================================
    Sub CL6631()
        CollisionDetectionParametersVisibility(Me, False)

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
    Sub CL3271()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL1361()

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL3329()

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
    Sub CL444()

        ' Stepover 217 is derived from the percent in 444; CL217 performs the reverse, so the two
        ' values are rewritten from whichever side is called.
        SetValue(217, StepOverFromStepOverPercent(CDbl(GetValue(444)), CType(498, eToolStyle), Me))

    End Sub

    '==========================================================================================================
    Sub CL1022()

        ' Only retract values 3 and 5 show 3271; any other value, including 0, hides it.
        Select Case CInt(GetValue(1022))
            Case 3, 5
                SetHiddenStatus(3271, False) 'Plane
            Case Else
                SetHiddenStatus(3271, True)
        End Select

    End Sub

    '==========================================================================================================
    Sub CL6646()

        ZLimitsVisibility(Me)

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL1294()

        ' CL1293 and CL1294 each pass their own number to the same top/bottom Z check.
        CheckTopZisSuperiorOrEqualToBottomZ(Me, 1294)

    End Sub

    '==========================================================================================================
    Sub CL1293()

        CheckTopZisSuperiorOrEqualToBottomZ(Me, 1293)

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL3210()

    End Sub

    '==========================================================================================================
    Sub CL217()

        SetValue(444, StepOverPercentFromStepOver(CDbl(GetValue(217)), CType(498, eToolStyle), Me))

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL233()

    End Sub

End Class
