' Applies the parameter rules of the Talvevio123 turn-face page. DoDefaults works out the
' operation type, whether land-and-taper applies, and Only1Pass, in that order, because each step
' feeds the next. It then initializes the page and applies the show/hide rules of 280 and 550.
' Handlers that can change the pass count (5224, 5001, 5401, 5402) work out Only1Pass again before
' using it. Handlers such as CL549 and CL594 use the last stored value. Auto-fill and S-register
' handlers pass their own parameter number to the shared routine.
Imports ESPRIT.Const
Imports ESPRIT.Var
Imports ESPRIT.Fkt

''' <summary>
''' Parameter-page rules for the Talvevio123 turn-face operation. Each CLn handler reacts to parameter n
''' and uses the fields cached by DoDefaults. Until DoDefaults runs, OperationType reads 0, which is
''' the Contour2Axis value.
''' </summary>
Public Class espTechEDM_Talvevio123TurnFace_615 : Inherits BaseTech
    ''' <summary>
    ''' Set in DoDefaults and again in CL5224, CL5001, CL5401 and CL5402. Other handlers read
    ''' whatever those last stored.
    ''' </summary>
    Private Only1Pass As Boolean
    Private OperationType As Short
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6
    ''' <summary>
    ''' True only when the operation type is Contour2Axis and SetIsLandAndTaper reports it. It is
    ''' set only in DoDefaults.
    ''' </summary>
    Private IsLandAndTaper As Boolean

    Public Sub New()
        'leave this sub empty
    End Sub

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub


    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()

        OperationType = WireEDM.SetOperationType(Me)
        ' Land-and-taper is checked only for a 2-axis contour. Every other operation type forces
        ' False.
        If (OperationType = Contour2Axis) Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)


        ' These calls apply the hidden state of the dependent fields from the stored toggles 280
        ' and 550 when the page is defaulted.
        CL280()
        CL550()
    End Sub


    Public Sub CL549()
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL297()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL5227()
        WireEDM.SecondaryStop(Me, OperationType)
    End Sub
    Public Sub CL594()
        WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)
        ' After a contour-type change, the cutoff strategy and cutoff-distance check run again
        ' through CL5245.
        CL5245()

    End Sub
    Public Sub CL5224()
        WireEDM.SkimCutOff(Me, OperationType)
        CL5245()
        ' Only1Pass is worked out again after the skim cut-off change and before
        ' ShowHideRetractBetweenCuts, so retract visibility follows the new pass count. CL5245
        ' takes IsLandAndTaper rather than Only1Pass, so running it first is harmless.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub
    Public Sub CL5236()
        WireEDM.RetractFinalCut(Me, OperationType)
        ' The final-cut retract length (5232) is checked for zero after the retract setting
        ' changes.
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub
    Public Sub CL5235()
        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        ' Same pattern as CL5236, but for retract between cuts and its length 5231.
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub
    Public Sub CL5231()
        ' 5231 is worked out again and then validated. CL5232 only validates its own length.
        WireEDM.RetractLength(Me, OperationType)
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub
    Public Sub CL5232()
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub
    Public Sub CL5237()
        WireEDM.ExitMove(Me, OperationType)
    End Sub
    Public Sub CL5238()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub
    Public Sub CL5239()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub
    Public Sub CL5245()
        ' Shared by CL594 and CL5224. The strategy is set before the cutoff distance is checked
        ' against it.
        WireEDM.SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub
    Public Sub CL90()
        ' Does the same secondary-stop work as CL5227 and adds the cutoff distance check.
        WireEDM.SecondaryStop(Me, OperationType)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub
    Public Sub CL5223()
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub
    Public Sub CL5001()
        ' Only1Pass is refreshed first because PrimaryStrategyChange receives it. The offsets are
        ' then recomputed for the new strategy.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5335()
        ' The rounding is applied before it is checked. CL5336 only checks it.
        WireEDM.InternalCornerRounding(Me, OperationType)
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)

    End Sub
    Public Sub CL5336()
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub
    Public Sub CL179()
        ' 179, 178, 185 and 184 all run the same plane validation with the stored OperationType.
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL178()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL185()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL184()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL228()
        WireEDM.EntryMove(Me, OperationType)
    End Sub
    Public Sub CL227()
        ' Both entry distance and entry radius check for entry errors before recomputing their
        ' value.
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitDistance(Me, OperationType)
    End Sub
    Public Sub CL226()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub
    Public Sub CL280()
        ' 280 unchecked hides 458, 460 and 531. Checked, it shows them, clears feedback on 531,
        ' and flags 531 if it is zero.
        If Not CBool(GetValue(280)) Then
            SetHiddenStatus(458, True)
            SetHiddenStatus(460, True)
            SetHiddenStatus(531, True)
        Else
            SetHiddenStatus(458, False)
            SetHiddenStatus(460, False)
            SetHiddenStatus(531, False)
            SetFeedBackOff(531)
            WireEDMErrorChecking.CheckForZeroValue(Me, 531)
        End If
    End Sub
    Public Sub CL550()
        ' Same show/hide rule as CL280: 550 controls 210, 224 and 551, and 551 is checked for zero
        ' when shown.
        If Not CBool(GetValue(550)) Then
            SetHiddenStatus(210, True)
            SetHiddenStatus(224, True)
            SetHiddenStatus(551, True)
        Else
            SetHiddenStatus(210, False)
            SetHiddenStatus(224, False)
            SetHiddenStatus(551, False)
            SetFeedBackOff(551)
            WireEDMErrorChecking.CheckForZeroValue(Me, 551)
        End If
    End Sub
    Public Sub CL5138()
    End Sub

    Public Sub CL5126()
        ' Each of 5126 to 5135 calls the same auto-fill routine with its own parameter number.
        WireEDM.Talvevio123AutoFill(Me, 5126)
    End Sub
    Public Sub CL5127()
        WireEDM.Talvevio123AutoFill(Me, 5127)
    End Sub
    Public Sub CL5128()
        WireEDM.Talvevio123AutoFill(Me, 5128)
    End Sub
    Public Sub CL5129()
        WireEDM.Talvevio123AutoFill(Me, 5129)
    End Sub
    Public Sub CL5130()
        WireEDM.Talvevio123AutoFill(Me, 5130)
    End Sub
    Public Sub CL5131()
        WireEDM.Talvevio123AutoFill(Me, 5131)
    End Sub
    Public Sub CL5132()
        WireEDM.Talvevio123AutoFill(Me, 5132)
    End Sub
    Public Sub CL5133()
        WireEDM.Talvevio123AutoFill(Me, 5133)
    End Sub
    Public Sub CL5134()
        WireEDM.Talvevio123AutoFill(Me, 5134)
    End Sub
    Public Sub CL5135()
        WireEDM.Talvevio123AutoFill(Me, 5135)
    End Sub
    Public Sub CL458()
        ' 458 and 210 are the fields shown by 280 and 550. Each passes its own number to the
        ' S-register update.
        WireEDM.UpdateSRegisterTalvevio123(Me, 458)
    End Sub
    Public Sub CL210()
        WireEDM.UpdateSRegisterTalvevio123(Me, 210)
    End Sub
    Public Sub CL5401()
        ' After the operation count (5401) or index angle (5402) is read, Only1Pass is worked out
        ' again, then the all-cuts-in-one-direction rule is applied.
        WireEDM.TurnFaceGetNumberOfOperation(Me)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
    End Sub
    Public Sub CL5402()
        WireEDM.TurnFaceGetIndexAngle(Me)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
    End Sub

    Public Sub CL5148()
        ' Every offset parameter, 5148 to 5157 and 5093 to 5102, triggers the same offset
        ' recomputation.
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5149()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5150()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5151()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5152()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5153()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5154()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5155()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5156()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5157()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5093()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5094()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5095()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5096()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5097()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5098()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5099()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5100()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5101()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5102()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5344()
        ' Calls the same feature-extension routine as the DalvoVia pages.
        WireEDM.FeatureExtension(Me)
    End Sub
End Class
