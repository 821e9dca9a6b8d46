' Hosts the main window that opens and switches between the module child windows, restores and
' saves its own layout, and shows a busy state while a child loads. A module key from the explorer
' bar or a menu Tag goes through ShowWindow, which checks the license for some modules, creates
' each child once, and calls BeginProcessing before the child's Initialize. Each child's
' InitializeComplete event calls EndProcessing, which ends the busy state. Closing is blocked
' while a child is still loading or when a child refuses to close; otherwise the window and view
' settings are saved and the license is disposed.
Imports BRIVORIO.KBMDAL
Imports Infragistics
Friend Class frmMain

#Region " Private Declarations "

    ''' <summary>
    ''' Counter changed only by the ChildProcessing setter: plus one for each True assignment and
    ''' minus one for each False. It drives the wait cursor there.
    ''' </summary>
    Private m_RunningProcesses As Integer = 0
    Private m_ChildProcessing As Boolean
    ''' <summary>
    ''' Settings object created once in the constructor. Its values are applied at construction and
    ''' load, changed in memory by the menu handlers, and written back only by Save in FormClosing.
    ''' </summary>
    Private m_CYBERIOSettings As KBMDAL.CYBERIOSettings.CYBERIOManager
    Private m_ActivationId As Integer
    Private m_Server As String = ""
    Private m_Port As Integer = -1
    ''' <summary>
    ''' Created lazily by the License property from the activation id, server and port given to the
    ''' constructor. It stays Nothing while creation keeps failing, and FormClosing disposes it.
    ''' </summary>
    Private m_License As LicenseUtilities.ESPRITLicense
    ''' <summary>
    ''' Started by BeginProcessing and stopped by EndProcessing. While it runs, its Tick handler
    ''' pumps pending messages every 50 ms.
    ''' </summary>
    Private WithEvents m_timer As Timer
    ''' <summary>
    ''' Nesting depth of BeginProcessing/EndProcessing pairs. Only the first Begin (0 to 1) and the
    ''' last End (1 to 0) change the UI.
    ''' </summary>
    Private m_RunningThreads As Integer = 0
    ''' <summary>
    ''' Background timer created by the outermost BeginProcessing and disposed by the outermost
    ''' EndProcessing. It calls CheckStatus to animate the progress bar.
    ''' </summary>
    Private ThreadedTimer As System.Threading.Timer
    Private m_Processing As Boolean
    ''' <summary>
    ''' One instance per module window, kept so that ShowWindow reuses an open child. WithEvents
    ''' lets the shared InitializeComplete handler end the busy state, and CloseAllChildren reads a
    ''' field that is still set after Close as a refusal to close.
    ''' </summary>
    Friend WithEvents m_frmCuttingtools As BRIVORIO.CYBERIOManagerUI.frmCuttingTools
    Friend WithEvents m_frmDefaultTechnology As BRIVORIO.CYBERIOManagerUI.frmDefaultTechnology
    Friend WithEvents m_frmSecurityManager As BRIVORIO.CYBERIOManagerUI.frmSecurityManager
    Friend WithEvents m_frmSpeedsFeeds As BRIVORIO.CYBERIOManagerUI.frmSpeedsFeeds
    Friend WithEvents m_frmProcesstechnology As BRIVORIO.CYBERIOManagerUI.frmProcessTechnology
    Friend WithEvents m_frmImportExport As BRIVORIO.CYBERIOManagerUI.frmImportExport

#End Region '---------------------------

#Region " Constructor "

    ''' <summary>
    ''' Stores the license connection values for later use by the License property, then builds the
    ''' form and applies the saved view settings. Window position and size are applied later, in
    ''' Load.
    ''' </summary>
    Public Sub New(ByVal ActivationId As Integer, ByVal Server As String, ByVal Port As Integer)

        m_ActivationId = ActivationId
        m_Server = Server
        m_Port = Port
        ' The UI culture is set before InitializeComponent so that localized resources loaded by
        ' the designer code use the chosen language.
        With New IxriRia.ResourceHelper
            Threading.Thread.CurrentThread.CurrentUICulture = .GetCurrentEspritLangauge
        End With
        'First we add our inits.
        InitializeComponent()

        ' The settings must exist before the lines below read the explorer bar width, status bar,
        ' tabbed view and always-on-top values.
        m_CYBERIOSettings = New KBMDAL.CYBERIOSettings.CYBERIOManager

        ToolStripProgressBar1.Visible = False
        ToolStripStatusLabel1.Text = My.Resources.String159
        ' Turns off the cross-thread control access check for all controls in the process, not
        ' only for this form.
        Control.CheckForIllegalCrossThreadCalls = False

        UltraExplorerBar1.Width = m_CYBERIOSettings.ExplorerBarWidth
        StatusStrip1.Visible = m_CYBERIOSettings.StatusBar
        Me.MenuItemStatusBar.Checked = Me.StatusStrip1.Visible
        UltraExplorerBar1.Visible = m_CYBERIOSettings.ExplorerBar
        Me.MenuItemExplorerBar.Checked = Me.UltraExplorerBar1.Visible
        ' The arrange, cascade and tile items are hidden whenever tabbed MDI is enabled, and shown
        ' only when it is off. MenuItemTabbedView_Click keeps the same rule.
        UltraTabbedMdiManager1.Enabled = m_CYBERIOSettings.TabbedView
        Me.MenuItemTabbedView.Checked = UltraTabbedMdiManager1.Enabled
        Me.MenuItemArrangeIcons.Visible = Not UltraTabbedMdiManager1.Enabled
        Me.MenuItemCascade.Visible = Not UltraTabbedMdiManager1.Enabled
        Me.MenuItemTileHorizontal.Visible = Not UltraTabbedMdiManager1.Enabled
        Me.MenuItemTileVertical.Visible = Not UltraTabbedMdiManager1.Enabled
        ' The second status label names the data source: "server\database" for SQL Server, or the
        ' file path for compact edition. Any other mode leaves the label's designer text.
        Select Case Database.DataConnection.ConnectionMode
            Case Database.DataConnection.SQLMode.SQLServer
                ToolStripStatusLabel2.Text = My.Resources.String499 & " " & KBMDAL.IxriRia.CYBERIODefaults.CurrentServer & "\" & KBMDAL.IxriRia.CYBERIODefaults.CurrentDataBase
            Case Database.DataConnection.SQLMode.SQLCompactEdition
                ToolStripStatusLabel2.Text = My.Resources.String500 & " " & Database.DataConnection.SQLCEFile
        End Select
        ' Runs after InitializeComponent, so the replacement library strings are in place before
        ' any child grid shows its filter UI.
        SetInfragisticsStrings()
        MenuItemAlwaysOnTop.Checked = m_CYBERIOSettings.AllwaysOnTop
        Me.TopMost = m_CYBERIOSettings.AllwaysOnTop
        ' Created here, but it does not tick until BeginProcessing starts it.
        m_timer = New Timer
        m_timer.Interval = 50

    End Sub

    ''' <summary>
    ''' Replaces the Infragistics built-in filter dialog, filter drop-down and operator captions
    ''' with entries from this application's resources. A customizer string applies wherever the
    ''' library shows that key.
    ''' </summary>
    Private Sub SetInfragisticsStrings()
        'First general.
        With New Infragistics.Shared.ResourceCustomizer
            .SetCustomizedString("FilterClearButtonToolTip_FilterCell", My.Resources.FilterClearButtonToolTip_FilterCell)
            .SetCustomizedString("FilterClearButtonToolTip_RowSelector", My.Resources.FilterClearButtonToolTip_RowSelector)
            .SetCustomizedString("FilterDialogAddConditionButtonText", My.Resources.FilterDialogAddConditionButtonText)
            .SetCustomizedString("FilterDialogAndRadio_AccessibleDescription", My.Resources.FilterDialogAndRadio_AccessibleDescription)
            .SetCustomizedString("FilterDialogAndRadioText", My.Resources.FilterDialogAndRadioText)
            .SetCustomizedString("FilterDialogCancelButtonText", My.Resources.FilterDialogCancelButtonText)
            .SetCustomizedString("FilterDialogDeleteButton_AccessibleDescription", My.Resources.FilterDialogDeleteButton_AccessibleDescription)
            .SetCustomizedString("FilterDialogDeleteButtonText", My.Resources.FilterDialogDeleteButtonText)
            .SetCustomizedString("FilterDialogOkButtonNoFiltersText", My.Resources.FilterDialogOkButtonNoFiltersText)
            .SetCustomizedString("FilterDialogOkButtonText", My.Resources.FilterDialogOkButtonText)
            .SetCustomizedString("FilterDialogOrRadio_AccessibleDescription", My.Resources.FilterDialogOrRadio_AccessibleDescription)
            .SetCustomizedString("FilterDialogOrRadioText", My.Resources.FilterDialogOrRadioText)
            .SetCustomizedString("RowFilterDialogBlanksItem", My.Resources.RowFilterDialogBlanksItem)
            .SetCustomizedString("RowFilterDialogDBNullItem", My.Resources.RowFilterDialogDBNullItem)
            .SetCustomizedString("RowFilterDialogEmptyTextItem", My.Resources.RowFilterDialogEmptyTextItem)
            .SetCustomizedString("RowFilterDialogOperandHeaderCaption", My.Resources.RowFilterDialogOperandHeaderCaption)
            .SetCustomizedString("RowFilterDialogOperatorHeaderCaption", My.Resources.RowFilterDialogOperatorHeaderCaption)
            .SetCustomizedString("RowFilterDialogTitlePrefix", My.Resources.RowFilterDialogTitlePrefix)
            .SetCustomizedString("RowFilterDropDown_Operator_Contains", My.Resources.RowFilterDropDown_Operator_Contains)
            .SetCustomizedString("RowFilterDropDown_Operator_DoesNotContain", My.Resources.RowFilterDropDown_Operator_DoesNotContain)
            .SetCustomizedString("RowFilterDropDown_Operator_DoesNotEndWith", My.Resources.RowFilterDropDown_Operator_DoesNotEndWith)
            .SetCustomizedString("RowFilterDropDown_Operator_DoesNotMatch", My.Resources.RowFilterDropDown_Operator_DoesNotMatch)
            .SetCustomizedString("RowFilterDropDown_Operator_DoesNotStartWith", My.Resources.RowFilterDropDown_Operator_DoesNotStartWith)
            .SetCustomizedString("RowFilterDropDown_Operator_EndsWith", My.Resources.RowFilterDropDown_Operator_EndsWith)
            .SetCustomizedString("RowFilterDropDown_Operator_Like", My.Resources.RowFilterDropDown_Operator_Like)
            .SetCustomizedString("RowFilterDropDown_Operator_Match", My.Resources.RowFilterDropDown_Operator_Match)
            .SetCustomizedString("RowFilterDropDown_Operator_NotLike", My.Resources.RowFilterDropDown_Operator_NotLike)
            .SetCustomizedString("RowFilterDropDown_Operator_StartsWith", My.Resources.RowFilterDropDown_Operator_StartsWith)
            .SetCustomizedString("RowFilterDropDownAllItem", My.Resources.RowFilterDropDownAllItem)
            .SetCustomizedString("RowFilterDropDownBlanksItem", My.Resources.RowFilterDropDownBlanksItem)
            .SetCustomizedString("RowFilterDropDownCustomItem", My.Resources.RowFilterDropDownCustomItem)
            .SetCustomizedString("RowFilterDropDownEquals", My.Resources.RowFilterDropDownEquals)
            .SetCustomizedString("RowFilterDropDownGreaterThan", My.Resources.RowFilterDropDownGreaterThan)
            .SetCustomizedString("RowFilterDropDownGreaterThanOrEqualTo", My.Resources.RowFilterDropDownGreaterThanOrEqualTo)
            .SetCustomizedString("RowFilterDropDownLessThan", My.Resources.RowFilterDropDownLessThan)
            .SetCustomizedString("RowFilterDropDownLessThanOrEqualTo", My.Resources.RowFilterDropDownLessThanOrEqualTo)
            .SetCustomizedString("RowFilterDropDownLike", My.Resources.RowFilterDropDownLike)
            .SetCustomizedString("RowFilterDropDownMatch", My.Resources.RowFilterDropDownMatch)
            .SetCustomizedString("RowFilterDropDownNonBlanksItem", My.Resources.RowFilterDropDownNonBlanksItem)
            .SetCustomizedString("RowFilterDropDownNotEquals", My.Resources.RowFilterDropDownNotEquals)
            .SetCustomizedString("RowFilterLogicalOperator_And", My.Resources.RowFilterLogicalOperator_And)
            .SetCustomizedString("RowFilterLogicalOperator_Or", My.Resources.RowFilterLogicalOperator_Or)
        End With
        'Now Tabbed
        With Win.UltraWinTabbedMdi.Resources.Customizer
            .SetCustomizedString("MenuItemClose", My.Resources.Close)
            .SetCustomizedString("MenuItemOpenFiles", My.Resources.OpenFiles)
        End With


    End Sub

#End Region '---------------------------

#Region " Public Declarations "

    ''' <summary>
    ''' Reference-counted busy flag. The getter returns the last value assigned, and the setter also
    ''' shares m_ChildProcessing with BeginProcessing and EndProcessing, which set it directly.
    ''' </summary>
    Friend Property ChildProcessing() As Boolean
        Get
            Return m_ChildProcessing
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                m_RunningProcesses += 1
            Else
                m_RunningProcesses -= 1
            End If
            ' Only counts of 0 or 1 update the cursor. For example, True, True, False, False moves
            ' the count 1, 2, 1, 0: the cursor turns on at 1, stays unchanged at 2, is set on
            ' again at 1, and turns off at 0.
            If m_RunningProcesses = 0 OrElse m_RunningProcesses = 1 Then
                Me.UseWaitCursor = CBool(m_RunningProcesses)
            End If

            m_ChildProcessing = Value
        End Set
    End Property

#End Region '---------------------------

#Region " Event Handlers "

    ''' <summary>
    ''' Restores the saved window state. A Normal window also gets its saved bounds back.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Select Case m_CYBERIOSettings.WindowState

            Case FormWindowState.Normal
                Me.WindowState = FormWindowState.Normal
                Me.Top = m_CYBERIOSettings.Top
                Me.Left = m_CYBERIOSettings.Left
                Me.Width = m_CYBERIOSettings.Width
                Me.Height = m_CYBERIOSettings.Height


            ' A saved Minimized state reopens as Maximized, so the window never starts minimized.
            ' FormClosing also stores Minimized as Maximized.
            Case FormWindowState.Minimized, FormWindowState.Maximized
                Me.WindowState = FormWindowState.Maximized

        End Select

    End Sub

    ''' <summary>
    ''' The clicked explorer bar item's Key is the module key passed to ShowWindow, matched without
    ''' regard to case.
    ''' </summary>
    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick

        Me.ShowWindow(e.Item.Key)

    End Sub

    ''' <summary>
    ''' Creates the license on first use. If the constructor throws, the message is shown and
    ''' Nothing is returned, and the next access tries again because the field is still Nothing.
    ''' </summary>
    Public ReadOnly Property License() As LicenseUtilities.ESPRITLicense
        Get
            If m_License Is Nothing Then
                Try
                    m_License = New LicenseUtilities.ESPRITLicense(m_ActivationId, m_Server, m_Port)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            Return m_License
        End Get
    End Property

    ''' <summary>
    ''' Opens or activates the child for a module key. Each child is created once, with
    ''' BeginProcessing before Initialize, then maximized and parented to this MDI form. Later calls
    ''' only show it and bring it to the front. Keys that match no case are ignored.
    ''' </summary>
    Private Sub ShowWindow(ByVal Key As String)
        ' LCase makes keys case-insensitive, so "CuttingTools" and "cuttingtools" open the same
        ' child.
        Select Case LCase(Key)
            Case "importexport"
                If m_frmImportExport Is Nothing Then
                    ' BeginProcessing must come before Initialize. If InitializeComplete fired
                    ' first, EndProcessing would take the counter from 0 to -1 and dispose a timer
                    ' that was never created.
                    BeginProcessing()
                    m_frmImportExport = New frmImportExport
                    m_frmImportExport.Initialize()
                    m_frmImportExport.WindowState = FormWindowState.Maximized
                    m_frmImportExport.MdiParent = Me
                End If
                m_frmImportExport.Show()
                m_frmImportExport.BringToFront()
            Case "cuttingtools"
                ' These three modules are license-gated. A failed license creation leaves the
                ' method without opening anything, and a feature check that returns False also
                ' shows nothing.
                If License Is Nothing Then Exit Sub
                If License.FeatureValid(LicenseUtilities.ESPRITLicense.LicenseFeature.Cutting_Tool_KB, True) Then
                    If m_frmCuttingtools Is Nothing Then
                        BeginProcessing()
                        m_frmCuttingtools = New frmCuttingTools
                        m_frmCuttingtools.Initialize()
                        m_frmCuttingtools.WindowState = FormWindowState.Maximized
                        m_frmCuttingtools.MdiParent = Me
                    End If
                    m_frmCuttingtools.Show()
                    m_frmCuttingtools.BringToFront()
                End If
            Case "defaulttechnology"
                If License Is Nothing Then Exit Sub
                If License.FeatureValid(LicenseUtilities.ESPRITLicense.LicenseFeature.Default_KB, True) Then
                    If m_frmDefaultTechnology Is Nothing Then
                        BeginProcessing()
                        m_frmDefaultTechnology = New frmDefaultTechnology
                        m_frmDefaultTechnology.Initialize()
                        m_frmDefaultTechnology.WindowState = FormWindowState.Maximized
                        m_frmDefaultTechnology.MdiParent = Me
                    End If
                    m_frmDefaultTechnology.Show()
                    m_frmDefaultTechnology.BringToFront()
                End If
            Case "processtechnology"
                If License Is Nothing Then Exit Sub
                If License.FeatureValid(LicenseUtilities.ESPRITLicense.LicenseFeature.KnowledgeBase_Engine, True) Then
                    If m_frmProcesstechnology Is Nothing Then
                        BeginProcessing()
                        m_frmProcesstechnology = New frmProcessTechnology
                        m_frmProcesstechnology.Initialize()
                        m_frmProcesstechnology.WindowState = FormWindowState.Maximized
                        m_frmProcesstechnology.MdiParent = Me
                    End If
                    m_frmProcesstechnology.Show()
                    m_frmProcesstechnology.BringToFront()
                End If
            Case "speedsfeeds"
                If m_frmSpeedsFeeds Is Nothing Then
                    BeginProcessing()
                    m_frmSpeedsFeeds = New frmSpeedsFeeds
                    m_frmSpeedsFeeds.Initialize()
                    m_frmSpeedsFeeds.WindowState = FormWindowState.Maximized
                    m_frmSpeedsFeeds.MdiParent = Me
                End If
                m_frmSpeedsFeeds.Show()
                m_frmSpeedsFeeds.BringToFront()
            Case "securitymanager"
                If m_frmSecurityManager Is Nothing Then
                    BeginProcessing()
                    m_frmSecurityManager = New frmSecurityManager
                    m_frmSecurityManager.Initialize()
                    m_frmSecurityManager.WindowState = FormWindowState.Maximized
                    m_frmSecurityManager.MdiParent = Me
                End If
                m_frmSecurityManager.Show()
                m_frmSecurityManager.BringToFront()
            ' The settings manager is modal and created anew on each request. It is not tracked in
            ' a field, and the busy state is not entered.
            Case "settingsmanager"
                With New frmSettingsManager
                    .ShowDialog(Me)
                End With

        End Select

    End Sub

    ''' <summary>
    ''' Closing is canceled while a child is still loading, or when any child stays open after
    ''' CloseAllChildren. Only when both checks pass are the layout and view settings saved and the
    ''' license disposed.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Pumping messages here lets pending loading work proceed. The close is still canceled, so
        ' the user must close again once loading ends.
        If Me.ChildProcessing Then
            Application.DoEvents()
            e.Cancel = True
            Exit Sub
        End If
        ' Children are closed before any settings are saved, so a child that cancels its own close
        ' leaves the settings unsaved and the main form open.
        Dim close As Boolean = Me.CloseAllChildren
        If Not close Then
            e.Cancel = True
            Exit Sub
        Else
            ' Minimized is saved as Maximized. Position and size are stored only for Normal, so a
            ' maximized close keeps the bounds saved earlier.
            Select Case Me.WindowState
                Case FormWindowState.Maximized, FormWindowState.Minimized
                    m_CYBERIOSettings.WindowState = FormWindowState.Maximized
                Case FormWindowState.Normal
                    m_CYBERIOSettings.WindowState = FormWindowState.Normal
                    m_CYBERIOSettings.Top = Me.Top
                    m_CYBERIOSettings.Left = Me.Left
                    m_CYBERIOSettings.Width = Me.Width
                    m_CYBERIOSettings.Height = Me.Height
            End Select
            m_CYBERIOSettings.ExplorerBarWidth = Me.UltraExplorerBar1.Width
            m_CYBERIOSettings.StatusBar = Me.StatusStrip1.Visible
            m_CYBERIOSettings.TabbedView = Me.UltraTabbedMdiManager1.Enabled
            m_CYBERIOSettings.AllwaysOnTop = Me.TopMost
            m_CYBERIOSettings.Save()
        End If
        ' Reached only on the non-canceled path, because both cancel branches exit first.
        If m_License IsNot Nothing Then
            m_License.Dispose()
            m_License = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Closes the children in a fixed order: import/export, default technology, cutting tools,
    ''' security manager, speeds/feeds, process technology. It returns False at the first child
    ''' whose field is still set after Close, and the children after it in the list stay open.
    ''' </summary>
    Private Function CloseAllChildren() As Boolean
        If m_frmImportExport IsNot Nothing Then
            m_frmImportExport.Close()
            ' The field being still set after Close is the only sign of a refused close. The shown
            ' code never clears these fields itself.
            If m_frmImportExport IsNot Nothing Then Return False
        End If
        If m_frmDefaultTechnology IsNot Nothing Then
            m_frmDefaultTechnology.Close()
            If m_frmDefaultTechnology IsNot Nothing Then Return False
        End If
        If m_frmCuttingtools IsNot Nothing Then
            m_frmCuttingtools.Close()
            If m_frmCuttingtools IsNot Nothing Then Return False
        End If
        If m_frmSecurityManager IsNot Nothing Then
            m_frmSecurityManager.Close()
            If m_frmSecurityManager IsNot Nothing Then Return False
        End If
        If m_frmSpeedsFeeds IsNot Nothing Then
            m_frmSpeedsFeeds.Close()
            If m_frmSpeedsFeeds IsNot Nothing Then Return False
        End If
        If m_frmProcesstechnology IsNot Nothing Then
            m_frmProcesstechnology.Close()
            If m_frmProcesstechnology IsNot Nothing Then Return False
        End If
        Return True
    End Function

#End Region '----------------------

#Region " Threaded Processing "

    Public Property Processing() As Boolean
        Get
            Return m_Processing
        End Get
        Set(ByVal value As Boolean)
            m_Processing = value
        End Set
    End Property

    ''' <summary>
    ''' Enters the busy state on the UI thread: menu disabled, wait cursor, progress bar animated by
    ''' ThreadedTimer, and m_timer pumping messages. Nested calls only raise the depth, so two
    ''' children loading at once share one busy state.
    ''' </summary>
    Public Sub BeginProcessing()
        m_RunningThreads += 1
        ' Depth 0 to 1 continues into the setup. Depth 1 to 2 returns at once, so no second timer
        ' is created.
        If m_RunningThreads > 1 Then Exit Sub
        m_ChildProcessing = True
        ' The first callback comes after 100 ms and then repeats every 100 ms on a thread-pool
        ' thread. That is why CheckStatus marshals back to the UI thread.
        ThreadedTimer = New System.Threading.Timer(AddressOf CheckStatus, Nothing, 100, 100)
        MenuStrip1.Enabled = False
        Me.UseWaitCursor = True
        ToolStripStatusLabel2.Visible = False
        ToolStripStatusLabel1.Visible = True
        ToolStripProgressBar1.Visible = True
        ToolStripStatusLabel1.Text = My.Resources.String161
        m_timer.Start()
        ' Pumps messages so the disabled menu, cursor and status text are drawn before the caller
        ' starts its possibly long Initialize.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Leaves one level of busy state. Only the call that brings the depth to 0 restores the menu,
    ''' cursor and status text, disposes the background timer and stops m_timer.
    ''' </summary>
    Public Sub EndProcessing()
        m_RunningThreads -= 1
        If m_RunningThreads > 0 Then Exit Sub
        MenuStrip1.Enabled = True
        ' At depth 0 the timer must exist, so each EndProcessing needs an earlier matching
        ' BeginProcessing. Without one, the depth falls below zero and ThreadedTimer may be
        ' Nothing here.
        ThreadedTimer.Dispose()
        ToolStripStatusLabel2.Visible = True
        Me.UseWaitCursor = False
        m_ChildProcessing = False
        ToolStripStatusLabel1.Text = My.Resources.String159
        ToolStripProgressBar1.Visible = False
        m_timer.Stop()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Timer callback that advances the status progress bar by one step. When the bar is already
    ''' full, it first resets the bar, so the marquee repeats while loading goes on.
    ''' </summary>
    Public Sub CheckStatus(ByVal stateInfo As Object)
        If Me.InvokeRequired Then
            ' Called from the thread-pool timer, this re-queues the same method on the UI thread
            ' without blocking the timer thread. The second entry then passes this check and
            ' updates the bar.
            Me.BeginInvoke(New System.Threading.TimerCallback(AddressOf CheckStatus), stateInfo)
            Exit Sub
        End If
        ' With Minimum 0, Maximum 100 and Step 10, the values go 10, 20 ... 100. At 100 the bar
        ' resets to 0 and steps to 10, so it never stays stuck at full.
        If ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum Then
            ToolStripProgressBar1.Value = ToolStripProgressBar1.Minimum
        End If
        ToolStripProgressBar1.PerformStep()
        Application.DoEvents()
    End Sub

