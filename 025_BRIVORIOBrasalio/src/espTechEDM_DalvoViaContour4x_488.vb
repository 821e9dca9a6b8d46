' Links the parameters of a 4-axis DalvoVia contour page to shared WireEDM routines. DoDefaults
' unlocks every parameter, stores the operation type and runs the 4-axis initialization. Entry
' strategy and entry type are copied into their exit counterparts, followed by the exit handlers.
' Parameters 179 and 297 both run plane validation with the stored OperationType.
Imports ESPRIT.Const
Imports ESPRIT.Fkt
Imports ESPRIT.Var


''' <summary>
''' DalvoVia 4-axis contour page. It uses the same entry and exit chaining as the 2-axis page. It
''' has no cut-type list, and CL594 does not call HideLandAndTaperForOpenTalvevio.
''' </summary>
Public Class espTechEDM_DalvoViaContour4x_488 : Inherits BaseTech
    ''' <summary>
    ''' Stored only in DoDefaults. It holds 0 until then, and that is the value exit-strategy
    ''' rebuilds and plane validation receive.
    ''' </summary>
    Private OperationType As Short
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6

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

        Call UnLockAll(Me)
        OperationType = WireEDM.SetOperationType(Me)
        WireEDM.InitializationDalvoVia4axis(Me, OperationType)
    End Sub

    Public Sub CL5164()
        WireEDM.DalvoViaAECI(Me)
    End Sub
    Public Sub CL5165()
        WireEDM.DalvoViaAEFA(Me)
    End Sub
    Public Sub CL5168()
        WireEDM.DalvoViaAERP(Me)
    End Sub
    Public Sub CL5169()
        WireEDM.DalvoViaAESF(Me)
    End Sub
    Public Sub CL5104()
        WireEDM.DalvoViaAEFAReset(Me)
    End Sub
    Public Sub CL5107()
        WireEDM.DalvoViaAEFASetBit(Me)
    End Sub
    Public Sub CL5110()
        ' A wait-bit change also re-derives the bit timeout through CL5113.
        WireEDM.DalvoViaAEFAWaitBit(Me)
        CL5113()
    End Sub
    Public Sub CL5113()
        WireEDM.DalvoViaWaitBitTimeOut(Me)
    End Sub
    Public Sub CL5115()
        WireEDM.DalvoViaAEFASetPort(Me)
    End Sub
    Public Sub CL5118()
        WireEDM.DalvoViaAEFAWaitPulse(Me)
        CL5122()
    End Sub

    Public Sub CL5122()
        WireEDM.DalvoViaWaitPortTimeOut(Me)
    End Sub

    Public Sub CL5123()
        WireEDM.DalvoViaAEFASetPulse(Me)
    End Sub
    Public Sub CL5032()
        WireEDM.DalvoViaEntryStrategy(Me)
        ' Makes the exit strategy match the entry strategy. CL5301 and then CL5318 run, so 5302
        ' ends equal to 5318.
        SetValue(5301, GetValue(5032))
        CL5301()
        CL5318()
    End Sub
    Public Sub CL5318()
        WireEDM.DalvoViaEntryType(Me)
        SetValue(5302, GetValue(5318))
        CL5302()
    End Sub
    Public Sub CL5301()
        WireEDM.DalvoViaExitStrategy(Me, OperationType)
        CL5302()
    End Sub
    Public Sub CL5302()
        WireEDM.DalvoViaExitType(Me)
    End Sub
    Public Sub CL5159()
        WireEDM.DalvoViaInternalCorner(Me)
    End Sub
    Public Sub CL5161()
        WireEDM.DalvoViaExternalCorner(Me)
    End Sub
    Public Sub CL5320()
        WireEDM.DalvoViaThreadHole(Me)
    End Sub
    Public Sub CL594()
        WireEDM.Direction(Me)
        WireEDM.DalvoViaTypeOfMachining(Me, OperationType)
        ' Re-runs the exit strategy and exit type after the machining type changes, because
        ' DalvoViaExitStrategy depends on it.
        CL5301()
    End Sub

    Public Sub CL5044()
        SetValue(5303, GetValue(5044))
    End Sub
    Public Sub CL597()
        WireEDMErrorChecking.CheckFileNameValidity(Me, 597)
    End Sub
    Public Sub CL5344()
        WireEDM.FeatureExtension(Me)
    End Sub
    Public Sub CL179()
        ' Shares its validation with CL297, so an edit to either plane parameter checks both
        ' against the stored OperationType.
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL297()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
End Class
