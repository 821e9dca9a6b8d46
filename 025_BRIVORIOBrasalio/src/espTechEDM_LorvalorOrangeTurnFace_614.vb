''' <summary>
''' Turn face technology.
''' </summary>
Public Class espTechEDM_LorvalorOrangeTurnFace_614
    Inherits BaseTech

    Dim Only1Pass As Boolean 'RuleID 476
    ''' <summary>
    ''' Set only in DoDefaults and passed on by every handler. Until DoDefaults runs it holds 0,
    ''' which equals Contour2Axis.
    ''' </summary>
    Dim OperationType As Short
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6
    Dim IsLandAndTaper As Boolean

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
        OperationType = WireEDM.SetOperationType(Me)
        'RuleID 398 
        If OperationType = Contour2Axis Then
            ' Lands and taper are read only for a 2-axis contour. The result feeds SetOnly1Pass,
            ' so it must be set before that call.
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            'Do not perform Taper and Lands for 4x and TW
            IsLandAndTaper = False
        End If

        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

        ' Runs after Initialization, so 557 is shown or hidden from the value 237 holds after the
        ' defaults.
        CL237()

        'If Machine have only IOticle GOP no need for seq button.At the end of file no need of restart GOP group to get macro at the end
        If (WireEDM.ProcessCMDFileCTOrange(Me)) Then
            ' 5027 is shown only when both the CMD file check and the sequential GOP check return
            ' true. When the group is hidden, 5027 keeps its previous status.
            SetGroupStatus(False, "JOB File") 'Unhide JOB File Parameters Group
            If (WireEDM.SequentialGOPModeCTOrange(Me)) Then
                SetHiddenStatus(5027, False)
            Else
                SetHiddenStatus(5027, True)
            End If
        Else
            SetGroupStatus(True, "JOB File") 'hide JOB File Parameters Group
        End If

        ' This call runs last, after Initialization and the JOB File group settings, so it acts on
        ' the values those steps leave.
        WireEDM.PrimaryLandStrategyChangeLorvalorOrange(Me)

    End Sub

    Public Sub CL549()   'Offset option
        ' The stored Only1Pass is refreshed in DoDefaults, CL5001, CL5224, CL5401 and CL5402.
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass) 'RuleID 540 
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    ''' <summary>
    ''' All plane parameters, 178, 179, 184, 185 and 297, share one validation, so editing any of
    ''' them runs it.
    ''' </summary>
    Public Sub CL297() 'RuleID 175 s1 End Plane
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL5227() 'RuleID 606 'Stop Mode
        WireEDM.SecondaryStop(Me, OperationType)
    End Sub

    Public Sub CL594() 'Contour Type change in Turn contour 
        WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)
        ' The cutoff strategy is set after the contour type change, not before it.
        CL5245()
    End Sub

    Public Sub CL5224()
        'RuleID 249 'ApproachStrategy
        WireEDM.SkimCutOff(Me, OperationType)
        ' Cutoff settings follow SkimCutOff. Only1Pass is refreshed after both, so the retract
        ' show or hide gets the current value.
        CL5245()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Public Sub CL5236() 'RuleID 502 'Retract Final Cut
        WireEDM.RetractFinalCut(Me, OperationType)
        ' The zero check runs on the length parameter 5232, not on 5236 itself.
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232) 'Retract Final Cut
    End Sub

    Public Sub CL5235() 'RuleID 708 ' Retract Between Cuts
        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231) 'Retract Between Cuts
    End Sub

    Public Sub CL5231() 'RuleID 404 Retract Bet Cuts
        ' RetractLength runs before the check, so the check sees the value left by that call.
        WireEDM.RetractLength(Me, OperationType)
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub

    Public Sub CL5232() 'RuleID 509 Retract Final Cut
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    Public Sub CL5237() 'RuleID 491 Exit Distance
        WireEDM.ExitMove(Me, OperationType)
    End Sub

    Public Sub CL5238() '1101 Exit Distance
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    Public Sub CL5239() ' 1110 RuleID 
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    Public Sub CL5245()
        'RuleID 751 'Cutoff Wall Parameters
        WireEDM.SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL90()
        ' This is the same stop call as CL5227, plus the cutoff distance check.
        WireEDM.SecondaryStop(Me, OperationType)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL5223()
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL5001() 'RuleID 476 'Primary Strategy
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5335() 'Inside Corner Rounding Radius
        WireEDM.InternalCornerRounding(Me, OperationType)
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    Public Sub CL5336()
        'RuleID 307 Internal Corner Rounding Radius
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    Public Sub CL179() 's6
        'RuleID 179 s6 Z plane
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL178() 's5 
        'RuleID 178 s5 Z plane
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL185() 's32
        'RuleID 185 s32  Zdepth 
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL184() 's31
        'RuleID 184 s31 ZDepth
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL228() 'RuleID 14 Entry Move
        WireEDM.EntryMove(Me, OperationType)
    End Sub

    Public Sub CL227() 'RuleID 13 Entry Dist
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitDistance(Me, OperationType)
    End Sub

    Public Sub CL226() 'RuleID 12 Entry ToolCentreRad
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub

    Public Sub CL237() 'Rule237 Lorvalor AutoCornerRounding
        If (GetValue(237)) Then
            SetHiddenStatus(557, True) 'Hide parameter 
        Else
            SetHiddenStatus(557, False) 'Unhide parameter 
        End If
        WireEDMErrorChecking.CheckForLorvalorAutoCornerRounding(Me)
    End Sub

    Public Sub CL557()
        WireEDMErrorChecking.CheckForLorvalorAutoCornerRounding(Me)
    End Sub

    Public Sub CL5401() 'RuleID 754
        ' The number of operations is read first. Only1Pass is then refreshed, and
        ' AllCutInOneDirection uses the fresh value.
        WireEDM.TurnFaceGetNumberOfOperation(Me)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
    End Sub

    Public Sub CL5402()
        'RuleID 755 'Setting index angle
        WireEDM.TurnFaceGetIndexAngle(Me)
        ' Same order as CL5401, after the index angle is read.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
    End Sub

    Public Sub CL5148() ' RuleID 659 
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5149() 'RuleID 667
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5150() 'RuleID 675
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5151() 'RuleID 676
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5152() 'RuleID 683
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5153() 'RuleID 684
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5154() 'RuleID 686
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5155() 'RuleID 691
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5156() 'RuleID 698
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5157() 'RuleID 699
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5093() 'RuleID 470
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5094() 'RuleID 461
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5095() 'RuleID 452
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5096() 'RuleID 451
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5097() 'RuleID 444
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5098() 'RuleID 443
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5099() 'RuleID 436
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5100() 'RuleID 435
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5101() 'RuleID 428
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5102() 'RuleID 427
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5344()
        ' RuleID 434
        WireEDM.FeatureExtension(Me)
    End Sub
End Class
