Imports ValvaFen
Imports System.Math
Imports EspritFeatures
Imports EspritSolids
Imports EspritGeometry
Imports EspritConstants

''' <summary>
''' Handlers for the DalvoVia turn-while-burn technology. Unlike the turn-face class, CL594,
''' CL5044, CL5052 and CL5121 are empty here, and entry values are not copied to the exit
''' parameters.
''' </summary>
Public Class espTechEDM_DalvoViaTurnWhileBurn_572
    Inherits BaseTech


    ''' <summary>
    ''' Set only in DoDefaults and read by no handler in this class. It holds 0 until DoDefaults
    ''' runs.
    ''' </summary>
    Private OperationType As Short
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
    ''' Unlocking and setting the operation type both happen before
    ''' InitializationDalvoViaTurnWhileBurn, which receives OperationType.
    ''' </summary>
    Public Overrides Sub DoDefaults()

        'Unlock All ExpertView Values in the SwitchBack
        Utilities.UnLockAll(Me)


        '  Call Custom Defined Function To Set The Operation Type
        OperationType = WireEDM.SetOperationType(Me)


        Call WireEDM.InitializationDalvoViaTurnWhileBurn(Me, OperationType)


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
        ' A wait-bit change also refreshes its timeout, so the two stay consistent.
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
        ' A wait-pulse change also refreshes the port timeout through CL5122.
        Call CL5122()

    End Sub
    Public Sub CL5122()

        Call WireEDM.DalvoViaWaitPortTimeOut(Me)

    End Sub

    Public Sub CL5123()

        Call WireEDM.DalvoViaAEFASetPulse(Me)

    End Sub
    Public Sub CL5032()
        'Types of lead entry on the extended profile.

        Call WireEDM.DalvoViaEntryStrategy(Me)
        ' After the entry strategy changes, the entry type is re-evaluated. Nothing is copied to
        ' 5301 or 5302 here.
        Call CL5318()

    End Sub
    Public Sub CL5318()

        Call WireEDM.DalvoViaEntryType(Me)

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
    Public Sub CL284()

    End Sub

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

    ''' <summary>
    ''' Empty in this class, so changing 594 does not re-run any entry or exit handling.
    ''' </summary>
    Public Sub CL594()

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

    Public Sub CL5052()

    End Sub
    Public Sub CL5322()

    End Sub
    Public Sub CL5321()

    End Sub
    Public Sub CL5319()

    End Sub

    Public Sub CL5326()

    End Sub
    Public Sub CL5325()

    End Sub
    ''' <summary>
    ''' Empty here, so 5044 is not mirrored into 5303.
    ''' </summary>
    Public Sub CL5044()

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
    ''' Empty here, so 5121 does not refresh the port timeout.
    ''' </summary>
    Public Sub CL5121()

    End Sub

    Public Sub CL5120()

    End Sub

    Public Sub CL245()

    End Sub
    Public Sub CL243()

    End Sub
    Public Sub CL514()

    End Sub
    Public Sub CL3418()

        ' Twist is Concerned --- Multiple Orientations
        Call WireEDM.TWBOrientationProfilesSynchronization(Me)

    End Sub

    Public Sub CL3254()

        ' Twist is Concerned ----Multiple Orientations
        Call WireEDM.TWBOrientationAngleLimitation(Me)
    End Sub

    Public Sub CL5344()
        ' Normal Side Holds
        Call WireEDM.FeatureExtension(Me)
    End Sub

End Class
