' Connects a two-axis pocket technology's defaults and field handlers to the shared WireEDM and
' WireEDMErrorChecking routines. DoDefaults derives the operation type, the land-and-taper flag
' and the single-pass flag, stores them in member fields and passes them to Initialization. Many
' handlers afterwards pass these stored values back into the shared routines rather than
' recomputing them, so they depend on DoDefaults having run first. CL5001 is the only handler that
' refreshes Only1Pass.
Imports ESPRIT.WEDM

Public Class espTechEDM_LorvalorOrangePocket2x_471
    Inherits BaseTech

#Region "Member Variables"

    ''' <summary>
    ''' Set in DoDefaults from WireEDM.SetOperationType; before that it holds 0, which equals
    ''' Contour2Axis.
    ''' </summary>
    Dim OperationType As Short
    Dim Only1Pass As Boolean

    ''' <summary>
    ''' Operation-type codes to compare with OperationType; this class tests only Contour2Axis.
    ''' </summary>
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6

    Dim IsLandAndTaper As Boolean

#End Region


#Region "Overrides"

    Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Overrides Sub DoBeforeRebuild()
    End Sub

    Overrides Sub DoAfterRebuild()
    End Sub

    Overrides Sub DoDefaults()

        'Assign OperationType
        OperationType = WireEDM.SetOperationType(Me)

        ' WireEDM is asked for land-and-taper only for Contour2Axis; every other type forces False
        ' before Only1Pass is derived from it.
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If

        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        ' Must follow the two flag computations because it receives both results.
        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

#Region "Hide Move Direction"
        'Hide Move direction if CornerRounding is active
        CL237()
#End Region

        'Calling CMDFile and generating NCCode
        If WireEDM.ProcessCMDFileCTOrange(Me) Then

            ' The "JOB File" group gets False when ProcessCMDFileCTOrange returns True, and True
            ' otherwise.
            SetGroupStatus(False, "JOB File")

            ' The GOP mode result sets the hidden status of 5027 only in this branch; when the CMD
            ' file is not processed, 5027 is left as it was.
            If WireEDM.SequentialGOPModeCTOrange(Me) Then
                SetHiddenStatus(5027, False)
            Else
                SetHiddenStatus(5027, True)
            End If

        Else
            SetGroupStatus(True, "JOB File")
        End If


    End Sub

#End Region

#Region "CornerRounding Methods"

    ''' <summary>
    ''' The corner blend is applied first, then the same OffsetChanged call that every offset field
    ''' below uses.
    ''' </summary>
    Sub CL549()
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Each retract handler applies its change, then checks its related length field for zero: 5232
    ''' here and 5231 in CL5235.
    ''' </summary>
    Sub CL5236()
        WireEDM.RetractFinalCut(Me, OperationType)

        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub

    Sub CL5235()
        WireEDM.RetractBetweenCuts(Me, OperationType, True)

        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub

    Sub CL5231()
        WireEDM.RetractLength(Me, OperationType)

        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub

    Sub CL5232()
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    Sub CL5237()
        WireEDM.ExitMove(Me, OperationType)
    End Sub

    Sub CL5238()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    Sub CL5239()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub


#End Region

#Region "Strategy Methods"

    ''' <summary>
    ''' Only1Pass is recomputed first because PrimaryStrategyChange receives it; OffsetChanged then
    ''' runs with the refreshed state.
    ''' </summary>
    Sub CL5001()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL403()
        WireEDM.PocketStrategy(Me, Only1Pass, OperationType)
    End Sub

#End Region

#Region "Internal Corner Rounding Methods"

    Sub CL5335()
        WireEDM.InternalCornerRounding(Me, OperationType)

        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    Sub CL5336()
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

#End Region

#Region "Entry Methods"

    Sub CL228()
        WireEDM.EntryMove(Me, OperationType)
    End Sub

    ''' <summary>
    ''' CL227 and CL226 both run the entry error check before recomputing the distance or the radius
    ''' respectively.
    ''' </summary>
    Sub CL227()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)

        WireEDM.EntryExitDistance(Me, OperationType)
    End Sub

    Sub CL226()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)

        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub

#End Region


#Region "Move Methods"

    ''' <summary>
    ''' A truthy 237 sets the hidden status of 557 to True, otherwise False. The corner-rounding
    ''' check runs either way, and CL557 runs the same check.
    ''' </summary>
    Sub CL237()
        If GetValue(237) Then
            SetHiddenStatus(557, True)
        Else
            SetHiddenStatus(557, False)
        End If

        WireEDMErrorChecking.CheckForLorvalorAutoCornerRounding(Me)
    End Sub

    Sub CL557()
        WireEDMErrorChecking.CheckForLorvalorAutoCornerRounding(Me)
    End Sub

#End Region

#Region "Geometry Methods"

    Sub CL217()
        WireEDMErrorChecking.CheckForZeroValue(Me, 217)
    End Sub

    ''' <summary>
    ''' All five plane handlers share one validation that takes OperationType.
    ''' </summary>
    Sub CL185()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Sub CL179()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Sub CL297()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Sub CL178()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Sub CL184()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

#End Region

    Sub CL182()
        WireEDMErrorChecking.CheckForZeroValue(Me, 182)
    End Sub

#Region "Offsets"

    ''' <summary>
    ''' All twenty offset handlers, 5148 to 5157 and 5093 to 5102, make the same OffsetChanged call
    ''' with the stored OperationType.
    ''' </summary>
    Sub CL5148()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5149()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5150()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5151()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5152()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5153()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5154()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5155()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5156()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5157()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5093()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5094()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5095()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5096()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5097()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5098()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5099()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5100()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5101()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5102()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

#End Region

End Class
