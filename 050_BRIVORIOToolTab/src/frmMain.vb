' Shows the tool grid as a tab in the host's project manager. The constructor registers the form
' as a tab, makes it a child of the tab container, tries to activate a tab and then builds a
' ToolGrid docked in Panel1. The Friend relay methods raise the public events, so other code can
' pass tool, setup, refresh and document-close notifications through the form to subscribers.
' DestroyTab removes the tab again, closing clears the grid on AddInApp.ToolTab, and setting
' espMachiningType refreshes the grid's tools.
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports MFDManage = BRIVORIO.CYBERIOManagerUI

Public Class frmMain

    Private m_espProjectManager As Esprit.ProjectManager
    Private m_espProjectManagerTab As Esprit.PMTab
    ''' <summary>
    ''' Kept as a field so the icon handle passed to PMTabs.Add stays backed by a live Icon.
    ''' </summary>
    Private m_TabIcon As Icon

    Private InitialSaveOpenPath As String = String.Empty

    Friend m_CurrentMode As EspritConstants.espMachiningType

#Region "Events"

    Friend Enum TabViewMode
        TreeTurretsStations
        TreeFolders
        Grid
    End Enum

    Private m_Grid As ToolGrid
    Private m_espMachiningType As EspritConstants.espMachiningType

#Region "Doc Events"
    Public Delegate Sub OnBeforeDocCloseEventHandler()
    Public Event OnBeforeDocClose As OnBeforeDocCloseEventHandler
    Friend Sub Doc_BeforeClose()
        RaiseEvent OnBeforeDocClose()
    End Sub
#End Region

#Region "Tool Events"
    ''' <summary>
    ''' ByRef parameters let a handler replace the object, and the caller's variable then sees the
    ''' replacement.
    ''' </summary>
    Public Delegate Sub OnCreateToolEventHandler(ByRef Tool As Object)
    Public Event OnCreateTool As OnCreateToolEventHandler
    Friend Sub Tool_OnCreate(ByRef Tool As Object)
        RaiseEvent OnCreateTool(Tool)
    End Sub

    Public Delegate Sub OnDeleteToolEventHandler(ByRef Tool As Object)
    Public Event OnDeleteTool As OnDeleteToolEventHandler
    Friend Sub Tool_OnDelete(ByRef Tool As Object)
        RaiseEvent OnDeleteTool(Tool)
    End Sub

    Public Delegate Sub OnModifyToolEventHandler(ByRef OldName As String, ByRef CLCode As Integer, ByRef Tool As Object)
    Public Event OnModifyTool As OnModifyToolEventHandler
    Friend Sub Tool_OnModify(ByRef OldName As String, ByRef CLCode As Integer, ByRef Tool As Object)
        RaiseEvent OnModifyTool(OldName, CLCode, Tool)
    End Sub
#End Region

#Region "Tools Events"
    Public Delegate Sub OnReorderToolsEventHandler()
    Public Event OnReorderTools As OnReorderToolsEventHandler
    Friend Sub Tools_OnReorder()
        RaiseEvent OnReorderTools()
    End Sub
#End Region

#Region "MillMachineSetUp Events"
    Public Delegate Sub OnMillMachineSetUpModifyEventHandler()
    Public Event OnMillMachineSetUpModify As OnMillMachineSetUpModifyEventHandler
    Friend Sub MillMachineSetUp_OnModify()
        RaiseEvent OnMillMachineSetUpModify()
    End Sub
#End Region

#Region "LatheMachineSetUp Events"
    Public Delegate Sub OnLatheMachineSetUpModifyEventHandler()
    Public Event OnLatheMachineSetUpModify As OnLatheMachineSetUpModifyEventHandler
    Friend Sub LatheMachineSetUp_OnModify()
        RaiseEvent OnLatheMachineSetUpModify()
    End Sub
#End Region

#Region "Toolgrid Events"
    Public Delegate Sub OnRefreshToolsEventHandler()
    Public Event OnRefreshTools As OnRefreshToolsEventHandler
    Friend Sub Tools_Refresh()
        RaiseEvent OnRefreshTools()
    End Sub
#End Region
#End Region

#Region "PMTab"
    ''' <summary>
    ''' Removes the tab by its window handle and clears m_espProjectManager, so a second call skips
    ''' the removal; any exception is swallowed so teardown continues.
    ''' </summary>
    Friend Sub DestroyTab()
        Try
            If Not m_espProjectManager Is Nothing Then
                m_espProjectManager.PMTabs.Remove(m_espProjectManagerTab.HWND)
                m_espProjectManager = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

    Public Sub New()
        InitializeComponent()
        m_TabIcon = New Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("ESPRIT.ToolTab.CuttingTools.ico"))
        m_espProjectManager = CType(AddInApp.espApplication, Esprit.Application).ProjectManager
        ' The form handle, caption resource and icon handle are passed as 32-bit integers.
        m_espProjectManagerTab = CType(m_espProjectManager.PMTabs, Esprit.PMTabs).Add(Me.Handle.ToInt32, My.Resources.Tools, m_TabIcon.Handle.ToInt32, "40*Krunchy")
        Try
            ' Re-parenting makes the form a child window of the tab container.
            SetParent(Me.Handle.ToInt32, CType(m_espProjectManager.PMTabs, Esprit.PMTabs).HWND)
        Catch ex As EntryPointNotFoundException
            ' Without user32 (Mono) the host puts the window on its tab itself.
        End Try
        Try
            ' Tab activation is best effort; a failure is ignored so construction still reaches
            ' Initialize.
            CType(m_espProjectManager.PMTabs, Esprit.PMTabs).ActiveTab = CType(m_espProjectManager.PMTabs, Esprit.PMTabs).Item(1)
        Catch ex As Exception
        End Try
        Initialize()
    End Sub
    ''' <summary>
    ''' Creates a grid bound to this form and docks it to fill Panel1.
    ''' </summary>
    Friend Sub Initialize()
        m_Grid = Nothing
        m_Grid = New ToolGrid(Me)
        Panel1.Controls.Add(m_Grid)
        m_Grid.Dock = DockStyle.Fill
    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' After this, code reaching AddInApp.ToolTab.ToolGrid gets Nothing.
        AddInApp.ToolTab.ToolGrid = Nothing
    End Sub

    ''' <summary>
    ''' Handles are declared as Integer to match the ToInt32 values passed in the constructor; the
    ''' constructor catches EntryPointNotFoundException when User32 is absent.
    ''' </summary>
    <DllImport("User32")> _
    Private Shared Function SetParent(ByVal hWndChild As Integer, ByVal hWndNewParent As Integer) As Integer
    End Function

