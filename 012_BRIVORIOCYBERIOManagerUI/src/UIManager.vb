''' <summary>
''' Opens the manager's dialogs for a host and runs silent import, export and database setup. The
''' constructor enables visual styles, reloads settings and fills the shared AppName and HTMLHelp
''' used by forms and by DefaultTechHandler. Most Show methods first check the database connection,
''' then create a form, show it modally and dispose it. The check throws with a resource message,
''' except in ShowCuttingToolManager, ShowToolListCuttingToolManager and GetDBTool, which just
''' return. The one modeless window is the tool list held in m_frmCuttingTools. Its add-tools button
''' event is re-raised as OnAddToolsToEsprit until DisposeToolListCuttingToolManager releases the
''' window.
''' </summary>
Public Class UIManager
  Implements IDisposable
  ''' <summary>
  ''' Holds the single modeless tool list window. While it is set, ShowToolListCuttingToolManager
  ''' does nothing, and WithEvents lets its button event be handled in this class.
  ''' </summary>
  Friend WithEvents m_frmCuttingTools As frmCuttingTools
  Private Declare Function SetParent Lib "User32" Alias "SetParent" (ByVal hWndChild As Int32, ByVal hWndNewParent As Int32) As Int32
  ''' <summary>
  ''' Raised with the list of tools the user picked in the modeless tool list window.
  ''' </summary>
  Public Event OnAddToolsToEsprit(ByVal Tools As List(Of BRIVORIO.KBMDAL.Collections.CuttingTools.CuttingTool))
  ''' <summary>
  ''' Filled by the constructor and used as the caption of message boxes, so it is empty until an
  ''' instance has been created.
  ''' </summary>
  Friend Shared AppName As String
  ''' <summary>
  ''' Help object created by the constructor for the compiled help file; shared across the assembly.
  ''' </summary>
  Friend Shared HTMLHelp As IxriRia.EspritHelp
#Region "ControlProperties"

#End Region


#Region "Public Methods"
  Public Enum InputUnit
    [Inch] = 0
    [Metric] = 1
    [Neutral] = 2
  End Enum
  Public Enum SpeedFeedCalculationStyle

    None = 0

    Milling = 1

    Drilling = 2

    Turning = 3

    TapDieThreading = 4

    TurningGroovingCutoff = 5

    TurningThreading = 6

    ThreadMilling = 7

    Boring = 8
  End Enum
#End Region


