' Main window of the editor. The constructor sets the UI culture, creates the global settings and
' restores the toolbar states. It builds the Toolbars menu and replaces saved folders or files
' that no longer exist. Load opens the files named on the command line, or a blank document when
' there are none, and then restores the saved window state. FormClosing saves layouts, recent
' files and window geometry unless the close is forced or CanClose is False. Documents,
' RecentFiles, FindReplace and HelpSystem are created on first access, and
' BeginProcessing/EndProcessing show an animated status-bar progress bar.
Imports System.IO
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinTabControl


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls declared WithEvents so handlers in this partial class can use Handles; the
    ''' constructor touches them only after InitializeComponent has run.
    ''' </summary>
    Friend WithEvents UltraDockManager1 As Infragistics.Win.UltraWinDock.UltraDockManager
    Friend WithEvents _frmMainAutoHideControl As Infragistics.Win.UltraWinDock.AutoHideControl
    Friend WithEvents _frmMainUnpinnedTabAreaTop As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _frmMainUnpinnedTabAreaBottom As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _frmMainUnpinnedTabAreaLeft As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _frmMainUnpinnedTabAreaRight As Infragistics.Win.UltraWinDock.UnpinnedTabArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents UltraToolbarsManager1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents UltraStatusBar1 As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents UltraTabbedMdiManager1 As Infragistics.Win.UltraWinTabbedMdi.UltraTabbedMdiManager
    Friend WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents DockableWindow1 As Infragistics.Win.UltraWinDock.DockableWindow
    Friend WithEvents WindowDockingArea2 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents WindowDockingArea3 As Infragistics.Win.UltraWinDock.WindowDockingArea
    Friend WithEvents UltraTree1 As Infragistics.Win.UltraWinTree.UltraTree
    Friend WithEvents ImageListTree As System.Windows.Forms.ImageList

    Public Sub New()


        ' These flags are set before anything else, so a close during start-up goes through the
        ' normal CanClose check and is allowed by default.
        m_ForceClose = False
        m_CanClose = True

        Me.InitializeComponent()

        ' The helper is used only to read the application culture. Setting CurrentUICulture before
        ' InitStrings and any My.Resources lookup makes captions and messages load in that
        ' language.
        Dim Res As New IxriRia.ResourceHelper(IxriRia.ResourceHelper.CultureSource.CurrentBrivorioCulture, _
                                                    "Resources")

        Threading.Thread.CurrentThread.CurrentUICulture = Res.Culture

        Res.Dispose()
        Res = Nothing

        ' Turns off the WinForms check that throws when a control is touched from a thread other
        ' than the one that created it.
        CheckForIllegalCrossThreadCalls = False

        ' Settings and MainForm must exist before LoadSavedSettings, which reads Globals.Settings
        ' and calls Documents.InitializeSavedSettings.
        Globals.Settings = New DocumentSettings
        MainForm = Me

        LoadSavedSettings()
        CreateToolbarMenu()
        InitStrings()

        ' Stored paths can go stale between runs; a deleted calculator file or folder falls back
        ' to the Utilities defaults, so later open/save dialogs start somewhere valid.
        If Not File.Exists(Globals.Settings.CalculatorFile) Then
            Globals.Settings.CalculatorFile = Utilities.GetDefaultCalculatorFile()
        End If

        If Not Directory.Exists(Globals.Settings.DefaultOpenFolder) Then
            Globals.Settings.DefaultOpenFolder = Utilities.DefaultOpenSaveFolder
        End If

        If Not Directory.Exists(Globals.Settings.DefaultSavefolder) Then
            Globals.Settings.DefaultSavefolder = Utilities.DefaultOpenSaveFolder
        End If
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Every command-line argument is treated as a file name.
        If My.Application.CommandLineArgs.Count > 0 Then

            'large files will lead to a strange behavior when resuming the main form.
            'So check if the files are not too big

            If CheckCommandLineFileSizes() Then
                ' One oversized file sends every argument to WordPad, not just the large one.
                ' m_ForceClose makes FormClosing skip the CanClose check and skip saving layouts
                ' and settings.
                Utilities.ShowWarning(My.Resources.FilesSizeToLarge & vbCrLf & My.Resources.FilesWillOpenInWordPad)
                OpenFilesInWordPad()
                m_ForceClose = True
                Close()
                Exit Sub
            End If

            ' Arguments are passed to Documents.Open without an existence check here, unlike the
            ' size check and the WordPad path.
            For Each FileName As String In My.Application.CommandLineArgs
                Documents.Open(FileName)
            Next
        Else
            ' Load runs on the form's own thread, so Invoke calls AddDocument directly and the
            ' blank document exists before the window state is restored.
            Invoke(New MethodInvoker(AddressOf AddDocument))
        End If

        ' Value 0 restores the saved position and size; 1 or 2 maximizes; any other value keeps
        ' the designer state. FormClosing stores Minimized as 2, so a window closed while
        ' minimized reopens maximized.
        Select Case Globals.Settings.MainFormWindowsState

            Case 0

                Me.WindowState = FormWindowState.Normal
                Me.Location = Globals.Settings.MainFormPosition
                Me.Size = Globals.Settings.MainFormSize

            Case 1, 2

                Me.WindowState = FormWindowState.Maximized

        End Select

        UltraTree1.AllowDrop = True

        ' Hides the progress panel and clears Processing; m_ProcessingTimer is still Nothing here,
        ' so no timer is stopped.
        EndProcessing()

        ' Started every time the form loads, with a 750 ms interval; FormClosing stops and
        ' disposes it on an accepted close.
        m_GuiTimer = New Timer()
        m_GuiTimer.Interval = 750
        m_GuiTimer.Start()

    End Sub

    ''' <summary>
    ''' Starts a separate wordpad.exe process for each existing argument, quoting the path so names
    ''' with spaces arrive as one argument. Names that don't exist are skipped without a message.
    ''' </summary>
    Private Sub OpenFilesInWordPad()

        For Each FileName As String In My.Application.CommandLineArgs

            If File.Exists(FileName) Then
                ' A failed launch for one file is reported and the loop moves on to the next file.
                Try
                    Dim StartInfo As New ProcessStartInfo()
                    StartInfo.FileName = "wordpad.exe"
                    StartInfo.Arguments = """" & FileName & """"

                    System.Diagnostics.Process.Start(StartInfo)

                Catch ex As Exception
                    Utilities.ShowWarning(FileName & vbCrLf & ex.Message)

                End Try
            End If
        Next


    End Sub

    ''' <summary>
    ''' Returns True as soon as any existing file exceeds 10 MB. For example, 15,728,640 bytes gives
    ''' 15,728,640 / 1024 / 1024 = 15.0 &gt; 10, so True. Exactly 10,485,760 bytes gives 10.0, which
    ''' is not over. Missing files are ignored, and no arguments gives False.
    ''' </summary>
    Private Function CheckCommandLineFileSizes() As Boolean

        For Each FileName As String In My.Application.CommandLineArgs


            If File.Exists(FileName) Then

                Dim FilInfo As New FileInfo(FileName)

                Dim Size As Double = FilInfo.Length / 1024 / 1024

                If Size > 10 Then
                    Return True
                End If
            End If


        Next

        Return False

    End Function

    ''' <summary>
    ''' Wrapper with the parameterless signature MethodInvoker needs.
    ''' </summary>
    Private Sub AddDocument()
        Documents.Add()
    End Sub

    ''' <summary>
    ''' Created on the first read of FindReplace; every later read returns the same instance.
    ''' </summary>
    Private m_FindReplace As FindReplace
    Public ReadOnly Property FindReplace() As FindReplace
        Get
            If m_FindReplace Is Nothing Then
                m_FindReplace = New FindReplace
            End If
            Return m_FindReplace
        End Get
    End Property

    Private m_CanClose As Boolean
    ''' <summary>
    ''' Read only in FormClosing: False cancels any user-initiated close unless m_ForceClose is set.
    ''' </summary>
    Public Property CanClose() As Boolean
        Get
            Return m_CanClose
        End Get
        Set(ByVal value As Boolean)
            m_CanClose = value
        End Set
    End Property

    Private m_ForceClose As Boolean
    ''' <summary>
    ''' A forced close returns at once, so neither the cancel check nor any saving happens.
    ''' Otherwise everything is saved only when the close is not cancelled.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        If m_ForceClose Then Exit Sub

        e.Cancel = Not CanClose

        If Not e.Cancel Then
            ' Toolbar and dock layouts are written to the Utilities default files on every
            ' accepted close.
            UltraToolbarsManager1.SaveAsBinary(Utilities.GetCommandDefaultsFile, True)
            UltraDockManager1.SaveAsBinary(Utilities.GetTreeDefaultsFile)

            If Not m_GuiTimer Is Nothing Then
                m_GuiTimer.Stop()
                m_GuiTimer.Dispose()
            End If

            RecentFiles.Save()

            ' Position and size are stored only in Normal state, so closing maximized keeps the
            ' last normal bounds for the next restore. Normal writes Me.WindowState, which is 0
            ' and matches Case 0 in Load.
            Select Case Me.WindowState
                Case FormWindowState.Minimized, FormWindowState.Maximized
                    Globals.Settings.MainFormWindowsState = 2
                Case FormWindowState.Normal
                    Globals.Settings.MainFormPosition = Me.Location
                    Globals.Settings.MainFormSize = Me.Size
                    Globals.Settings.MainFormWindowsState = Me.WindowState
            End Select

            Globals.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' WithEvents lets this form handle Documents events with Handles; the instance is created on
    ''' first use of the property.
    ''' </summary>
    Private WithEvents m_Documents As Documents
    Friend ReadOnly Property Documents() As Documents
        Get
            If m_Documents Is Nothing Then
                m_Documents = New Documents
            End If
            Return m_Documents
        End Get
    End Property

    Private WithEvents m_RecentFiles As RecentFiles
    Friend ReadOnly Property RecentFiles() As RecentFiles
        Get
            If m_RecentFiles Is Nothing Then
                m_RecentFiles = New RecentFiles
            End If
            Return m_RecentFiles
        End Get
    End Property


    Private m_HelpSystem As HelpSystem
    Public ReadOnly Property HelpSystem() As HelpSystem
        Get
            If m_HelpSystem Is Nothing Then
                ' Created once, with the help file name and this form as owner.
                m_HelpSystem = New HelpSystem("BRIVORIO.NCEdit.chm", Me)
            End If
            Return m_HelpSystem
        End Get
    End Property

    ''' <summary>
    ''' Set True while LoadSavedSettings changes tool check states from code, and back to False when
    ''' it ends.
    ''' </summary>
    Private m_IgnoreCommands As Boolean

    Public Property IgnoreCommands() As Boolean
        Get
            Return m_IgnoreCommands
        End Get
        Set(ByVal value As Boolean)
            m_IgnoreCommands = value
        End Set
    End Property

    ''' <summary>
    ''' Some settings take effect directly here (TopMost, dock and status bar visibility); the rest
    ''' only set the tool's checked state before Documents.InitializeSavedSettings runs.
    ''' </summary>
    Private Sub LoadSavedSettings()

        IgnoreCommands = True
        Dim Tool As StateButtonTool

        Tool = DirectCast(UltraToolbarsManager1.Tools("ontop"), StateButtonTool)
        Tool.Checked = Globals.Settings.OnTop
        Me.TopMost = Globals.Settings.OnTop
        Tool = DirectCast(UltraToolbarsManager1.Tools("projectmanagerwindow"), StateButtonTool)
        Tool.Checked = Globals.Settings.ProjectManagerVisible
        UltraDockManager1.Visible = Globals.Settings.ProjectManagerVisible
        Tool = DirectCast(UltraToolbarsManager1.Tools("linenumbers"), StateButtonTool)
        Tool.Checked = Globals.Settings.LineNumbersVisible
        Tool = DirectCast(UltraToolbarsManager1.Tools("statusbar"), StateButtonTool)
        Tool.Checked = Globals.Settings.StatusBarVisible
        UltraStatusBar1.Visible = Globals.Settings.StatusBarVisible
        Tool = DirectCast(UltraToolbarsManager1.Tools("IndentationGuides"), StateButtonTool)
        Tool.Checked = Globals.Settings.IndentationGuidesVisible
        Tool = DirectCast(UltraToolbarsManager1.Tools("WhiteSpaceLineEnds"), StateButtonTool)
        Tool.Checked = Globals.Settings.WhitespaceLineEndsVisible
        Tool = DirectCast(UltraToolbarsManager1.Tools("WhiteSpace"), StateButtonTool)
        Tool.Checked = Globals.Settings.WhitespaceSpacesVisible
        Tool = DirectCast(UltraToolbarsManager1.Tools("WhiteSpaceTabs"), StateButtonTool)
        Tool.Checked = Globals.Settings.WhitespaceTabsVisible
        Tool = DirectCast(UltraToolbarsManager1.Tools("LineModificationMarker"), StateButtonTool)
        Tool.Checked = Globals.Settings.LineModificationMarkingEnabled
        Tool = DirectCast(UltraToolbarsManager1.Tools("CurrentLineMarker"), StateButtonTool)
        Tool.Checked = Globals.Settings.CurrentLineHighlightingVisible
        Tool = DirectCast(UltraToolbarsManager1.Tools("AcceptTabs"), StateButtonTool)
        Tool.Checked = Globals.Settings.AcceptsTab

        Documents.InitializeSavedSettings()
        IgnoreCommands = False
    End Sub


    ''' <summary>
    ''' Rebuilds the Toolbars popup: it clears its entries, then adds one "TBM-" + key state button
    ''' per non-main-menu toolbar, checked by current visibility, then LockToolbars and Customize.
    ''' Each tool is first added to the manager's root collection and then placed in the popup by
    ''' key with AddTool.
    ''' </summary>
    Private Sub CreateToolbarMenu()

        Dim Tool As Infragistics.Win.UltraWinToolbars.PopupMenuTool
        Tool = DirectCast(UltraToolbarsManager1.Tools.Item("Toolbars"), Infragistics.Win.UltraWinToolbars.PopupMenuTool)

        Dim l As Integer

        ' Runs from the last index down, so any shrinking of Tool.Tools during removal cannot skip
        ' entries.
        For l = Tool.Tools.Count - 1 To 0 Step -1
            UltraToolbarsManager1.Tools.Remove(Tool.Tools(l))
        Next

        For Each Toolbar As UltraToolbar In UltraToolbarsManager1.Toolbars
            If Not Toolbar.IsMainMenuBar Then
                Dim ButtonTool As StateButtonTool
                ButtonTool = New StateButtonTool("TBM-" & Toolbar.Key)

                With ButtonTool.SharedProps
                    .Caption = Toolbar.Text
                    .ShowInCustomizer = False
                End With

                ButtonTool.Checked = Toolbar.Visible
                ButtonTool.MenuDisplayStyle = StateButtonMenuDisplayStyle.DisplayToolImage
                UltraToolbarsManager1.Tools.Add(ButtonTool)

                ' AddTool returns the popup's own instance of the root tool, so its checked state
                ' is set again here.
                ButtonTool = DirectCast(Tool.Tools.AddTool("TBM-" & Toolbar.Key), StateButtonTool)
                ButtonTool.Checked = Toolbar.Visible
            End If
        Next

        Dim Button As New StateButtonTool("LockToolbars")
        With Button.SharedProps
            .Caption = My.Resources.LockToolbars
            .ShowInCustomizer = False
        End With
        Button.Checked = UltraToolbarsManager1.LockToolbars
        Button.MenuDisplayStyle = StateButtonMenuDisplayStyle.DisplayToolImage
        UltraToolbarsManager1.Tools.Add(Button)

        Button = DirectCast(Tool.Tools.AddTool("LockToolbars"), StateButtonTool)
        ' Starts a new group, so a separator divides the toolbar list from LockToolbars.
        Button.InstanceProps.IsFirstInGroup = True

        Dim BtnToolbar As New ButtonTool("CustomizeMenusToolbars")

        With BtnToolbar.SharedProps
            .Caption = My.Resources.IDS_186
            .ShowInCustomizer = False
        End With

        UltraToolbarsManager1.Tools.Add(BtnToolbar)

        BtnToolbar = DirectCast(Tool.Tools.AddTool("CustomizeMenusToolbars"), ButtonTool)

    End Sub

    Private m_Processing As Boolean
    Public Property Processing() As Boolean
        Get
            Return m_Processing
        End Get
        Set(ByVal value As Boolean)
            m_Processing = value
        End Set
    End Property

    Private WithEvents m_ProcessingTimer As Timer
    Private WithEvents m_GuiTimer As Timer

    ''' <summary>
    ''' Sets Processing and starts a 250 ms timer whose Tick advances the status-bar progress bar.
    ''' It is paired with EndProcessing, which stops the timer and hides the panel.
    ''' </summary>
    Public Sub BeginProcessing()
        Processing = True
        m_ProcessingTimer = New Timer()

        With m_ProcessingTimer
            .Interval = 250
            .Enabled = True
            .Start()
        End With

        UltraStatusBar1.Panels.Item("ProgressBar").Visible = True
    End Sub

    ''' <summary>
    ''' Disposes the timer but leaves the reference set; BeginProcessing always assigns a new one.
    ''' </summary>
    Public Sub EndProcessing()
        Processing = False
        If Not m_ProcessingTimer Is Nothing Then
            m_ProcessingTimer.Stop()
            m_ProcessingTimer.Enabled = False
            m_ProcessingTimer.Dispose()
        End If
        UltraStatusBar1.Panels.Item("ProgressBar").Visible = False
    End Sub

    ''' <summary>
    ''' When Value reaches Maximum it resets to Minimum, then adds 1. With Minimum 0 and Maximum
    ''' 100, 99 → 100, then 100 → 0 → 1, so the bar cycles while work continues. DoEvents lets
    ''' pending messages run so the bar repaints during long operations.
    ''' </summary>
    Private Sub m_ProcessingTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_ProcessingTimer.Tick
        With UltraStatusBar1.Panels("ProgressBar").ProgressBarInfo
            If .Value = UltraStatusBar1.Panels("ProgressBar").ProgressBarInfo.Maximum Then
                .Value = .Minimum
            End If
            .Value = .Value + 1
        End With

        Application.DoEvents()
    End Sub

End Class
