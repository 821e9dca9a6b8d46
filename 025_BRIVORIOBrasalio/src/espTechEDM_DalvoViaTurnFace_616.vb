Imports ValvaFen
Imports System.Math
Imports EspritFeatures
Imports EspritSolids
Imports EspritGeometry
Imports EspritConstants

''' <summary>
''' Handlers for the DalvoVia turn-face technology. Each DoDefaults or CL routine pushes its work
''' to WireEDM, and the CL routines with empty bodies react to nothing.
''' </summary>
Public Class espTechEDM_DalvoViaTurnFace_616
    Inherits BaseTech


    ''' <summary>
    ''' Assigned only in DoDefaults. Until DoDefaults runs it holds 0, the same value as
    ''' Contour2Axis, so CL594 and CL5301 would pass that value instead.
    ''' </summary>
    Private OperationType As Short
    ''' <summary>
    ''' This is the same code list declared in the other wire-EDM technology classes, and it keeps
    ''' the numbering shared with them.
    ''' </summary>
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6


    Public Overrides Sub DoBeforeProcessOperationRules()
        ' Insert code to be executed AFTER the rules have been processed and values loaded
        ' but before Rebuild Toolpath
    End Sub

    Public Overrides Sub DoBeforeRebuild()
        ' Insert code to be executed AFTER Toolpath is calculated and deleted
        ' but before Rebuild Toolpath
    End Sub

    Public Overrides Sub DoAfterRebuild()
        ' Insert code to be executed AFTER Toolpath is calculated and rebuilt
        ' and statistics computed
    End Sub

    ''' <summary>
    ''' OperationType must be set before InitializationDalvoVia2axis runs, because its current
    ''' value is passed there. The exit-strategy handlers later reuse that same value.
    ''' </summary>
    Public Overrides Sub DoDefaults()

        'Unlock All ExpertView Values in the SwitchBack
        Utilities.UnLockAll(Me)


        '  Call Custom Defined Function To Set The Operation Type
        OperationType = WireEDM.SetOperationType(Me)



        Call WireEDM.InitializationDalvoVia2axis(Me, OperationType)

    End Sub

    Public Sub CL5164()
        ' Call DalvoVia Male Connector

        Call WireEDM.DalvoViaAECI(Me)

    End Sub

    Public Sub CL5165()

        ' Call DalvoVia Synchronization

        Call WireEDM.DalvoViaAEFA(Me)
    End Sub
    Public Sub CL5168()

        Call WireEDM.DalvoViaAERP(Me)
    End Sub
    Public Sub CL5169()

        Call WireEDM.DalvoViaAESF(Me)
    End Sub
    Public Sub CL5104()

        Call WireEDM.DalvoViaAEFAReset(Me)

    End Sub
    Public Sub CL5107()

        Call WireEDM.DalvoViaAEFASetBit(Me)

    End Sub
    Public Sub CL5110()

        Call WireEDM.DalvoViaAEFAWaitBit(Me)
        ' A wait-bit change also refreshes its timeout through CL5113, so the timeout always
        ' follows the wait setting.
        Call CL5113()
    End Sub
    Public Sub CL5113()

        Call WireEDM.DalvoViaWaitBitTimeOut(Me)

    End Sub
    Public Sub CL5115()

        Call WireEDM.DalvoViaAEFASetPort(Me)

    End Sub
    Public Sub CL5118()

        Call WireEDM.DalvoViaAEFAWaitPulse(Me)
        ' A wait-pulse change also refreshes the port timeout through CL5122. CL5121 runs the same
        ' routine.
        Call CL5122()

    End Sub
    Public Sub CL5122()

        Call WireEDM.DalvoViaWaitPortTimeOut(Me)

    End Sub

    Public Sub CL5123()

        Call WireEDM.DalvoViaAEFASetPulse(Me)

    End Sub
    ''' <summary>
    ''' Changing the machining type also re-runs the exit strategy, and through it the exit type
    ''' (CL5301 calls CL5302). Exit settings therefore never lag behind the new type.
    ''' </summary>
    Public Sub CL594()

        Call WireEDM.Direction(Me)

        Call WireEDM.DalvoViaTypeOfMachining(Me, OperationType)

        Call CL5301()


    End Sub
    Public Sub CL5052()
        'Options on how to use reference corners or cylinder for finding starting position on the extended profile.

        Call WireEDM.DalvoViaCutType(Me)

    End Sub
    Public Sub CL5032()
        'Types of lead entry on the extended profile.

        Call WireEDM.DalvoViaEntryStrategy(Me)

        ' Cross Function
        SetValue(5301, GetValue(5032))
        Call CL5301()
        Call CL5318()


    End Sub

    Public Sub CL5318()
        'Types of Lead in.

        Call WireEDM.DalvoViaEntryType(Me)

        'Cross Function
        SetValue(5302, GetValue(5318))
        Call CL5302()


    End Sub

    Public Sub CL5301()
        'Types of lead at the end of extended profile cut.


        Call WireEDM.DalvoViaExitStrategy(Me, OperationType)    'To define the DalvoVia Exit Strategy condition for the breakout cut

        Call CL5302()

    End Sub

    Public Sub CL5302()
        'Types of Lead out.

        Call WireEDM.DalvoViaExitType(Me)

    End Sub

    Public Sub CL5159()
        ' Reduces the corner force on the wires or prevents sparking (inside corners.

        Call WireEDM.DalvoViaInternalCorner(Me)

    End Sub
    Public Sub CL5161()
        'Deceleration of the wire on the outside corners.

        Call WireEDM.DalvoViaExternalCorner(Me)


    End Sub

    Public Sub CL5320()
        ' Enables the additional generation of geometries of  the hole for subsequent button hole during sparking with machine Laser or Hole Drilling. For each hole, the type of geometry (cylinder, cone or ball end) and the dimension have to be defined.

        Call WireEDM.DalvoViaThreadHole(Me)

    End Sub

    ''' <summary>
    ''' Empty handlers from here on. Changing these parameters triggers no extra work in this class.
    ''' </summary>
    Public Sub CL549()

    End Sub

    Public Sub CL7()

    End Sub

    Public Sub CL302()

    End Sub

    Public Sub CL850()

    End Sub

    Public Sub CL588()

    End Sub

    Public Sub CL586()

    End Sub

    Public Sub CL589()

    End Sub

    Public Sub CL584()

    End Sub

    Public Sub CL587()

    End Sub

    Public Sub CL581()

    End Sub

    Public Sub CL607()

    End Sub

    Public Sub CL606()

    End Sub

    Public Sub CL605()

    End Sub

    Public Sub CL604()

    End Sub

    Public Sub CL603()

    End Sub

    Public Sub CL602()

    End Sub

    Public Sub CL601()

    End Sub

    Public Sub CL598()

    End Sub

    Public Sub CL599()

    End Sub

    Public Sub CL593()

    End Sub

    Public Sub CL5230()

    End Sub

    Public Sub CL595()

    End Sub

    Public Sub CL592()

    End Sub

    Public Sub CL596()

    End Sub

    Public Sub CL597()
        'Change Expert file name
        Call WireEDMErrorChecking.CheckFileNameValidity(Me, 597)

    End Sub

    Public Sub CL620()

    End Sub

    Public Sub CL619()

    End Sub

    Public Sub CL618()

    End Sub

    Public Sub CL617()

    End Sub

    Public Sub CL616()

    End Sub

    Public Sub CL615()

    End Sub

    Public Sub CL614()

    End Sub

    Public Sub CL612()

    End Sub

    Public Sub CL611()

    End Sub

    Public Sub CL610()

    End Sub

    Public Sub CL609()

    End Sub

    Public Sub CL608()

    End Sub

    Public Sub CL613()

    End Sub


    Public Sub CL5250()

    End Sub

    Public Sub CL5249()

    End Sub


    Public Sub CL90()

    End Sub

    Public Sub CL639()

    End Sub

    Public Sub CL638()

    End Sub

    Public Sub CL637()

    End Sub

    Public Sub CL636()

    End Sub

    Public Sub CL635()

    End Sub

    Public Sub CL634()

    End Sub

    Public Sub CL633()

    End Sub

    Public Sub CL632()

    End Sub

    Public Sub CL631()

    End Sub

    Public Sub CL122()

    End Sub

    Public Sub CL5028()

    End Sub
    Public Sub CL5035()

    End Sub
    Public Sub CL5034()

    End Sub
    Public Sub CL5024()

    End Sub
    Public Sub CL5036()

    End Sub
    Public Sub CL5051()

    End Sub
    Public Sub CL5049()

    End Sub
    Public Sub CL5050()

    End Sub
    Public Sub CL5048()

    End Sub
    Public Sub CL5317()

    End Sub

    Public Sub CL5322()

    End Sub
    Public Sub CL5321()

    End Sub
    Public Sub CL5319()

    End Sub
    Public Sub CL5043()

    End Sub

    Public Sub CL5041()

    End Sub
    Public Sub CL5042()

    End Sub
    Public Sub CL5040()

    End Sub
    Public Sub CL5326()

    End Sub
    Public Sub CL5325()

    End Sub
    Public Sub CL5044()
        ' Mirrors 5044 into 5303 without running any handler for 5303.
        SetValue(5303, GetValue(5044))

    End Sub
    Public Sub CL5323()

    End Sub
    Public Sub CL172()

    End Sub
    Public Sub CL5071()

    End Sub
    Public Sub CL179()

    End Sub
    Public Sub CL5082()

    End Sub
    Public Sub CL5087()

    End Sub
    Public Sub CL5086()

    End Sub
    Public Sub CL5085()

    End Sub
    Public Sub CL5081()

    End Sub
    Public Sub CL5080()

    End Sub
    Public Sub CL5079()

    End Sub
    Public Sub CL5084()

    End Sub
    Public Sub CL5078()

    End Sub
    Public Sub CL5083()

    End Sub
    Public Sub CL5077()

    End Sub
    Public Sub CL5072()

    End Sub
    Public Sub CL5076()

    End Sub
    Public Sub CL5074()

    End Sub
    Public Sub CL5075()

    End Sub
    Public Sub CL5073()

    End Sub
    Public Sub CL176()

    End Sub

    Public Sub CL450()

    End Sub

    Public Sub CL751()

    End Sub

    Public Sub CL5103()

    End Sub
    Public Sub CL5102()

    End Sub
    Public Sub CL5101()

    End Sub
    Public Sub CL5100()

    End Sub

    Public Sub CL5090()

    End Sub

    Public Sub CL5089()

    End Sub
    Public Sub CL5088()

    End Sub
    Public Sub CL5119()

    End Sub
    Public Sub CL5117()

    End Sub

    Public Sub CL5116()

    End Sub
    Public Sub CL5114()

    End Sub
    Public Sub CL5112()

    End Sub

    Public Sub CL5111()

    End Sub

    Public Sub CL5109()

    End Sub
    Public Sub CL5108()

    End Sub
    Public Sub CL5106()


    End Sub

    Public Sub CL5105()


    End Sub
    Public Sub CL233()

    End Sub
    Public Sub CL225()

    End Sub
    Public Sub CL236()

    End Sub
    Public Sub CL235()

    End Sub

    ''' <summary>
    ''' Shares the port-timeout refresh with CL5122.
    ''' </summary>
    Public Sub CL5121()

        Call WireEDM.DalvoViaWaitPortTimeOut(Me)

    End Sub

    Public Sub CL5120()

    End Sub

    Public Sub CL245()

    End Sub
    Public Sub CL243()

    End Sub
    Public Sub CL514()

    End Sub
    Public Sub CL5277()


        ' cross function
        If CInt(GetValue(594)) = 2 Or CInt(GetValue(594)) = 1 Then
            SetValue(5280, GetValue(5277))
        End If
        ' 1 = automatic, 2 = manual

    End Sub

    Public Sub CL5278()


        ' Same rule as CL5277, applied to 5278 and 5281.
        If CInt(GetValue(594)) = 2 Or CInt(GetValue(594)) = 1 Then
            SetValue(5281, GetValue(5278))
        End If
        ' 1 = automatic, 2 = manual


    End Sub

    Public Sub CL5401()

        ' Refreshes the number of turn-face operations.
        Call WireEDM.TurnFaceGetNumberOfOperation(Me)


    End Sub

    Public Sub CL5402()

        Call WireEDM.TurnFaceGetIndexAngle(Me)

    End Sub
    Public Sub CL5344()

        Call WireEDM.FeatureExtension(Me)


    End Sub
End Class