#End Region '----------------------

#Region " Top Menu "
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemExit.Click
        Me.Close()
    End Sub

    Private Sub IndexToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemIndex.Click
        UIManager.HTMLHelp.OpenHelpIndex(Me)
    End Sub

    ''' <summary>
    ''' Status bar visibility is kept only in the control and the check mark. FormClosing copies it
    ''' into the settings.
    ''' </summary>
    Private Sub MenuItemStatusBar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemStatusBar.Click
        StatusStrip1.Visible = Not StatusStrip1.Visible
        Me.MenuItemStatusBar.Checked = Me.StatusStrip1.Visible

    End Sub

    ''' <summary>
    ''' The splitter is hidden and shown along with the explorer bar, so no empty splitter stays
    ''' when the bar is off.
    ''' </summary>
    Private Sub MenuItemExplorerBar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemExplorerBar.Click
        UltraExplorerBar1.Visible = Not UltraExplorerBar1.Visible
        Me.Splitter1.Visible = Me.UltraExplorerBar1.Visible
        Me.MenuItemExplorerBar.Checked = Me.UltraExplorerBar1.Visible
    End Sub

    ''' <summary>
    ''' Each module menu item carries its module key in Tag, so one handler routes them all through
    ''' ShowWindow. A Tag that matches no key does nothing there.
    ''' </summary>
    Private Sub MenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemDefaultTechnology.Click, MenuItemCuttingTools.Click, MenuItemPartsFeatures.Click, MenuItemProcessTechnology.Click, MenuItemSpeedsFeeds.Click, MenuItemSecurityManager.Click, MenuItemSettingsManager.Click
        Me.ShowWindow(CStr(DirectCast(sender, ToolStripMenuItem).Tag))
    End Sub

    ''' <summary>
    ''' The MDI arrange items apply only to classic child windows, so they are hidden while tabbed
    ''' view is on, as in the constructor.
    ''' </summary>
    Private Sub MenuItemTabbedView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemTabbedView.Click
        UltraTabbedMdiManager1.Enabled = Not UltraTabbedMdiManager1.Enabled
        Me.MenuItemTabbedView.Checked = UltraTabbedMdiManager1.Enabled
        Me.MenuItemArrangeIcons.Visible = Not UltraTabbedMdiManager1.Enabled
        Me.MenuItemCascade.Visible = Not UltraTabbedMdiManager1.Enabled
        Me.MenuItemTileHorizontal.Visible = Not UltraTabbedMdiManager1.Enabled
        Me.MenuItemTileVertical.Visible = Not UltraTabbedMdiManager1.Enabled
    End Sub

    ''' <summary>
    ''' The result is ignored: a child that refuses to close stops the closing of the children after
    ''' it, and nothing else is done.
    ''' </summary>
    Private Sub MenuItemCloseAllWindows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemCloseAllWindows.Click
        Me.CloseAllChildren()
    End Sub

    Private Sub MenuItemTileHorizontal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemTileHorizontal.Click
        LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub MenuItemTileVertical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemTileVertical.Click
        LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub MenuItemCascade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemCascade.Click
        LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub MenuItemArrangeIcons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemArrangeIcons.Click
        LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub

    ''' <summary>
    ''' Any failure to start the calculator is swallowed, so this menu item never shows an error.
    ''' </summary>
    Private Sub MenuItemCalculator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemCalculator.Click
        Try
            IxriRia.WinPrograms.Calculator()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The new value goes into the settings at once, but it reaches storage only when FormClosing
    ''' calls Save.
    ''' </summary>
    Private Sub AlwaysOnTopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemAlwaysOnTop.Click
        Me.TopMost = Not TopMost
        m_CYBERIOSettings.AllwaysOnTop = TopMost
        MenuItemAlwaysOnTop.Checked = m_CYBERIOSettings.AllwaysOnTop
    End Sub

    ''' <summary>
    ''' Opens the help topic for the active child's exact type. With no active child, the general
    ''' topic opens. A child of any other type opens nothing, and any exception falls back to the
    ''' help contents page.
    ''' </summary>
    Private Sub MenuItemContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemContents.Click
        Try
            If Me.ActiveMdiChild Is Nothing Then
                UIManager.HTMLHelp.OpenHelpTopic(Me, "10534") 'general help
                Exit Sub
            End If
            ' GetType.Equals compares exact types, so a subclass of one of these forms would match
            ' no branch.
            If Me.ActiveMdiChild.GetType.Equals(GetType(frmCuttingTools)) Then
                UIManager.HTMLHelp.OpenHelpTopic(Me, "10527") 'cuttingtools help
            ElseIf Me.ActiveMdiChild.GetType.Equals(GetType(frmDefaultTechnology)) Then
                UIManager.HTMLHelp.OpenHelpTopic(Me, "10528") 'defaulttech help
            ElseIf Me.ActiveMdiChild.GetType.Equals(GetType(frmProcessTechnology)) Then
                UIManager.HTMLHelp.OpenHelpTopic(Me, "10529") 'processtech help
            ElseIf Me.ActiveMdiChild.GetType.Equals(GetType(frmSpeedsFeeds)) Then
                UIManager.HTMLHelp.OpenHelpTopic(Me, "10530") 'speedsfeeds help
            ElseIf Me.ActiveMdiChild.GetType.Equals(GetType(frmSecurityManager)) Then
                UIManager.HTMLHelp.OpenHelpTopic(Me, "10531") 'security manager help
            ElseIf Me.ActiveMdiChild.GetType.Equals(GetType(frmImportExport)) Then
                UIManager.HTMLHelp.OpenHelpTopic(Me, "10533") 'import export help
            End If
        Catch ex As Exception
            UIManager.HTMLHelp.OpenHelpContents(Me)
        End Try

    End Sub

    Private Sub MenuItemSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSearch.Click
        UIManager.HTMLHelp.OpenHelpSearch(Me)
    End Sub

    Private Sub MenuItemAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MsgBox(My.Resources.String8, MsgBoxStyle.OkOnly, My.Resources.AppName)

    End Sub
#End Region

    ''' <summary>
    ''' One handler for all six children. Whichever child finishes Initialize ends one level of the
    ''' busy state entered by ShowWindow.
    ''' </summary>
    Private Sub m_frmSpeedsFeeds_InitializeComplete(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_frmSpeedsFeeds.InitializeComplete, m_frmProcesstechnology.InitializeComplete, m_frmSecurityManager.InitializeComplete, m_frmImportExport.InitializeComplete, m_frmDefaultTechnology.InitializeComplete, m_frmCuttingtools.InitializeComplete
        EndProcessing()
    End Sub

    ''' <summary>
    ''' Keeps the message queue moving every 50 ms while the busy state is active, between
    ''' BeginProcessing and EndProcessing.
    ''' </summary>
    Private Sub m_timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_timer.Tick
        Application.DoEvents()
    End Sub

    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

    End Sub
End Class
