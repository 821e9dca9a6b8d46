' Drives a contour technology through WireEDM and WireEDMErrorChecking routines, passing the
' instance and the cached OperationType, Only1Pass and IsLandAndTaper fields. DoDefaults fills
' those fields, hides values 473 and 178, and copies 179 into 473. Unlike
' espTechEDM_DordatraContour2x_323, the handlers for 178, 179, 297, 473, 184 and 185 only run
' PlanesValidation, and some of them first copy 179 into 473. Because DoDefaults, CL179 and CL473
' all make that copy, 473 tracks 179.
Partial Public Class espTechEDM_DordatraContour4x_325
        Inherits BaseTech


    ''' <summary>
    ''' SetOnly1Pass refreshes it only in DoDefaults, CL5224 and CL5001. Other handlers pass the
    ''' last computed value.
    ''' </summary>
    Dim Only1Pass As Boolean
    ''' <summary>
    ''' Holds 0, equal to Contour2Axis, until DoDefaults assigns it.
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
    ''' Assigned only in DoDefaults, and False unless OperationType is Contour2Axis.
    ''' </summary>
    Dim IsLandAndTaper As Boolean

    ''' <summary>
    ''' These empty overrides do not call MyBase, so the BaseTech versions do not run through them.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()

        OperationType = WireEDM.SetOperationType(Me)

        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If

        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

        ' 473 and 178 are hidden, and 473 takes 179's value, the same copy CL179 and CL473 repeat.
        ' Example: 179 = 12 leaves 473 = 12.
        SetHiddenStatus(473, True)
        SetHiddenStatus(178, True)
        'change the value below in Flatface technology also.
        SetValue(473, CDbl(GetValue(179)))
    End Sub

    ''' <summary>
    ''' LookAhead runs between the corner blend and the offset refresh.
    ''' </summary>
    Public Sub CL549()
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        WireEDM.LookAhead(Me)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5227() 'Secondary Stop Check
        WireEDM.SecondaryStop(Me, OperationType)
    End Sub
    Public Sub CL594() 'Contour Type Change
        WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)
        CL5245()
    End Sub

    ''' <summary>
    ''' Only1Pass is recomputed after SkimCutOff and the cutoff step, before
    ''' ShowHideRetractBetweenCuts gets it.
    ''' </summary>
    Public Sub CL5224()          'skim Cut Off Distance
        WireEDM.SkimCutOff(Me, OperationType)
        CL5245()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    ''' <summary>
    ''' Checks 5232, the value CL5232 validates.
    ''' </summary>
    Public Sub CL5236()
        WireEDM.RetractFinalCut(Me, OperationType)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub

    ''' <summary>
    ''' Checks 5231, the value CL5231 works on.
    ''' </summary>
    Public Sub CL5235()
        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub

    Public Sub CL5231()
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

    ''' <summary>
    ''' Cutoff step shared by CL594, CL5224 and CL5001: the strategy is set first, then the distance
    ''' check runs.
    ''' </summary>
    Public Sub CL5245()
        WireEDM.SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL90()
        WireEDM.SecondaryStop(Me, OperationType)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL5223()
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    ''' <summary>
    ''' Refreshes Only1Pass, then runs PrimaryStrategyChange, the cutoff step and the offset
    ''' refresh, in that order.
    ''' </summary>
    Public Sub CL5001() 'primary Land Strategy Change
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        CL5245()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5335()  'Internal Corner Rounding
        WireEDM.InternalCornerRounding(Me, OperationType)
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    Public Sub CL5336()  'External Corner Rounding
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    Public Sub CL228()
        WireEDM.EntryMove(Me, OperationType)
    End Sub

    Public Sub CL227()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitDistance(Me, OperationType)
    End Sub

    Public Sub CL226()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub

    Public Sub CL185()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    ''' <summary>
    ''' Copies 179 into 473 before validating planes, so the two agree when the check runs.
    ''' </summary>
    Public Sub CL179()
        SetValue(473, CDbl(GetValue(179)))
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL297()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Empty, so calling it neither copies nor validates.
    ''' </summary>
    Public Sub CL178()
    End Sub

    ''' <summary>
    ''' Overwrites 473 with 179 whatever 473 held. With 179 = 12 and 473 = 8, 473 returns to 12
    ''' before validation.
    ''' </summary>
    Public Sub CL473()
        SetValue(473, CDbl(GetValue(179)))
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL184()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Zero-value check for 182, the number in its own name.
    ''' </summary>
    Public Sub CL182()
        WireEDMErrorChecking.CheckForZeroValue(Me, 182)
    End Sub

    ''' <summary>
    ''' CL5148 through CL5157 and CL5093 through CL5102 each only forward to OffsetChanged with the
    ''' current OperationType.
    ''' </summary>
    Public Sub CL5148()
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
        WireEDM.FeatureExtension(Me)
    End Sub

End Class