#Region " Public "
    Public Property ToolGrid() As ToolGrid
        Get
            Return m_Grid
        End Get
        Set(ByVal NewToolGrid As ToolGrid)
            ' Only the reference changes; Panel1 keeps whatever grid control it already holds.
            m_Grid = NewToolGrid
        End Set
    End Property
    Public Property espMachiningType() As EspritConstants.espMachiningType
        Get
            Return m_espMachiningType
        End Get
        Set(ByVal NewMachiningType As EspritConstants.espMachiningType)
            Select Case m_espMachiningType
                Case EspritConstants.espMachiningType.esp3AxisMilling
                Case EspritConstants.espMachiningType.esp2HalfMilling
                Case EspritConstants.espMachiningType.espMillTurning
                Case EspritConstants.espMachiningType.espMultiAxisContouring
                Case EspritConstants.espMachiningType.espMillTurning
                Case EspritConstants.espMachiningType.espLathe
                Case EspritConstants.espMachiningType.espSliceMilling
                Case EspritConstants.espMachiningType.espMultiAxisSwarfing
                Case EspritConstants.espMachiningType.espMilling
            End Select
            ' The new type is stored before the refresh so the grid rebuilds with it; ToolGrid
            ' must be set by then.
            m_espMachiningType = NewMachiningType
            ToolGrid.Tools.Refresh()
        End Set
    End Property
#End Region


End Class
