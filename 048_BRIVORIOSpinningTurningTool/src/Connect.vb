Imports AddInDesignerObjects

''' <summary>
''' The add-in's entry, which the host connects: it keeps the add-in application (AddInApp) for the
''' other classes, and lets it go again when the host disconnects.
''' </summary>
<System.Runtime.InteropServices.Guid("3F6C2A5E-9B1D-4E27-8C4A-0D5E7F1A2B48"), System.Runtime.InteropServices.ProgId("ESPRIT.SpinningTurningTool.Connect"), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
Public Class Connect
    Implements IDTExtensibility2

    Friend Shared AddInApp As AddInApplication

    Public Sub OnConnection(ByVal Application As Object, ByVal ConnectMode As AddInDesignerObjects.ext_ConnectMode, ByVal AddInInst As Object, ByRef custom As System.Array) Implements AddInDesignerObjects.IDTExtensibility2.OnConnection
        AddInApp = New AddInApplication(CType(Application, Esprit.Application))
        AddInApp.Initialize()
    End Sub

    Public Sub OnDisconnection(ByVal RemoveMode As AddInDesignerObjects.ext_DisconnectMode, ByRef custom As System.Array) Implements AddInDesignerObjects.IDTExtensibility2.OnDisconnection
        If AddInApp IsNot Nothing Then
            AddInApp.Dispose()
            AddInApp = Nothing
        End If
    End Sub

    Public Sub OnAddInsUpdate(ByRef custom As System.Array) Implements AddInDesignerObjects.IDTExtensibility2.OnAddInsUpdate
    End Sub

    Public Sub OnStartupComplete(ByRef custom As System.Array) Implements AddInDesignerObjects.IDTExtensibility2.OnStartupComplete
    End Sub

    Public Sub OnBeginShutdown(ByRef custom As System.Array) Implements AddInDesignerObjects.IDTExtensibility2.OnBeginShutdown
    End Sub

End Class

''' <summary>
''' The add-in's objects while it is connected: the host application (with its temp folder and
''' configuration), the command and toolbar button that create a new spinning turning tool, and the
''' document events (espEvents).
''' </summary>
Friend Class AddInApplication
    Implements IDisposable

    Private Const CMD_NEWTOOL As Integer = 1
    Private m_App As Esprit.Application
    Private m_AddIn As EspritCommands.AddIn
    Private m_Cookie As Integer
    Private m_CmdNewTool As Integer
    Private m_ToolBar As Esprit.ToolBar
    Private m_espEvents As espEvents

    Friend Sub New(ByVal espApp As Esprit.Application)
        m_App = espApp
    End Sub

    ''' <summary>
    ''' Registers the command, adds the toolbar with its button (bitmaps from the temp folder) and
    ''' starts following the document's events.
    ''' </summary>
    Friend Sub Initialize()
        SpinningToolMod.ESPRITPath = m_App.Path
        m_AddIn = m_App.AddIn
        m_Cookie = m_AddIn.GetCookie()
        m_CmdNewTool = m_AddIn.AddCommand(m_Cookie, CMD_NEWTOOL, My.Resources.SpinningTurningTool)
        AddHandler m_AddIn.OnCommand, AddressOf OnCommand
        m_ToolBar = m_App.ToolBars.Add(My.Resources.AppName)
        Dim TBHelper As New ToolBarHelper
        TBHelper.AddToolbarButton(m_ToolBar, My.Resources.SpinningTurningTool, m_CmdNewTool, "SpinningTurningTool16.bmp", "SpinningTurningTool24.bmp")
        m_espEvents = New espEvents
    End Sub

    Friend ReadOnly Property espApplication() As Esprit.Application
        Get
            Return m_App
        End Get
    End Property

    Private Sub OnCommand(ByVal Cookie As Integer, ByVal UserId As Integer)
        If Cookie = m_Cookie AndAlso UserId = CMD_NEWTOOL Then
            SpinningToolMod.NewTool()
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If m_espEvents IsNot Nothing Then
            m_espEvents.Dispose()
            m_espEvents = Nothing
        End If
        If m_AddIn IsNot Nothing Then
            RemoveHandler m_AddIn.OnCommand, AddressOf OnCommand
            m_AddIn.DeleteCommand(m_CmdNewTool)
            m_AddIn = Nothing
        End If
        m_App = Nothing
    End Sub

End Class
