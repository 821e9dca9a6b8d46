''' <summary>
''' Pocket4x_585 technology.
''' </summary>
Public Class espTechEDM_LorvalorOrangePocket4x_585
    Inherits BaseTech

    'Within the technology input parameters ... set their default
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
    ''' <summary>
    ''' True only when the type is Contour2Axis. Every other type forces False in DoDefaults.
    ''' </summary>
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
            'Do not perform Taper and Lands for 4x 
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

    End Sub

    ''' <summary>
    ''' Corner blend runs before OffsetChanged. Only1Pass here is the stored value, which is
    ''' refreshed only in DoDefaults and CL5001.
    ''' </summary>
    Public Sub CL549() 'Offset option
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    ''' <summary>
    ''' The zero check runs on the length parameter 5232, not on 5236 itself.
    ''' </summary>
    Public Sub CL5236() 'RuleID 502 'Retract Final Cut
        WireEDM.RetractFinalCut(Me, OperationType)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232) 'Retract Final Cut
    End Sub

    ''' <summary>
    ''' Same pairing: the between-cuts toggle 5235 checks length 5231.
    ''' </summary>
    Public Sub CL5235() 'RuleID 708 ' Retract Between Cuts
        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231) 'Retract Between Cuts
    End Sub

    ''' <summary>
    ''' RetractLength runs before the check, so the check sees the value left by that call.
    ''' </summary>
    Public Sub CL5231() 'RuleID 404 Retract Bet Cuts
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
        ' 5238 and 5239 share one exit check, and a change to either runs it.
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    Public Sub CL5239() ' 1110 RuleID 
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub


    Public Sub CL5001() 'RuleID 476 'Primary Strategy
        ' Only1Pass is refreshed before the strategy change, which takes it. CL549 later reads
        ' this stored value.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL403()
    End Sub

    Public Sub CL5335() 'Inside Corner Rounding Radius
        WireEDM.InternalCornerRounding(Me, OperationType)
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    Public Sub CL5336()
        'RuleID 307 Internal Corner Rounding Radius
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    Public Sub CL228() 'RuleID 14 Entry Move
        WireEDM.EntryMove(Me, OperationType)
    End Sub

    Public Sub CL227() 'RuleID 13 Entry Dist
        ' The entry check runs before EntryExitDistance, on the value as entered.
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitDistance(Me, OperationType)
    End Sub

    Public Sub CL226() 'RuleID 12 Entry ToolCentreRad
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub


    Public Sub CL237() 'Rule237 Lorvalor AutoCornerRounding
        ' A true 237 hides 557. The check after runs in both cases.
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

    Public Sub CL217()
        'RuleID 217 Finish Depth
        WireEDMErrorChecking.CheckForZeroValue(Me, 217)
    End Sub

    ''' <summary>
    ''' All plane parameters, 178, 179, 184, 185 and 297, share this one validation, so editing any
    ''' of them runs it.
    ''' </summary>
    Public Sub CL185() 's32

        'RuleID 185 s13 Zdepth 
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)

    End Sub


    Public Sub CL179() 's6 
        'RuleID 179 s6 Z plane
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)

    End Sub

    Public Sub CL297()
        'RuleID 297 2nd start plane 
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL178()
        'RuleID 178 Z plane
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL184() 's31
        'RuleID 184 s13 ZDepth
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL182()
        'RuleID 182 2 Finish Depth
        WireEDMErrorChecking.CheckForZeroValue(Me, 182)
    End Sub

    Public Sub CL5337() 'RuleID 602 'Core Strategy rounding pocket
        WireEDM.Pocket4axisCoreStrategy(Me)
    End Sub

    Public Sub CL5338()
        'RuleID 602
        WireEDM.Pocket4axisSlugStrategy(Me)
    End Sub

    Public Sub CL5341()
        'RuleID 715 'advanced
        WireEDM.Pocket4axisClearanceStrategy(Me)
    End Sub

    ''' <summary>
    ''' Every offset parameter, 5093 to 5102 and 5148 to 5157, runs only OffsetChanged with the
    ''' stored operation type.
    ''' </summary>
    Public Sub CL5148() ' RuleID 659
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5149() 'RuleID 667
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5150() 'RuleID 675
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5151()
        'RuleID 676
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5152() 'RuleID 683
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5153() 'RuleID 684 
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5154()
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

    Public Sub CL5460()
        'RuleID 653 'Extra Cuts Outside during rough
        WireEDM.ShowHidePocket4axisAdvancedStrategy(Me)
    End Sub

End Class
