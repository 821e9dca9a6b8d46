' Applies the parameter rules for a turn-while-burn wire EDM technology. DoDefaults fills the
' operation-type, land-and-taper and single-pass fields and passes them to Initialization. Each
' CL-numbered handler forwards Me and those fields to shared routines that adjust or check related
' values. Unlike the turn-face rules, the plane handlers here do not reconcile four values: they
' keep id 473 hidden and tied to 179.
Imports BRIVORIO.Brasalio.WireEDM
Public Class espTechEDM_DordatraTurnWhileBurn_573
    Inherits BaseTech
    '// ******** WireEDM Technology ********
    '// Variables

    Dim Only1Pass As Boolean
    Dim OperationType As Short
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6
    Dim IsLandAndTaper As Boolean
    Public Overrides Sub DoBeforeProcessOperationRules()


    End Sub
    Public Overrides Sub DoBeforeRebuild()


    End Sub
    Public Overrides Sub DoAfterRebuild()


    End Sub
    Public Overrides Sub DoDefaults()

        ' Fields are derived as in the turn-face rules: land-and-taper only for Contour2Axis, then
        ' the single-pass flag, then Initialization.
        OperationType = SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Call Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

        ' Ids 473 and 178 are hidden, and 473 is made equal to 179. CL179 and CL473 copy it again,
        ' so the two stay equal after either changes.
        SetHiddenStatus(473, True)
        SetHiddenStatus(178, True)
        SetValue(473, CDbl(GetValue(179)))
    End Sub

    '-----Operation Type----
    Public Sub CL594()
        ContourTypeChangeTurnWhileBurn(Me, OperationType, Only1Pass)
    End Sub


    '-----Retracted Points----
    Public Sub CL5236()
        RetractFinalCut(Me, OperationType)
        CheckForZeroValue(Me, 5232)
    End Sub
    Public Sub CL5235()
        RetractBetweenCuts(Me, OperationType, True)
        CheckForZeroValue(Me, 5231)
    End Sub
    Public Sub CL5231()
        RetractLength(Me, OperationType)
        CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub
    Public Sub CL5232()
        CheckRetractLengthValidity(Me, 5232, OperationType)

    End Sub

    '-----Exit Type----
    Public Sub CL5237()
        ExitMove(Me, OperationType)

    End Sub
    Public Sub CL5239()

        CheckForExitError(Me, OperationType)

    End Sub

    '-----Condition----
    Sub CL5001()
        ' Refreshed before PrimaryStrategyChange so it receives the flag from the current values.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    '-----Entry Type----
    Public Sub CL228()
        EntryMove(Me, OperationType)
    End Sub

    Public Sub CL226()
        CheckForEntryError(Me, OperationType)
        EntryExitRadius(Me, OperationType)
    End Sub

    '-----Planes----
    Public Sub CL185()
        PlanesValidation(Me, OperationType)
    End Sub
    Sub CL179()
        SetValue(473, CDbl(GetValue(179)))
        PlanesValidation(Me, OperationType)

    End Sub
    Sub CL297()
        PlanesValidation(Me, OperationType)

    End Sub
    ''' <summary>
    ''' Does nothing; 178 is hidden by DoDefaults in this technology.
    ''' </summary>
    Sub CL178()
    End Sub

    Sub CL473()
        SetValue(473, CDbl(GetValue(179)))
        PlanesValidation(Me, OperationType)

    End Sub
    Public Sub CL184()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL182()
        ' Checks its own id, whereas CL5235 and CL5236 check the retract ids 5231 and 5232.
        CheckForZeroValue(Me, 182)

    End Sub

    Public Sub CL3418()
        TWBOrientationProfilesSynchronization(Me)
    End Sub
    Public Sub CL3254()
        TWBOrientationAngleLimitation(Me)
    End Sub


    Public Sub CL5344()
        FeatureExtension(Me)
    End Sub
End Class
