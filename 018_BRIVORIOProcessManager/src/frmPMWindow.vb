' Shows the host document's features in a bound grid and the process items of the active feature
' in ProcessTree1, and lets the user add technologies, open, save and apply processes. Setup is
' deferred: the constructor only starts a one-shot 500 ms timer, and its tick builds the MRU menu,
' the technology menu and the features grid, then starts a 250 ms timer whose every tick calls
' SetGUI to refresh which commands are enabled. m_Features is the shared state: the grid binds to
' it, its BeforeModifyitems and AfterModifyitems events bracket grid updates, and its progress
' events drive the status bar only while a long operation runs. Long operations are wrapped in
' BeginProcessing and EndProcessing, which lock the controls and flag the host as busy. Activating
' a grid row pushes that feature's ProcessItems into ProcessTree1, which then drives the
' process-side commands.
Imports System.Drawing
Imports LidorSystems.IntegralUI
Imports Infragistics
Imports System.Windows.Forms
Imports System.ComponentModel

Partial Friend Class frmPMWindow

    ''' <summary>
    ''' Created only at the end of the init tick. Each tick calls SetGUI, so enabled states can lag
    ''' a change by up to 250 ms. The Exit button stops it before the add-in is disposed.
    ''' </summary>
    Private WithEvents m_GUITimer As System.Windows.Forms.Timer
    Private WithEvents m_App As System.Windows.Forms.Application
    ''' <summary>
    ''' One-shot timer. Because the setup work runs on its Tick, it runs after New has returned and
    ''' the form's message loop is running, not inside the constructor.
    ''' </summary>
    Private WithEvents m_Initializetimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' Loaded from AddInApp.Settings in the init tick, extended after each opened tech file, and
    ''' written back to the settings in FormClosing.
    ''' </summary>
    Private m_MRUList As MRUItems
    ''' <summary>
    ''' Set by the Open button's DropDownOpening event. Proc_ToolStrip_Open_Click checks and clears
    ''' it, so it skips exactly one Open call after the drop-down list has been shown.
    ''' </summary>
    Private m_OpenDropDownOpened As Boolean = False

    ''' <summary>
    ''' The tree control's License call runs before InitializeComponent, so it is in place before
    ''' the designer creates that control.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        LidorSystems.IntegralUI.Lists.TreeView.License("YOUR-INTEGRALUI-LICENSE-KEY")
        InitializeComponent()

        ' The 500 ms delay only lets the form appear first. All data loading waits for the first
        ' tick.
        m_Initializetimer = New System.Windows.Forms.Timer
        With m_Initializetimer
            .Interval = 500
            .Start()
        End With
    End Sub

    ''' <summary>
    ''' The one-time setup. Order matters: m_MRUList must exist before InitializeMRUMenu enumerates
    ''' it, and the GUI timer is started only after the grid is bound, so the first SetGUI already
    ''' sees populated rows.
    ''' </summary>
    Private Sub m_Initializetimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_Initializetimer.Tick
        ' The timer stops before any work runs. The feature refresh inside InitializeFeaturesGrid
        ' calls Application.DoEvents, which could otherwise dispatch a second Tick into this
        ' handler while the first is still running.
        m_Initializetimer.Stop()
        m_Initializetimer.Dispose()
        m_Initializetimer = Nothing

        ' Locks the UI and sets the host's CommandProcessingState for the whole setup.
        ' EndProcessing at the end of this handler releases both.
        BeginProcessing()

        ' Reads the saved most-recently-used list from the add-in settings.
        m_MRUList = New MRUItems(AddInApp.Settings)

        Call InitializeMRUMenu()
        Call InitializeTechMenu()

        ExpandableGroupBoxFeatures.Caption = My.Resources.Resources.Features
        ExpandableGroupBoxProcSteps.Caption = My.Resources.Resources.ProcessSteps

        ' Fills m_Features from the host and binds it to the grid. This must run before m_GUITimer
        ' starts.
        InitializeFeaturesGrid()

        ' From here on, SetGUI runs four times a second for as long as the form lives.
        m_GUITimer = New System.Windows.Forms.Timer
        m_GUITimer.Interval = 250
        m_GUITimer.Start()

        EndProcessing()
    End Sub

    ''' <summary>
    ''' Returns the same FeaturesItems instance the grid is bound to. It is Nothing until the init
    ''' tick has run InitializeFeaturesGrid.
    ''' </summary>
    Friend ReadOnly Property Features() As FeaturesItems
        Get
            Return (m_Features)
        End Get
    End Property

    ''' <summary>
    ''' Builds m_Features, fills it from the host while showing progress, and only then binds it to
    ''' the grid and configures columns. The progress handler is attached only around the first
    ''' refresh. The modify and list-change handlers are attached after it, so that initial fill
    ''' does not trigger grid BeginUpdate or EndUpdate calls.
    ''' </summary>
    Private Sub InitializeFeaturesGrid()
        CustomGridFeatures.InitializeGridDefaults(Me)

        CustomGridFeatures.AllowColumnFiltering = False
        CustomGridFeatures.AllowGroupBy = False

        Me.PanelStatus.Visible = True
        ' Resets the bar. m_Features_OnProcessFeature raises Maximum to e.Total on the first
        ' progress event.
        UltraProgressBar1.Value = 0
        UltraProgressBar1.Maximum = 0

        m_Features = New FeaturesItems(True, AddInApp.espApplication)
        AddHandler m_Features.OnProcessFeature, AddressOf m_Features_OnProcessFeature

        ' Raises OnProcessFeature once per processed feature. The handler updates the bar and
        ' pumps messages, so the status panel repaints during the loop.
        m_Features.RefreshFeaturesFromGroup()

        Me.PanelStatus.Visible = False
        RemoveHandler m_Features.OnProcessFeature, AddressOf m_Features_OnProcessFeature

        ' These two handlers pair BeginUpdate and EndUpdate on the grid around each bulk change
        ' that FeaturesItems announces.
        AddHandler m_Features.AfterModifyitems, AddressOf m_Features_AfterModifyitems
        AddHandler m_Features.BeforeModifyitems, AddressOf m_Features_BeforeModifyitems
        AddHandler m_Features.ListChanged, AddressOf m_Features_ListChanged
        ' The column keys below look up bound properties of the list's items by name. Renaming
        ' Name, FeatureTypeName, Number, Image, DBImage, Process, Dirty or SortIndex on the item
        ' type breaks these lookups.
        CustomGridFeatures.DataSource = m_Features

        ' Band 0 is the root band holding one row per FeatureItem.
        Dim Band As Infragistics.Win.UltraWinGrid.UltraGridBand = CustomGridFeatures.DisplayLayout.Bands(0)
        Band.Columns("Name").Header.Caption = My.Resources.Resources.Name
        Band.Columns("Name").AutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
        Band.Columns("FeatureTypeName").Header.Caption = My.Resources.Resources.FeatureType
        Band.Columns("FeatureTypeName").AutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
        Band.Columns("Number").Header.Caption = ""
        Band.Columns("Number").AutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
        ' The Number column gets no caption and a narrow fixed starting width of 15 pixels.
        Band.Columns("Number").Width = 15
        Band.Columns("Image").Header.Caption = ""
        Band.Columns("Image").AutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
        ' Equal MinWidth and MaxWidth pin the image column at 20 pixels. DBImage below gets the
        ' same treatment.
        Band.Columns("Image").MinWidth = 20
        Band.Columns("Image").MaxWidth = 20

        Band.Columns("DBImage").Header.Caption = ""
        Band.Columns("DBImage").AutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
        Band.Columns("DBImage").MinWidth = 20
        Band.Columns("DBImage").MaxWidth = 20

        Band.Columns("Process").Header.Caption = My.Resources.Resources.Process
        Band.Columns("Process").AutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
        ' The resulting left-to-right order is Image, DBImage, Number, Name, FeatureTypeName,
        ' Process. Dirty and SortIndex stay bound but hidden.
        Band.Columns("Image").Header.VisiblePosition = 1
        Band.Columns("DBImage").Header.VisiblePosition = 2
        Band.Columns("Number").Header.VisiblePosition = 3
        Band.Columns("Name").Header.VisiblePosition = 4
        Band.Columns("FeatureTypeName").Header.VisiblePosition = 5
        Band.Columns("Process").Header.VisiblePosition = 6
        Band.Columns("Dirty").Hidden = True
        Band.Columns("SortIndex").Hidden = True

        ' Sizes the columns to the content of the rows currently visible, after captions and
        ' positions are set.
        Band.PerformAutoResizeColumns(False, Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows, True)
        Band = Nothing

        CustomGridFeatures.DisplayLayout.Appearance.BackColor = Color.White
        ' A click selects the whole row, so Selected.Rows, which GetSelectedFeatureItems and
        ' DeleteSelectedFeatures read, follows the user's clicks.
        CustomGridFeatures.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        CustomGridFeatures.AllowColumnChooser = False

        ' Preselects the first feature when there is one. An empty feature list leaves nothing
        ' selected.
        If CustomGridFeatures.Rows.Count > 0 Then
            CustomGridFeatures.Selected.Rows.Add(CustomGridFeatures.Rows(0))
        End If
    End Sub

    ''' <summary>
    ''' The technology submenus depend on Document.MachiningMode, so a mode change rebuilds them.
    ''' </summary>
    Private Sub m_doc_OnMachineModeChange(ByVal MachineMode As EspritConstants.espMachiningMode) Handles m_doc.OnMachineModeChange
        InitializeTechMenu()
    End Sub

    ''' <summary>
    ''' Marks the dialog as cancelled, offers to save pending changes, then shuts down. Only a Yes
    ''' answer saves. Any other answer discards the pending state and continues to close.
    ''' </summary>
    Private Sub ToolStripButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonExit.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        ' CYBERIODirty is read from the features collection, so this asks only when that
        ' collection reports pending changes.
        If m_Features.CYBERIODirty Then
            Dim dr As DialogResult = ShowYesNoQuestion(My.Resources.Resources.SaveAllChangesToCYBERIO)
            If dr = Windows.Forms.DialogResult.Yes Then
                BeginProcessing()
                Call m_Features.SaveALLToCYBERIO()
                EndProcessing()
            End If
        End If

        ' Stops the GUI timer before AddInApp.Dispose, so no later Tick runs SetGUI against the
        ' disposed add-in.
        If Not (m_GUITimer Is Nothing) Then
            m_GUITimer.Stop()
            m_GUITimer = Nothing
        End If

        AddInApp.Dispose()
    End Sub

    ''' <summary>
    ''' Releases the tree's tech page, persists the MRU list to settings, then runs CleanUpObjects,
    ''' in that order.
    ''' </summary>
    Private Sub frmPMWindow_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.ProcessTree1.DisposeTechpage()
        Call m_MRUList.SaveSetting(AddInApp.Settings)
        Call CleanUpObjects()
    End Sub

    ''' <summary>
    ''' Ends the grid update that m_Features_BeforeModifyitems began. It then calls the row-activate
    ''' handler directly (its arguments are unused), so ProcessTree1 follows the possibly changed
    ''' active row. If no row is active afterwards but rows exist, the first row becomes active.
    ''' </summary>
    Private Sub m_Features_AfterModifyitems(ByVal Sender As Object, ByVal e As EventArgs)
        CustomGridFeatures.EndUpdate()
        CustomGridFeatures_AfterRowActivate(Nothing, Nothing)
        If CustomGridFeatures.ActiveRow Is Nothing Then
            If CustomGridFeatures.Rows.Count > 0 Then
                CustomGridFeatures.ActiveRow = CustomGridFeatures.Rows(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Suspends grid painting during a bulk change. It relies on FeaturesItems raising
    ''' AfterModifyitems afterwards to resume it.
    ''' </summary>
    Private Sub m_Features_BeforeModifyitems(ByVal Sender As Object, ByVal e As EventArgs)
        CustomGridFeatures.BeginUpdate()
    End Sub


    ''' <summary>
    ''' Returns the bound FeatureItem objects of all selected rows, in Selected.Rows order. The list
    ''' is empty when nothing is selected.
    ''' </summary>
    Friend Function GetSelectedFeatureItems() As List(Of FeatureItem)
        Dim Features As New List(Of FeatureItem)
        Dim Row As Infragistics.Win.UltraWinGrid.UltraGridRow
        For Each Row In CustomGridFeatures.Selected.Rows
            Features.Add(Row.ListObject)
        Next
        Return Features
    End Function

    ''' <summary>
    ''' Works from the active row, not the selection. A row can be selected without being active,
    ''' and the reverse.
    ''' </summary>
    Friend Function GetCurrentSelectedFeatureItem() As FeatureItem
        If CustomGridFeatures.DisplayLayout.ActiveRow IsNot Nothing Then
            Return (CustomGridFeatures.DisplayLayout.ActiveRow.ListObject)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Loads the active feature's ProcessItems into ProcessTree1. With no active row, it clears the
    ''' tree and selects, but does not activate, the first row. m_Features_AfterModifyitems also
    ''' calls this with Nothing for both arguments.
    ''' </summary>
    Private Sub CustomGridFeatures_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomGridFeatures.AfterRowActivate
        Dim Feat As FeatureItem
        Try
            If CustomGridFeatures.DisplayLayout.ActiveRow IsNot Nothing Then
                Feat = CustomGridFeatures.DisplayLayout.ActiveRow.ListObject
                ProcessTree1.InitializeProcessItems(Feat.ProcessItems)
            Else
                ProcessTree1.InitializeProcessItems(Nothing)
                If CustomGridFeatures.Rows.Count > 0 Then
                    CustomGridFeatures.Selected.Rows.Add(CustomGridFeatures.Rows(0))
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shared handler for each technology drop-down item and for the split button itself. It does
    ''' nothing unless at least one feature is selected. A menu item also becomes the split button's
    ''' face, so a later button click repeats that choice. For example, picking the item tagged 215
    ''' sets the button's Tag to 215, and the next ButtonClick passes the button, which yields
    ''' TechNum 215 again.
    ''' </summary>
    Private Sub AddNewTechnologyMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Feature As FeatureItem
        Dim FeatureItems As List(Of FeatureItem) = GetSelectedFeatureItems()
        Feature = Nothing
        If FeatureItems.Count > 0 Then
            Feature = FeatureItems(0)
        End If
        If Feature Is Nothing Then Exit Sub
        ' Stays -1 when neither sender kind carries an Integer Tag. That value is still stored in
        ' the settings and passed to AddNewTechnology.
        Dim TechNum As Integer = -1
        Dim tsmi As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)
        If Not tsmi Is Nothing Then
            If Not tsmi.Tag Is Nothing Then
                ' An exact Integer type test. AddTechMenu stores techNum as a boxed Integer, and
                ' InitializeTechMenu seeds the button Tag with -1, so both pass.
                If tsmi.Tag.GetType.Equals(GetType(Integer)) Then
                    Try
                        TechNum = CInt(tsmi.Tag)
                        Proc_ToolStrip_ProcSteps.Image = tsmi.Image
                        Proc_ToolStrip_ProcSteps.Tag = tsmi.Tag
                        Proc_ToolStrip_ProcSteps.Text = tsmi.Text
                        Proc_ToolStrip_ProcSteps.ToolTipText = My.Resources.Resources.AddNew & " " & tsmi.Text
                    Catch ex As Exception

                    End Try
                End If
            End If
        Else
            ' The split button path, reached through Proc_ToolStrip_ProcSteps_ButtonClick. Its Tag
            ' holds the last chosen technology number.
            Dim ptssb As ToolStripSplitButton = TryCast(sender, ToolStripSplitButton)
            If Not ptssb Is Nothing AndAlso Not ptssb.Tag Is Nothing AndAlso ptssb.Tag.GetType.Equals(GetType(Integer)) Then
                TechNum = CInt(ptssb.Tag)
            End If
        End If
        ' Persisting the choice lets AddTechMenu restore the same default button face when the
        ' menus are rebuilt.
        AddInApp.Settings.LastAddedTechType = TechNum
        ProcessTree1.AddNewTechnology(TechNum)
    End Sub


    ''' <summary>
    ''' Clears TSMI's drop-down, shows it, and adds one item per entry of TechNums in order. An
    ''' entry of -1 becomes a separator. bFirst lets only the first matching entry per call set the
    ''' split button face, but several submenus are filled in a row, so a later submenu's match
    ''' overwrites an earlier one. For example, with LastAddedTechType at -1, the last submenu built
    ''' wins with its first item. With TechNums {300, 301, -1, 306} and LastAddedTechType 306, the
    ''' menu shows 300, 301, a separator and 306, and the button shows 306.
    ''' </summary>
    Public Sub AddTechMenu(ByVal TechNums() As Integer, ByRef TSMI As System.Windows.Forms.ToolStripMenuItem)

        TSMI.DropDown.Items.Clear()
        TSMI.Visible = True
        Dim bFirst As Boolean = False
        Dim i As System.Windows.Forms.ToolStripItem

        For Each techNum As Integer In TechNums
            If techNum > -1 Then
                Dim itemName As String
                Dim image As System.Drawing.Image
                itemName = ""
                image = Nothing
                ' image starts as Nothing and itemName as empty. They are handed to
                ' GetTechMenuInfo with techNum and then used as the new item's image and text.
                Call GetTechMenuInfo(techNum, image, itemName)
                ' Each item routes its click to AddNewTechnologyMenuItem_Click. The item's Tag
                ' carries the technology number that the handler reads back.
                i = TSMI.DropDownItems.Add(itemName, image, AddressOf AddNewTechnologyMenuItem_Click)
                i.Tag = techNum

                If Not bFirst Then
                    ' When LastAddedTechType is -1, no choice has been saved, so the first real
                    ' entry is taken. Otherwise only an entry equal to the saved number is taken,
                    ' and a list without it leaves the button unchanged.
                    If AddInApp.Settings.LastAddedTechType = -1 OrElse AddInApp.Settings.LastAddedTechType = techNum Then
                        Proc_ToolStrip_ProcSteps.Image = i.Image
                        Proc_ToolStrip_ProcSteps.Tag = i.Tag
                        Proc_ToolStrip_ProcSteps.Text = i.Text
                        Proc_ToolStrip_ProcSteps.ToolTipText = My.Resources.Resources.AddNew & " " & i.Text
                        bFirst = True
                    End If
                End If
            Else
                ' Passing the text "-" to the item collection makes WinForms create a
                ' ToolStripSeparator instead of a menu item.
                TSMI.DropDownItems.Add("-")
            End If
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds the Open drop-down with one entry per MRUItem, in the list's enumeration order.
    ''' Each entry keeps its MRUItem in Tag for FileOpenToolStripMenuItem_Click.
    ''' </summary>
    Private Sub InitializeMRUMenu()
        Proc_ToolStrip_Open.DropDownItems.Clear()
        For Each Mru As MRUItem In m_MRUList
            Dim i As ToolStripItem = Proc_ToolStrip_Open.DropDownItems.Add(Mru.FileName, Nothing, AddressOf FileOpenToolStripMenuItem_Click)
            i.Tag = Mru
        Next
    End Sub

    ''' <summary>
    ''' Recovers the MRUItem from the clicked entry's Tag and opens its file. The second argument is
    ''' the bare file name, so D:\data\Pocket.prc is passed together with Pocket.
    ''' </summary>
    Private Sub FileOpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strFullFilename As String = CType(CType(sender, ToolStripMenuItem).Tag, MRUItem).FileName
        ProcessTree1.Open(strFullFilename, System.IO.Path.GetFileNameWithoutExtension(strFullFilename))
    End Sub

    ''' <summary>
    ''' Hides all twelve technology submenus. It then fills and shows only those that the current
    ''' Document.MachiningMode case lists and whose OptionIsValid check returns True. A mode not
    ''' matched by any Case leaves every submenu hidden. Runs at startup and on each machining-mode
    ''' change.
    ''' </summary>
    Public Sub InitializeTechMenu()
        ToolStripMenuItemSolidMillFreeForm.Visible = False
        ToolStripMenuItemSolidMillMold.Visible = False
        ToolStripMenuItemSolidMillMold5Axis.Visible = False
        ToolStripMenuItemSolidMillProduction.Visible = False
        ToolStripMenuItemSolidMillTraditional.Visible = False
        ToolStripMenuItemSolidMillTurn.Visible = False
        ToolStripMenuItemSolidMillTurnFreeForm.Visible = False
        ToolStripMenuItemSolidMillTurnMold.Visible = False
        ToolStripMenuItemSolidMillTurnMold5Axis.Visible = False
        ToolStripMenuItemSolidTurn.Visible = False
        ToolStripMenuItemSolidWireGold.Visible = False
        ToolStripMenuItemSolidWirePlatinum.Visible = False

        ' Seeds the split button with an Integer -1 Tag on the first build, so a button click
        ' before any choice reads TechNum -1. A Tag already set by an earlier choice is kept
        ' across rebuilds.
        If Proc_ToolStrip_ProcSteps.Tag Is Nothing Then
            Proc_ToolStrip_ProcSteps.Tag = -1
            Proc_ToolStrip_ProcSteps.Image = Nothing
        End If

        Dim TechNums() As Integer
        Dim TechSubMenu As System.Windows.Forms.ToolStripMenuItem

        ' The mode value selects which submenus and which number arrays apply. Modes 2, 3 and 20
        ' share one branch, and each remaining listed mode has its own arrays.
        Select Case AddInApp.espApplication.Document.MachiningMode
            Case 1
                'Solid Turn
                If AddInApp.espApplication.OptionIsValid(10) Then
                    ' Each entry other than -1 becomes one menu item in array order, and each -1
                    ' becomes a separator, as handled in AddTechMenu.
                    TechNums = New Integer() {394, 215, 395, 397, 396, 388, 152, 180, -1, 316, 230, -1, 398, 154, 207, 206, 278, -1, 148}

                    TechSubMenu = ToolStripMenuItemSolidTurn
                    AddTechMenu(TechNums, TechSubMenu)
                    ' AddTechMenu never reassigns its ByRef argument, so this assignment back
                    ' leaves the field as it was. The same holds for each similar assignment
                    ' below.
                    ToolStripMenuItemSolidTurn = TechSubMenu
                End If

                'Solid Mill Turn
                If AddInApp.espApplication.OptionIsValid(31) Then
                    TechNums = New Integer() {300, 301, 302, 303, 317, 304, 305, -1, 306, -1, 390, 299, 298, 385, 310, 706}

                    TechSubMenu = ToolStripMenuItemSolidMillTurn
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidMillTurn = TechSubMenu
                End If

                'Solid Mill Turn Free Form
                If AddInApp.espApplication.OptionIsValid(33) Then
                    TechNums = New Integer() {311, 387, 312, 313, 314, 315}

                    TechSubMenu = ToolStripMenuItemSolidMillTurnFreeForm
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidMillTurnFreeForm = TechSubMenu
                End If

                'Solid Mill Turn Mold
                If AddInApp.espApplication.OptionIsValid(60) Then
                    TechNums = New Integer() {553, 552, 551, 550, 543, 549, 544, 545, 546, 547, 548}

                    TechSubMenu = ToolStripMenuItemSolidMillTurnMold
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidMillTurnMold = TechSubMenu
                End If

                'Solid Mill Turn Mold 5 Axis
                If AddInApp.espApplication.OptionIsValid(61) Then
                    TechNums = New Integer() {503, 555, 505, 507, 509, 708, 710}

                    TechSubMenu = ToolStripMenuItemSolidMillTurnMold5Axis
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidMillTurnMold5Axis = TechSubMenu
                End If

            ' These three mode values get the same five mill submenus, each gated by its own
            ' option check.
            Case 2, 3, 20
                'Solid Mill Traditional
                If AddInApp.espApplication.OptionIsValid(5) Then
                    TechNums = New Integer() {273, 277, 274, 284, 173, 275, 276, 279, -1, 283, 169, 705}

                    TechSubMenu = ToolStripMenuItemSolidMillTraditional
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidMillTraditional = TechSubMenu
                End If

                'Solid Mill Production
                If AddInApp.espApplication.OptionIsValid(7) Then
                    TechNums = New Integer() {389, 287, 288, 384, 18}

                    TechSubMenu = ToolStripMenuItemSolidMillProduction
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidMillProduction = TechSubMenu
                End If

                'Solid Mill Free Form
                If AddInApp.espApplication.OptionIsValid(6) Then
                    TechNums = New Integer() {219, 286, 221, 257, 220, 263}

                    TechSubMenu = ToolStripMenuItemSolidMillFreeForm
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidMillFreeForm = TechSubMenu
                End If

                'Solid Mill Mold
                If AddInApp.espApplication.OptionIsValid(57) Then
                    TechNums = New Integer() {542, 541, 540, 539, 532, 538, 533, 534, 535, 536, 537}

                    TechSubMenu = ToolStripMenuItemSolidMillMold
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidMillMold = TechSubMenu
                End If

                'Solid Mill Mold 5 Axis
                If AddInApp.espApplication.OptionIsValid(58) Then
                    TechNums = New Integer() {502, 554, 504, 506, 508, 707, 709}

                    TechSubMenu = ToolStripMenuItemSolidMillMold5Axis
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidMillMold5Axis = TechSubMenu
                End If

            ' Each wire mode case fills the same two submenus behind the same option checks 3 and
            ' 4. Only the number arrays differ from case to case.
            Case 19
                'Solid Wire Gold
                If AddInApp.espApplication.OptionIsValid(3) Then
                    TechNums = New Integer() {377, 376, 375, 374}

                    TechSubMenu = ToolStripMenuItemSolidWireGold
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWireGold = TechSubMenu
                End If

                'Solid Wire Platinum
                If AddInApp.espApplication.OptionIsValid(4) Then
                    TechNums = New Integer() {378, 596, 581, -1, 609, 625}

                    TechSubMenu = ToolStripMenuItemSolidWirePlatinum
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWirePlatinum = TechSubMenu
                End If

            Case 26
                'Solid Wire Gold
                If AddInApp.espApplication.OptionIsValid(3) Then
                    TechNums = New Integer() {473, 471, 470, 469}

                    TechSubMenu = ToolStripMenuItemSolidWireGold
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWireGold = TechSubMenu
                End If

                'Solid Wire Platinum
                If AddInApp.espApplication.OptionIsValid(4) Then
                    TechNums = New Integer() {475, 585, 570, -1, 598, 614}

                    TechSubMenu = ToolStripMenuItemSolidWirePlatinum
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWirePlatinum = TechSubMenu
                End If

            Case 9
                'Solid Wire Gold
                If AddInApp.espApplication.OptionIsValid(3) Then
                    TechNums = New Integer() {363, 361, 360, 359}

                    TechSubMenu = ToolStripMenuItemSolidWireGold
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWireGold = TechSubMenu
                End If

                'Solid Wire Platinum
                If AddInApp.espApplication.OptionIsValid(4) Then
                    TechNums = New Integer() {365, 597, 582, -1, 626, 610}

                    TechSubMenu = ToolStripMenuItemSolidWirePlatinum
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWirePlatinum = TechSubMenu
                End If

            Case 11
                'Solid Wire Gold
                If AddInApp.espApplication.OptionIsValid(3) Then
                    TechNums = New Integer() {337, 335, 334, 333}

                    TechSubMenu = ToolStripMenuItemSolidWireGold
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWireGold = TechSubMenu
                End If

                'Solid Wire Platinum
                If AddInApp.espApplication.OptionIsValid(4) Then
                    TechNums = New Integer() {339, 595, 580, -1, 624, 608}

                    TechSubMenu = ToolStripMenuItemSolidWirePlatinum
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWirePlatinum = TechSubMenu
                End If

            Case 10
                'Solid Wire Gold
                If AddInApp.espApplication.OptionIsValid(3) Then
                    TechNums = New Integer() {351, 349, 348, 347}

                    TechSubMenu = ToolStripMenuItemSolidWireGold
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWireGold = TechSubMenu
                End If

                'Solid Wire Platinum
                If AddInApp.espApplication.OptionIsValid(4) Then
                    TechNums = New Integer() {353, 594, 579, -1, 623, 607}

                    TechSubMenu = ToolStripMenuItemSolidWirePlatinum
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWirePlatinum = TechSubMenu
                End If

            Case 22
                'Solid Wire Gold
                If AddInApp.espApplication.OptionIsValid(3) Then
                    TechNums = New Integer() {427, 426, 425, 424}

                    TechSubMenu = ToolStripMenuItemSolidWireGold
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWireGold = TechSubMenu
                End If

                'Solid Wire Platinum
                If AddInApp.espApplication.OptionIsValid(4) Then
                    TechNums = New Integer() {428, 590, 575, -1, 619, 603}

                    TechSubMenu = ToolStripMenuItemSolidWirePlatinum
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWirePlatinum = TechSubMenu
                End If

            Case 17
                'Solid Wire Gold
                If AddInApp.espApplication.OptionIsValid(3) Then
                    TechNums = New Integer() {323, 321, 383, 320, 319}

                    TechSubMenu = ToolStripMenuItemSolidWireGold
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWireGold = TechSubMenu
                End If

                'Solid Wire Platinum
                If AddInApp.espApplication.OptionIsValid(4) Then
                    TechNums = New Integer() {325, 588, 573, -1, 617, 601}

                    TechSubMenu = ToolStripMenuItemSolidWirePlatinum
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWirePlatinum = TechSubMenu
                End If

            Case 21
                'Solid Wire Gold
                If AddInApp.espApplication.OptionIsValid(3) Then
                    TechNums = New Integer() {407, 406, 405, 404}

                    TechSubMenu = ToolStripMenuItemSolidWireGold
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWireGold = TechSubMenu
                End If

                'Solid Wire Platinum
                If AddInApp.espApplication.OptionIsValid(4) Then
                    TechNums = New Integer() {408, 589, 574, -1, 618, 602}

                    TechSubMenu = ToolStripMenuItemSolidWirePlatinum
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWirePlatinum = TechSubMenu
                End If

            Case 23
                'Solid Wire Gold
                If AddInApp.espApplication.OptionIsValid(3) Then
                    TechNums = New Integer() {439, 438, 437, 436}

                    TechSubMenu = ToolStripMenuItemSolidWireGold
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWireGold = TechSubMenu
                End If

                'Solid Wire Platinum
                If AddInApp.espApplication.OptionIsValid(4) Then
                    TechNums = New Integer() {440, 591, 576, -1, 620, 604}

                    TechSubMenu = ToolStripMenuItemSolidWirePlatinum
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWirePlatinum = TechSubMenu
                End If

            Case 24
                'Solid Wire Gold
                If AddInApp.espApplication.OptionIsValid(3) Then
                    TechNums = New Integer() {463, 462, 461, 460}

                    TechSubMenu = ToolStripMenuItemSolidWireGold
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWireGold = TechSubMenu
                End If

                'Solid Wire Platinum
                If AddInApp.espApplication.OptionIsValid(4) Then
                    TechNums = New Integer() {464, 593, 578, -1, 622, 606}

                    TechSubMenu = ToolStripMenuItemSolidWirePlatinum
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWirePlatinum = TechSubMenu
                End If

            Case 25
                'Solid Wire Gold
                If AddInApp.espApplication.OptionIsValid(3) Then
                    TechNums = New Integer() {451, 450, 449, 448}

                    TechSubMenu = ToolStripMenuItemSolidWireGold
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWireGold = TechSubMenu
                End If

                'Solid Wire Platinum
                If AddInApp.espApplication.OptionIsValid(4) Then
                    TechNums = New Integer() {452, 592, 577, -1, 621, 605}

                    TechSubMenu = ToolStripMenuItemSolidWirePlatinum
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWirePlatinum = TechSubMenu
                End If

            Case 27
                'Solid Wire Gold
                If AddInApp.espApplication.OptionIsValid(3) Then
                    TechNums = New Integer() {487, 486, 485, 484}

                    TechSubMenu = ToolStripMenuItemSolidWireGold
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWireGold = TechSubMenu
                End If

                'Solid Wire Platinum
                If AddInApp.espApplication.OptionIsValid(4) Then
                    TechNums = New Integer() {488, 587, 572, -1, 616, 600}

                    TechSubMenu = ToolStripMenuItemSolidWirePlatinum
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWirePlatinum = TechSubMenu
                End If

            Case 28
                'Solid Wire Gold
                If AddInApp.espApplication.OptionIsValid(3) Then
                    TechNums = New Integer() {526, 525, 524, 523}

                    TechSubMenu = ToolStripMenuItemSolidWireGold
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWireGold = TechSubMenu
                End If

                'Solid Wire Platinum
                If AddInApp.espApplication.OptionIsValid(4) Then
                    TechNums = New Integer() {527, 586, 571, -1, 615, 599}

                    TechSubMenu = ToolStripMenuItemSolidWirePlatinum
                    AddTechMenu(TechNums, TechSubMenu)
                    ToolStripMenuItemSolidWirePlatinum = TechSubMenu
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Applies the processes of every feature currently in the grid. It opens an undo transaction
    ''' on the host document before any change. OnApplyProcess is attached only for the duration of
    ''' the ApplyProcesses call, so the bar reflects just this run.
    ''' </summary>
    Private Sub Apply()
        AddInApp.espApplication.Document.OpenUndoTransaction()
        BeginProcessing()
        UltraProgressBar1.Value = 0
        UltraProgressBar1.Maximum = 0

        AddHandler m_Features.OnApplyProcess, AddressOf m_Features_OnApplyProcess

        Me.PanelStatus.Visible = True
        Dim Features As New List(Of FeatureItem)
        Dim Row As Infragistics.Win.UltraWinGrid.UltraGridRow
        ' Walks all grid rows, not just the selected ones, in the grid's row order, and passes
        ' their bound FeatureItem objects on.
        For Each Row In CustomGridFeatures.Rows
            Features.Add(Row.ListObject)
        Next
        m_Features.ApplyProcesses(Features)
        RemoveHandler m_Features.OnApplyProcess, AddressOf m_Features_OnApplyProcess
        Me.PanelStatus.Visible = False
        EndProcessing()
    End Sub

    ''' <summary>
    ''' Tracks OnApplyProcess. Maximum is rewritten only when e.Total changes. The percentage comes
    ''' from Math.Round, which rounds halves to even: with Current 3 of Total 8, 37.5 becomes 38,
    ''' and 1 of 8 gives 12.5, which becomes 12.
    ''' </summary>
    Private Sub m_Features_OnApplyProcess(ByVal Sender As Object, ByVal e As ProcessingEventArgs)
        If Not (Me.UltraProgressBar1.Maximum = e.Total) Then
            Me.UltraProgressBar1.Maximum = e.Total
        End If
        Me.UltraProgressBar1.Value = e.Current
        Dim Percentage As Integer = Math.Round((e.Current / e.Total) * 100, 0)
        Me.UltraProgressBar1.Text = Percentage & "% (" & My.Resources.Resources.Applying & " " & My.Resources.Resources.Process & " " & e.Current & " " & My.Resources.Resources.ApplyProcessOf & " " & e.Total & ")"
    End Sub

    ''' <summary>
    ''' Same arithmetic as m_Features_OnApplyProcess, but with Processing Feature text.
    ''' Application.DoEvents lets the bar repaint mid-loop. It also dispatches other queued
    ''' messages, such as timer ticks, while BeginProcessing keeps the main controls disabled.
    ''' </summary>
    Private Sub m_Features_OnProcessFeature(ByVal Sender As Object, ByVal e As ProcessingEventArgs)
        If Not (Me.UltraProgressBar1.Maximum = e.Total) Then
            Me.UltraProgressBar1.Maximum = e.Total
        End If
        Me.UltraProgressBar1.Value = e.Current
        Dim Percentage As Integer = Math.Round((e.Current / e.Total) * 100, 0)
        Me.UltraProgressBar1.Text = Percentage & "% (" & My.Resources.Resources.Processing & " " & My.Resources.Resources.Feature & " " & e.Current & " " & My.Resources.Resources.ApplyProcessOf & " " & e.Total & ")"
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Takes the ProcessItem selected in the tree and finds its feature through Parent twice:
    ''' ProcessItem to ProcessItems to FeatureItem. Every feature whose espFeatureType equals that
    ''' feature's, including the source itself, has its ProcessItems cleared and then holds only
    ''' this one item, selected. The same instance is shared by all of them.
    ''' </summary>
    Private Sub ApplyStepsToAllFeatures()
        Dim pStepItem As ProcessItem = ProcessTree1.GetSelectedProcessItem
        Dim featItem As FeatureItem = CType(pStepItem.Parent, ProcessItems).Parent
        For Each feat As FeatureItem In m_Features
            If feat.espFeatureType.Equals(featItem.espFeatureType) Then
                feat.ProcessItems.Clear()
                feat.ProcessItems.Add(pStepItem)
                feat.ProcessItems.SelectedProcessItem = pStepItem
                ' Reassigned on each match, so after the loop the item's Parent is the
                ' ProcessItems of the last matching feature in enumeration order.
                pStepItem.Parent = feat.ProcessItems
            End If
        Next

        ' featItem was captured before the loop, so the tree reloads the originating feature's now
        ' single-item list.
        Me.ProcessTree1.InitializeProcessItems(featItem.ProcessItems)
    End Sub

    Private Sub ToolStripMenuItemApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ApplyStepsToAllFeatures()
    End Sub

    ''' <summary>
    ''' Locks both tool strips, the tree, the grid and the Exit button, shows the wait cursor, and
    ''' tells the host a command is being processed. Each caller in this class pairs it with
    ''' EndProcessing after the work.
    ''' </summary>
    Private Sub BeginProcessing()
        Me.Cursor = Windows.Forms.Cursors.WaitCursor
        Me.ToolStrip1.Enabled = False
        Me.ToolStrip2.Enabled = False
        Me.ProcessTree1.Enabled = False
        Me.CustomGridFeatures.Enabled = False
        Me.ToolStripButtonExit.Enabled = False
        AddInApp.espApplication.CommandProcessingState = True
    End Sub

    ''' <summary>
    ''' Restores exactly the controls and host flag that BeginProcessing changed.
    ''' </summary>
    Private Sub EndProcessing()
        Me.Cursor = Windows.Forms.Cursors.Default
        Me.ToolStrip1.Enabled = True
        Me.ToolStrip2.Enabled = True
        Me.ProcessTree1.Enabled = True
        CustomGridFeatures.Enabled = True
        Me.ToolStripButtonExit.Enabled = True
        AddInApp.espApplication.CommandProcessingState = False

    End Sub

    Private Sub ToolStripMenuItemDeleteProcess_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemDelete.Click
        Call ProcessTree1.DeleteSelected()
    End Sub

    ''' <summary>
    ''' Refreshes the enabled states at the moment the context menu opens, instead of waiting for
    ''' the next GUI tick.
    ''' </summary>
    Private Sub ContextMenuStripProcesses_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripProcesses.Opening
        SetGUI()
    End Sub

    ''' <summary>
    ''' Recomputes enabled states from the current selection. Runs on every GUI tick and when the
    ''' context menu opens. Some controls are assigned more than once, and the last assignment wins.
    ''' SaveChangesToCYBERIOToolStripMenuItem first follows CYBERIOOptionValid and is then
    ''' overridden when a step or process item is selected. Proc_ToolStrip_ApplyToAll first follows
    ''' the process selection and is then forced on with step-specific or process-specific text.
    ''' </summary>
    Private Sub SetGUI()
        ' An empty Guid from DocumentPartTypeID disables the database save paths and the Refresh
        ' All button below.
        Dim gdPartTypeID As Guid = DocumentPartTypeID()
        Dim blnSelected As Boolean = (GetCurrentSelectedFeatureItem() IsNot Nothing)
        Fea_ToolStrip_SaveToDB.Enabled = CYBERIOOptionValid()
        SaveChangesToCYBERIOToolStripMenuItem.Enabled = CYBERIOOptionValid()
        Fea_ToolStrip_NewFeaType.Enabled = False
        Fea_ToolStrip_NewFeaType.Enabled = CustomGridFeatures.CanAddNewFeatureType()
        Fea_ToolStrip_EditFeaType.Enabled = CustomGridFeatures.CanEditFeatureType()
        Fea_ToolStrip_Delete.Enabled = (GetSelectedFeatureItems().Count > 0)
        Proc_ToolStrip_ProcSteps.Enabled = blnSelected
        Proc_ToolStrip_Save.Enabled = ProcessTree1.CanSave
        Proc_ToolStrip_Open.Enabled = blnSelected
        Proc_ToolStrip_NewProcess.Enabled = blnSelected
        Proc_ToolStrip_Edit.Enabled = ProcessTree1.CanEdit
        Proc_ToolStrip_Delete.Enabled = ProcessTree1.CanDeleteNode
        Proc_ToolStrip_ApplyToAll.Enabled = (ProcessTree1.GetSelectedProcessItem IsNot Nothing)
        ToolStripMenuItemDelete.Enabled = ProcessTree1.CanDeleteNode
        ToolStripMenuItemCopy.Enabled = ProcessTree1.CanCopy
        ToolStripMenuItemPaste.Enabled = ProcessTree1.CanPaste
        ToolStripMenuItemExpandAll.Enabled = (ProcessTree1.Nodes.Count > 0)
        ToolStripMenuItemCollapseAll.Enabled = (ProcessTree1.Nodes.Count > 0)

        'Save Changes to CYBERIO
        Dim curFeatItem As FeatureItem = GetCurrentSelectedFeatureItem()
        Dim CanSaveCYBERIO As Boolean
        CanSaveCYBERIO = False
        ' Saving back needs both an active feature that came from that source and a non-empty part
        ' type id. For example, a feature from the source with Guid.Empty as the id still yields
        ' False.
        If curFeatItem IsNot Nothing AndAlso curFeatItem.FromCYBERIO() Then
            CanSaveCYBERIO = True
        End If
        If gdPartTypeID.Equals(System.Guid.Empty) Then
            CanSaveCYBERIO = False
        End If

        ' A selected process step takes precedence over a selected process item.
        ' Proc_ToolStrip_SaveCYBERIOChanges is assigned only in these two branches, so with
        ' neither selected it keeps its last value.
        Dim pStepItem As ProcessStepItem = ProcessTree1.GetSelectedProcessStepItem()
        If pStepItem IsNot Nothing Then
            SaveChangesToCYBERIOToolStripMenuItem.Enabled = (CanSaveCYBERIO AndAlso CYBERIOOptionValid() _
                                                            AndAlso pStepItem.CanSaveToCYBERIO AndAlso pStepItem.Dirty)
            Proc_ToolStrip_SaveCYBERIOChanges.Enabled = (CanSaveCYBERIO AndAlso CYBERIOOptionValid() _
                                                        AndAlso pStepItem.CanSaveToCYBERIO AndAlso pStepItem.Dirty)
            Proc_ToolStrip_ApplyToAll.Text = My.Resources.Resources.ApplyProcessStepToAllFeatures
            Proc_ToolStrip_ApplyToAll.Enabled = True
        Else
            Dim pItem As ProcessItem = ProcessTree1.GetSelectedProcessItem()
            If pItem IsNot Nothing Then
                SaveChangesToCYBERIOToolStripMenuItem.Enabled = (CanSaveCYBERIO AndAlso CYBERIOOptionValid() _
                                                                AndAlso pItem.CanSaveToCYBERIO AndAlso pItem.Dirty)
                Proc_ToolStrip_SaveCYBERIOChanges.Enabled = (CanSaveCYBERIO AndAlso CYBERIOOptionValid() _
                                                            AndAlso pItem.CanSaveToCYBERIO AndAlso pItem.Dirty)
                ' With a process item selected, the Apply-to-all command gets process text only
                ' when that process has steps. Otherwise it keeps the state set earlier in this
                ' method.
                If pItem.ProcessStepItems.Count > 0 Then
                    Proc_ToolStrip_ApplyToAll.Text = My.Resources.Resources.ApplyProcessToAllFeatures
                    Proc_ToolStrip_ApplyToAll.Enabled = True
                End If
            End If
        End If

        Proc_ToolStrip_NewProcess.Enabled = blnSelected
        ' Refresh All is available only when the document has a part type id.
        Fea_ToolStrip_RefreshAll.Enabled = Not gdPartTypeID.Equals(System.Guid.Empty)

    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call ProcessTree1.EditSelected()
    End Sub

    Private Sub ToolStripMenuItemSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call ProcessTree1.Save()
    End Sub

    Private Sub ToolStripMenuItemCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemCopy.Click
        Call ProcessTree1.CopyToClipboard()
    End Sub

    Private Sub ToolStripMenuItemOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call ProcessTree1.Open()
    End Sub

    Private Sub ToolStripMenuItemPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPaste.Click
        Call ProcessTree1.Paste()
    End Sub

    Private Sub ToolStripMenuItemMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call ProcessTree1.MoveUp()
    End Sub

    Private Sub ToolStripMenuItemMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call ProcessTree1.MoveDown()
    End Sub

    Private Sub ToolStripMenuItemExpandAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpandAll.Click
        Call ProcessTree1.ExpandAll()
    End Sub

    Private Sub ToolStripMenuItemCollapseAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemCollapseAll.Click
        Call ProcessTree1.CollapseAll()
    End Sub

    Private Sub ToolStripMenuItemNewProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call ProcessTree1.NewProcess()
    End Sub

    Private Sub HelpToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripButton.Click
        ' Any exception from opening the help topic is caught, so it does not escape the click
        ' handler.
        Dim AppHelp As New BRIVORIO.ProcessManager.IxriRia.EspritHelp("Esprit.chm")
        Try
            Call AppHelp.OpenHelpTopic(Me, "10507")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves the tree's selected item to the database under the processing lock.
    ''' </summary>
    Private Sub SaveChangesToCYBERIOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveChangesToCYBERIOToolStripMenuItem.Click
        BeginProcessing()
        Call ProcessTree1.SaveToCYBERIO()
        EndProcessing()
    End Sub

    ''' <summary>
    ''' Repeats the feature refresh from InitializeFeaturesGrid, with progress shown. Unlike the
    ''' first fill, the modify and ListChanged handlers are attached by now, so any such events
    ''' raised during the refresh reach the grid.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Fea_ToolStrip_RefreshAll.Click
        BeginProcessing()

        Me.PanelStatus.Visible = True
        UltraProgressBar1.Value = 0
        UltraProgressBar1.Maximum = 0

        AddHandler m_Features.OnProcessFeature, AddressOf m_Features_OnProcessFeature
        m_Features.RefreshFeaturesFromGroup()
        Me.PanelStatus.Visible = False
        RemoveHandler m_Features.OnProcessFeature, AddressOf m_Features_OnProcessFeature

        EndProcessing()
    End Sub

    ''' <summary>
    ''' The grid is repainted because the active feature's Process cell may show new values after
    ''' the tree changes.
    ''' </summary>
    Private Sub Proc_ToolStrip_NewProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Proc_ToolStrip_NewProcess.Click
        Call ProcessTree1.NewProcess()
        CustomGridFeatures.Invalidate()
    End Sub

    Private Sub Proc_ToolStrip_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Proc_ToolStrip_Save.Click
        Call ProcessTree1.Save()
    End Sub

    Private Sub Proc_ToolStrip_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Proc_ToolStrip_Edit.Click
        Call ProcessTree1.EditSelected()
        CustomGridFeatures.Invalidate()
    End Sub

    ''' <summary>
    ''' Runs ProcessTree1.Open only for a plain click. A click that follows an opened drop-down just
    ''' clears the flag and returns.
    ''' </summary>
    Private Sub Proc_ToolStrip_Open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Proc_ToolStrip_Open.Click
        If m_OpenDropDownOpened Then
            m_OpenDropDownOpened = False
            Exit Sub
        End If
        Call ProcessTree1.Open()
    End Sub

    Private Sub Proc_ToolStrip_Open_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Proc_ToolStrip_Open.DropDownOpening
        m_OpenDropDownOpened = True
    End Sub


    ''' <summary>
    ''' Clicking the button part repeats the last technology. The button itself is passed as sender,
    ''' so its Tag supplies the number.
    ''' </summary>
    Private Sub Proc_ToolStrip_ProcSteps_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Proc_ToolStrip_ProcSteps.ButtonClick
        AddNewTechnologyMenuItem_Click(Proc_ToolStrip_ProcSteps, New System.EventArgs)
    End Sub


    ''' <summary>
    ''' Polling keeps enabled states current without hooking every change event of the tree and the
    ''' grid.
    ''' </summary>
    Private Sub m_GUITimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_GUITimer.Tick
        SetGUI()
    End Sub

    Private Sub Proc_ToolStrip_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Proc_ToolStrip_Delete.Click
        Call ProcessTree1.DeleteSelected()
    End Sub

    Private Sub Proc_ToolStrip_ApplyToAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Proc_ToolStrip_ApplyToAll.Click
        ApplyStepsToAllFeatures()
        CustomGridFeatures.Invalidate()
    End Sub

    Private Sub Fea_ToolStrip_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Fea_ToolStrip_Delete.Click
        DeleteSelectedFeatures()
    End Sub

    ''' <summary>
    ''' Removes the selected features from m_Features, which updates the bound grid. It iterates
    ''' from the last selected row down to index 0, so removals that shrink Selected.Rows do not
    ''' shift the indices still to be visited. With 3 rows selected, i runs 2, 1, 0.
    ''' </summary>
    Private Sub DeleteSelectedFeatures()
        If CustomGridFeatures.Selected.Rows.Count > 0 Then
            Dim FeatItem As FeatureItem
            For i As Integer = CustomGridFeatures.Selected.Rows.Count - 1 To 0 Step -1
                Dim Row As Infragistics.Win.UltraWinGrid.UltraGridRow = CustomGridFeatures.Selected.Rows(i)
                FeatItem = CType(Row.ListObject, FeatureItem)
                m_Features.Remove(FeatItem)
            Next
        End If
    End Sub

    Private Sub ToolStripButton1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Fea_ToolStrip_NewFeaType.Click
        CustomGridFeatures.AddNewFeatureType()
    End Sub

    Private Sub Fea_ToolStrip_EditFeaType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Fea_ToolStrip_EditFeaType.Click
        CustomGridFeatures.EditFeatureType()
    End Sub

    ''' <summary>
    ''' Saves every feature, then refreshes the tree's node images.
    ''' </summary>
    Private Sub Fea_ToolStrip_SaveToDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Fea_ToolStrip_SaveToDB.Click
        BeginProcessing()
        m_Features.SaveALLToCYBERIO()
        ProcessTree1.SetNodeImages()
        EndProcessing()
    End Sub


    ''' <summary>
    ''' Makes the top-level tree nodes behave like radio buttons. Checking a node unchecks every
    ''' other top-level node and stores the node's Tag as the active feature's SelectedProcessItem.
    ''' Unchecking a node clears SelectedProcessItem. The assignment repeats once per node, with the
    ''' same result each time.
    ''' </summary>
    Private Sub ProcessTree1_AfterCheck(ByVal sender As Object, ByVal e As LidorSystems.IntegralUI.ObjectEventArgs) Handles ProcessTree1.AfterCheck
        Dim changedNd As LidorSystems.IntegralUI.Lists.TreeNode = CType(e.Object, LidorSystems.IntegralUI.Lists.TreeNode)
        Dim featItem As FeatureItem = GetCurrentSelectedFeatureItem()
        For Each nd As LidorSystems.IntegralUI.Lists.TreeNode In ProcessTree1.Nodes
            If changedNd.Checked Then
                If Not nd.Equals(changedNd) Then
                    nd.Checked = False
                End If
                featItem.ProcessItems.SelectedProcessItem = changedNd.Tag
            Else
                featItem.ProcessItems.SelectedProcessItem = Nothing
            End If
        Next
        CustomGridFeatures.Invalidate()
    End Sub

    Private Sub ExpandableGroupBoxFeatures_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExpandableGroupBoxFeatures.Load

    End Sub

    ''' <summary>
    ''' Uses the active feature's SelectedProcessItem, the checked node, not the tree's highlighted
    ''' item. It does nothing if there is no active feature or no checked process.
    ''' </summary>
    Private Sub ApplyCurrentProcessToAllFeaturesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyCurrentProcessToAllFeaturesToolStripMenuItem.Click
        Dim FeatItem As FeatureItem = GetCurrentSelectedFeatureItem()
        If FeatItem IsNot Nothing Then
            Dim pStepItem As ProcessItem = FeatItem.ProcessItems.SelectedProcessItem
            If pStepItem IsNot Nothing Then
                m_Features.ApplyProcessItemToAllFeatures(pStepItem, FeatItem)
            End If
        End If
    End Sub

    Private Sub ToolStripButtonApply_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonApply.ButtonClick
        Apply()
    End Sub

    ''' <summary>
    ''' Same as the menu save, and also refreshes node images so the saved state shows in the tree.
    ''' </summary>
    Private Sub Proc_ToolStrip_SaveCYBERIOChanges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Proc_ToolStrip_SaveCYBERIOChanges.Click
        BeginProcessing()
        Call ProcessTree1.SaveToCYBERIO()
        ProcessTree1.SetNodeImages()
        EndProcessing()
    End Sub

    ''' <summary>
    ''' A lighter lock used while a technology is being edited. It disables only the two panels and
    ''' ToolStrip1, and it leaves the cursor and host processing flag untouched.
    ''' </summary>
    Private Sub BeginDisableState()
        Me.PanelFeatures.Enabled = False
        Me.PanelProcSteps.Enabled = False
        Me.ToolStrip1.Enabled = False
    End Sub

    Private Sub EndDisableState()
        Me.PanelFeatures.Enabled = True
        Me.PanelProcSteps.Enabled = True
        Me.ToolStrip1.Enabled = True
    End Sub

    Private Sub ProcessTree1_AfterExpand(ByVal sender As System.Object, ByVal e As LidorSystems.IntegralUI.ObjectEventArgs) Handles ProcessTree1.AfterExpand

    End Sub

    ''' <summary>
    ''' Records each opened tech file in the MRU list and rebuilds the Open drop-down, so the file
    ''' shows there at once.
    ''' </summary>
    Private Sub ProcessTree1_AfterOpenTechFile(ByVal Sender As System.Object, ByVal e As BRIVORIO.ProcessManager.OpenFileEventArgs) Handles ProcessTree1.AfterOpenTechFile
        Dim strFileName As String = e.Filename
        m_MRUList.Add(strFileName)
        Call InitializeMRUMenu()
    End Sub

    ''' <summary>
    ''' Paired with ProcessTree1_EndEditTech, which re-enables the same controls.
    ''' </summary>
    Private Sub ProcessTree1_BeginEditTech(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles ProcessTree1.BeginEditTech
        BeginDisableState()
    End Sub

    Private Sub ProcessTree1_EndEditTech(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles ProcessTree1.EndEditTech
        EndDisableState()
    End Sub

    ''' <summary>
    ''' Repaints so rows reflect item property changes reported through the binding list.
    ''' </summary>
    Private Sub m_Features_ListChanged(sender As Object, e As System.ComponentModel.ListChangedEventArgs)
        CustomGridFeatures.Invalidate()
    End Sub

    ''' <summary>
    ''' Cancels the grid's own delete and removes the rows through m_Features instead, so the bound
    ''' collection performs every feature removal.
    ''' </summary>
    Private Sub CustomGridFeatures_BeforeRowsDeleted(sender As Object, e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles CustomGridFeatures.BeforeRowsDeleted
        e.Cancel = True
        DeleteSelectedFeatures()
    End Sub

    ''' <summary>
    ''' Selects every node in the process tree.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click_1(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ProcessTree1.SelectAll()
    End Sub
End Class