#Region "Public Methods"
  ''' <summary>
  ''' DoEvents processes pending window messages after visual styles are enabled, and Reload
  ''' replaces in-memory settings with the saved ones before any form reads them.
  ''' </summary>
  Sub New()
    'Initialize us
    System.Windows.Forms.Application.EnableVisualStyles()
    System.Windows.Forms.Application.DoEvents()
    My.Settings.Reload()
    UIManager.AppName = My.Resources.AppName
    HTMLHelp = New IxriRia.EspritHelp("esprit.chm")
  End Sub

  ''' <summary>
  ''' Throws when there is no valid connection, so callers must be ready to catch it.
  ''' </summary>
  Public Sub ShowDefaultsManager()
    If Not (KBMDAL.Database.DataConnection.IsValidConnection) Then
      Throw New Exception(My.Resources.String325)
    End If
    Dim frmTech As New frmDefaultTechnology()
    frmTech.Initialize()
    frmTech.ShowDialog()
    frmTech.Dispose()
  End Sub

  ''' <summary>
  ''' This modal copy is not held in m_frmCuttingTools, so its add-to-host button is hidden: its
  ''' event would never reach OnAddToolsToEsprit.
  ''' </summary>
  Public Sub ShowCuttingToolManager()
    If Not (KBMDAL.Database.DataConnection.IsValidConnection) Then
      Exit Sub
    End If
    Dim Frm As New frmCuttingTools
    Frm.ToolStripDropDownButtonAddToolsToEsprit.Visible = False
    Frm.Initialize()
    Frm.ShowDialog()
    Frm.Dispose()
  End Sub

  ''' <summary>
  ''' Same as GetDBTool(-1); the -1 is passed on to the form's initialize as the technology type.
  ''' </summary>
  Public Function GetDBTool() As Object
    Return GetDBTool(-1)
  End Function

  ''' <summary>
  ''' Returns Nothing without a valid connection. Otherwise it returns whatever the form's
  ''' SelectedTool holds once the modal dialog closes, read before Dispose.
  ''' </summary>
  Public Function GetDBTool(ByVal TechnologyType As Integer) As Object

    If Not (KBMDAL.Database.DataConnection.IsValidConnection) Then
      Return Nothing
    End If
    Dim ToolSelectForm As frmSelectCuttingTools
    Dim mySelectedTool As Object = Nothing

    'Re-Create this form (we create and dispose to save on resources).

    ToolSelectForm = New frmSelectCuttingTools()
    ToolSelectForm.initialize(TechnologyType)

    'Set as top level
    ToolSelectForm.TopLevel = True

    'Display the method box, suspending main thread, in a mode where they
    'actually have to DO something with it.
    ToolSelectForm.ShowDialog()

    'Get selected tool
    mySelectedTool = ToolSelectForm.SelectedTool

    'Get rid of the form.
    ToolSelectForm.Dispose()

    'Clear the method selection variable.
    ToolSelectForm = Nothing
    'Return the selected tool

    Return mySelectedTool

  End Function

  ''' <summary>
  ''' Creates the top-most, taskbar-visible tool list only once and passes this instance to it. A
  ''' second call while the field is set returns without showing or focusing the window.
  ''' </summary>
  Public Sub ShowToolListCuttingToolManager()
    If Not m_frmCuttingTools Is Nothing Then
      Exit Sub
    End If
    If Not (KBMDAL.Database.DataConnection.IsValidConnection) Then
      Exit Sub
    End If

    m_frmCuttingTools = New BRIVORIO.CYBERIOManagerUI.frmCuttingTools(Me)
    m_frmCuttingTools.ToolStripDropDownButtonAddToolsToEsprit.Visible = True
    m_frmCuttingTools.ShowInTaskbar = True
    m_frmCuttingTools.TopMost = True
    m_frmCuttingTools.Initialize()
    m_frmCuttingTools.Show()
  End Sub
  ''' <summary>
  ''' Clearing the field here is what lets ShowToolListCuttingToolManager create a new window on its
  ''' next call.
  ''' </summary>
  Public Sub DisposeToolListCuttingToolManager()
    If Not m_frmCuttingTools Is Nothing Then
      m_frmCuttingTools.Dispose()
      m_frmCuttingTools = Nothing
    End If
  End Sub
  ''' <summary>
  ''' Passes the window's tool list unchanged to subscribers of OnAddToolsToEsprit.
  ''' </summary>
  Private Sub m_frmCuttingTools_OnAddToolsToEsprit_ButtonClick(ByVal Tools As System.Collections.Generic.List(Of KBMDAL.Collections.CuttingTools.CuttingTool)) Handles m_frmCuttingTools.OnAddToolsToEsprit_ButtonClick
    RaiseEvent OnAddToolsToEsprit(Tools)
  End Sub
  Public Sub ShowSecurityManager()
    If Not (KBMDAL.Database.DataConnection.IsValidConnection) Then
      Throw New Exception(My.Resources.String325)
    End If
    Dim frmSecurity As New frmSecurityManager
    frmSecurity.Initialize()
    frmSecurity.ShowDialog()
    frmSecurity.Dispose()
  End Sub

  ''' <summary>
  ''' Centred modal settings dialog with no owner. The overloads below differ only in passing an
  ''' owner form or setting TopMost.
  ''' </summary>
  Public Sub ShowCYBERIOOptions()
    If Not (KBMDAL.Database.DataConnection.IsValidConnection) Then
      Throw New Exception(My.Resources.String325)
    End If
    Dim frmSettings As New frmSettingsManager
    frmSettings.StartPosition = FormStartPosition.CenterScreen
    frmSettings.ShowDialog()
    frmSettings.Dispose()
  End Sub
  Public Sub ShowCYBERIOOptions(ByVal Owner As Form)
    If Not (KBMDAL.Database.DataConnection.IsValidConnection) Then
      Throw New Exception(My.Resources.String325)
    End If
    Dim frmSettings As New frmSettingsManager
    frmSettings.StartPosition = FormStartPosition.CenterScreen
    frmSettings.ShowDialog(Owner)
    frmSettings.Dispose()
  End Sub
  Public Sub ShowCYBERIOOptions(ByVal Hwnd As Integer)
    If Not (KBMDAL.Database.DataConnection.IsValidConnection) Then
      Throw New Exception(My.Resources.String325)
    End If
    Dim frmSettings As New frmSettingsManager
    frmSettings.StartPosition = FormStartPosition.CenterScreen
    frmSettings.TopMost = True
    frmSettings.ShowDialog()
    frmSettings.Dispose()
  End Sub

  ''' <summary>
  ''' Runs the import with no UI and no connection check. Each Process flag selects a data set, its
  ''' matching Preserve flag is passed alongside, and a last flag covers constants.
  ''' </summary>
  Public Sub ImportSilent(ByVal Filename As String, ByVal ProcessCuttingToolData As Boolean, ByVal ProcessDefaultProcessesData As Boolean, ByVal ProcessSecurityData As Boolean, ByVal ProcessSpeedFeedData As Boolean, ByVal ProcessPartsFeaturesProcessesData As Boolean, ByVal PreserveCuttingToolData As Boolean, ByVal PreserveDefaultProcessesData As Boolean, ByVal PreserveSecurityData As Boolean, ByVal PreserveSpeedFeedData As Boolean, ByVal PreservePartsFeaturesProcessesData As Boolean, ByVal ProcessConstants As Boolean)
    Dim ISE As New ImportExportSilent
    ISE.Import(Filename, ProcessCuttingToolData, ProcessDefaultProcessesData, ProcessSecurityData, ProcessSpeedFeedData, ProcessPartsFeaturesProcessesData, PreserveCuttingToolData, PreserveDefaultProcessesData, PreserveSecurityData, PreserveSpeedFeedData, PreservePartsFeaturesProcessesData, ProcessConstants)
  End Sub

  ''' <summary>
  ''' Opened without the connection check that most other dialogs require.
  ''' </summary>
  Public Sub ShowKnowledgebaseConnection()
    Dim frm As New FRMConnection
    frm.ShowDialog()
    frm.Dispose()
  End Sub
  ''' <summary>
  ''' The Boolean given to frmDBSetUp is False here and True in ShowDBSetupAutoRun; neither method
  ''' checks the connection first.
  ''' </summary>
  Public Sub ShowDBSetupAutoRun_NoVersionCheck()
    Dim Frm As New frmDBSetUp(False)
    Frm.ShowDialog()
    Frm.Dispose()
  End Sub
  Public Sub ShowDBSetupAutoRun()
    Dim Frm As New frmDBSetUp(True)
    Frm.ShowDialog()
    Frm.Dispose()
  End Sub
  Public Sub DBSetupSilent()
    Dim DBS As New SilentDatabaseSetup
    DBS.SetupDataBase()
  End Sub
  Public Sub ExportSilent(ByVal Filename As String, ByVal ProcessCuttingToolData As Boolean, ByVal ProcessDefaultProcessesData As Boolean, ByVal ProcessSecurityData As Boolean, ByVal ProcessSpeedFeedData As Boolean, ByVal ProcessPartsFeaturesProcessesData As Boolean)
    Dim ISE As New ImportExportSilent
    ISE.Export(Filename, ProcessCuttingToolData, ProcessDefaultProcessesData, ProcessSecurityData, ProcessSpeedFeedData, ProcessPartsFeaturesProcessesData)
  End Sub
  ''' <summary>
  ''' ReturnTools is overwritten with the form's NewTools after the dialog closes, read before
  ''' Dispose. The overload below shows the same dialog and drops them.
  ''' </summary>
  Public Sub ShowAddToolsToGroup(ByVal ToolLibraryFile As String, ByRef ReturnTools As List(Of KBMDAL.Collections.CuttingTools.CuttingTool))
    If Not (KBMDAL.Database.DataConnection.IsValidConnection) Then
      Throw New Exception(My.Resources.String325)
    End If
    Dim frmGroup As New frmAddToolsToGroup(ToolLibraryFile)
    frmGroup.WindowState = FormWindowState.Normal
    frmGroup.StartPosition = FormStartPosition.CenterScreen
    frmGroup.ShowDialog()
    ReturnTools = frmGroup.NewTools
    frmGroup.Dispose()
  End Sub
  Public Sub ShowAddToolsToGroup(ByVal ToolLibraryFile As String)
    If Not (KBMDAL.Database.DataConnection.IsValidConnection) Then
      Throw New Exception(My.Resources.String325)
    End If
    Dim frmGroup As New frmAddToolsToGroup(ToolLibraryFile)
    frmGroup.WindowState = FormWindowState.Normal
    frmGroup.StartPosition = FormStartPosition.CenterScreen
    frmGroup.ShowDialog()
    frmGroup.Dispose()
  End Sub
  Public Sub ShowImportExport()
    If Not (KBMDAL.Database.DataConnection.IsValidConnection) Then
      Throw New Exception(My.Resources.String325)
    End If
    Dim frmImport As New frmImportExport
    frmImport.Initialize()
    frmImport.WindowState = FormWindowState.Normal
    frmImport.StartPosition = FormStartPosition.CenterScreen
    frmImport.ShowDialog()
    frmImport.Dispose()

  End Sub

  Public Sub ShowSpeedsFeedsManager()
    If Not (KBMDAL.Database.DataConnection.IsValidConnection) Then
      Throw New Exception(My.Resources.String325)
    End If
    Dim frmSF As New frmSpeedsFeeds
    frmSF.Initialize()
    frmSF.ShowDialog()
    frmSF.Dispose()
  End Sub

  Public Sub ShowPartFeatureProcessesManager()
    If Not (KBMDAL.Database.DataConnection.IsValidConnection) Then
      Throw New Exception(My.Resources.String325)
    End If
    Dim frmPF As New frmProcessTechnology
    frmPF.Initialize()
    frmPF.ShowDialog()
    frmPF.Dispose()
  End Sub

  ''' <summary>
  ''' Opens the main form with activation 0, an empty server and port -1. Settings are saved once it
  ''' closes, so changes made while it was open persist.
  ''' </summary>
  Public Sub ShowManager()
    If Not (KBMDAL.Database.DataConnection.IsValidConnection) Then
      Throw New Exception(My.Resources.String325)
    End If
    Dim frm As New frmMain(0, "", -1)
    frm.ShowDialog()
    frm.Dispose()
    My.Settings.Save()
  End Sub

  Public Sub ShowManager(ByVal ActivationId As Integer, ByVal Server As String, ByVal Port As Integer)
    If Not (KBMDAL.Database.DataConnection.IsValidConnection) Then
      Throw New Exception(My.Resources.String325)
    End If
    Dim frm As New frmMain(ActivationId, Server, Port)
    frm.ShowDialog()
    frm.Dispose()
    My.Settings.Save()
  End Sub

  Private disposedValue As Boolean = False        ' To detect redundant calls

  ' IDisposable
  Protected Overridable Sub Dispose(ByVal disposing As Boolean)
    If Not Me.disposedValue Then
    End If
    Me.disposedValue = True
  End Sub

#Region " IDisposable Support "
  ' Do not change or add Overridable to these methods.
  ' Put cleanup code in Dispose(ByVal disposing As Boolean).
  Public Sub Dispose() Implements IDisposable.Dispose
    ' SuppressFinalize tells the runtime not to run a finalizer for this instance after an
    ' explicit Dispose.
    Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub
#End Region
#End Region

End Class 'UIManager
