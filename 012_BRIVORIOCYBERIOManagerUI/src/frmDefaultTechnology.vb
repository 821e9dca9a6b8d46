' Manages default technology groups and their steps. A combo box bound to a DefaultTechGroups
' collection picks the current group, and a grid bound to a DefaultTechSteps collection shows that
' group's steps. Moving the group CurrencyManager refills the steps. Adding, editing, deleting,
' copying, pasting, XML import/export, PRC import/export and drag-and-drop all go through the two
' collections and usually end in SaveChanges. The collections' Begin/End events map to
' BeginProcessing and EndProcessing, which lock the controls and set the Processing flag that
' stops the form from closing. Initialize must run first: it sets m_Initializing so that the first
' completed group fill restores the saved selection instead of reacting to position changes.
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Database
Imports BRIVORIO.KBMDAL.Collections.DefaultTechnology
Imports Infragistics.Win.UltraWinGrid
Imports ValvaFen
Imports BRIVORIO.KBMDAL.Collections.Lists
Imports BRIVORIO.TechEditor.TechControls
Imports BRIVORIO.KBMDAL.Collections
Imports BRIVORIO.TechEditor
Imports System.ComponentModel
Imports System.Threading
Imports System.IO

''' <summary>
''' The parent form is expected to be a frmMain. BeginProcessing, EndProcessing and FormClosing cast
''' ParentForm to it, and FormClosing clears the parent's m_frmDefaultTechnology reference to this
''' form.
''' </summary>
Friend Class frmDefaultTechnology

#Region " Declarations "

    'event variables
    Friend Event InitializeComplete(ByVal Sender As Object, ByVal e As System.EventArgs)

    'form variables
    Private m_Initializing As Boolean = False


    ''' <summary>
    ''' Taken from the form's BindingContext for the same list instance given to the combo box, so
    ''' Position and Current follow the combo selection. PositionChanged on this manager is what
    ''' reloads the step list.
    ''' </summary>
    Private WithEvents m_CMGroups As CurrencyManager
    ''' <summary>
    ''' Current of this manager is the step the grid is positioned on; GetActiveStep reads it when
    ''' the form closes so the step Id can be stored in settings.
    ''' </summary>
    Private WithEvents m_CMSteps As CurrencyManager

    ''' <summary>
    ''' WithEvents so that the fill, paste, save and remove events below can switch the processing
    ''' state and react to completed fills.
    ''' </summary>
    Private WithEvents m_DefaultTechGroups As DefaultTechGroups
    ''' <summary>
    ''' WithEvents so that the Before/After and Begin/Complete events of fill, add-all, PRC
    ''' import/export, paste and save drive BeginProcessing and EndProcessing.
    ''' </summary>
    Private WithEvents m_DefaultTechSteps As DefaultTechSteps

    ''' <summary>
    ''' The inner grid of CustomUltraGridDefaultSteps, held WithEvents so row, key and drag handlers
    ''' can be attached with Handles clauses.
    ''' </summary>
    Private WithEvents m_StepGrid As UltraGrid

    ''' <summary>
    ''' Created at the end of Initialize; each Tick calls SetGui to refresh the group buttons.
    ''' </summary>
    Private WithEvents m_GUITimer As System.Windows.Forms.Timer

    ''' <summary>
    ''' Set to Asynchronous in Initialize, so ImportXML and ExportToXML may return before the work
    ''' is done. The Before/After XML events bracket the work with BeginProcessing and
    ''' EndProcessing.
    ''' </summary>
    Private WithEvents m_DefaultTechImportExport As BRIVORIO.KBMDAL.Collections.DefaultTechnology.ImportExport
    ''' <summary>
    ''' m_ExportFileName and m_DisposeAfterThread are not read anywhere in this class.
    ''' m_ImportFilename holds the path of the last PRC import.
    ''' </summary>
    Private m_IsProcessing As Boolean
    Private m_ExportFileName As String
    Private m_ImportFilename As String
    Private m_TechCategories As TechnologyUtilities.TechnologyCategories
    Private m_DisposeAfterThread As Boolean = False
    ''' <summary>
    ''' Declared WithEvents, but this class assigns it nowhere and attaches no handler to it.
    ''' </summary>
    Private WithEvents m_CustomGroupGridDropHandler As UltraGridDropHightLightDrawFilter
    ''' <summary>
    ''' m_UserAdd is True only while a newly created group or step is being added to its collection.
    ''' InitializeRow uses it to select and scroll to the new row.
    ''' </summary>
    Private m_DefaultUnit As DataBaseConstants.SysUnit
    Private m_UserAdd As Boolean
    ''' <summary>
    ''' Unit filter used when filling groups. GetTechEditUnit also uses it to choose the unit for
    ''' new and edited technologies; it is persisted through m_CYBERIOSettings.GroupFilterUnit.
    ''' </summary>
    Private m_GroupUnit As DataBaseConstants.SysUnit

    Private m_CYBERIOSettings As CYBERIOSettings.CYBERIODefaultsManager
    Private m_ToolTip As ToolTip
    ''' <summary>
    ''' m_WorkerThread and m_StartTimer are declared here but are not assigned in this class.
    ''' </summary>
    Private m_WorkerThread As Thread
    Private WithEvents m_StartTimer As System.Windows.Forms.Timer
    Private m_techImages As TechnologyImages
    Private m_Processing As Boolean
    ''' <summary>
    ''' Chosen by the Yes/No answer in DefaultGroups_ImportXML and passed to ImportXML.
    ''' </summary>
    Private m_ImportPreserveChanges As Boolean = False
    ''' <summary>
    ''' The step being added or edited in the embedded tech page. The tech page exit handlers read
    ''' it after the page closes, so it must stay set from EditTechInTab until that exit event
    ''' fires.
    ''' </summary>
    Private m_CurrentEditDefaultStep As DefaultTechStep
    Private m_DragFromStepgrid As Boolean

#End Region

#Region " Properties "

    ''' <summary>
    ''' displays a temp tech editor form in the form
    ''' </summary>
    ''' <remarks></remarks>
    Private m_techpage As TechPage

    ''' <summary>
    ''' gets or sets the the processing state of the form
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Processing() As Boolean
        Get
            Return m_Processing
        End Get
        Set(ByVal value As Boolean)
            m_Processing = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Builds the tooltips, collections, bindings, grid layout and unit filter. It must be called
    ''' once before the form is used. The group fill that SetGroupUnitFilter starts ends in
    ''' m_DefaultTechGroups_OnFillComplete, which clears m_Initializing and restores the saved
    ''' selection.
    ''' </summary>
    Friend Sub Initialize()
        ' KeyPreview lets the form's KeyDown handler see F1 even when a child control has focus.
        Me.KeyPreview = True

        ' The tech page panel and its splitter stay hidden until EditTechInTab docks an editor
        ' page into it.
        PanelTechPage.Visible = False
        Splitter2.Visible = False

        'set property to be able to access controls from outside the thread on the thread
        CheckForIllegalCrossThreadCalls = False

        'settings
        m_CYBERIOSettings = New CYBERIOSettings.CYBERIODefaultsManager


        m_DefaultTechImportExport = New BRIVORIO.KBMDAL.Collections.DefaultTechnology.ImportExport()
        ' Asynchronous mode means the export and import calls below return control to the form.
        ' Completion is observed only through the AfterExportXML and AfterImportXML handlers.
        m_DefaultTechImportExport.Asynchronous = True

        m_ToolTip = New ToolTip()
        m_ToolTip.SetToolTip(Me.ButtonAddDefaultGroup, My.Resources.String77)
        m_ToolTip.SetToolTip(Me.ButtonDeleteDefaultGroup, My.Resources.String78)
        m_ToolTip.SetToolTip(Me.ButtonEditDefaultGroup, My.Resources.String79)


        ' While this flag is set, m_CMGroups_PositionChanged returns at once, so binding the combo
        ' box does not trigger step fills. Only the first group OnFillComplete clears it.
        m_Initializing = True 'so we don't get events firing off for setting up the grid

        'setup defaults data
        m_TechCategories = New TechnologyUtilities.TechnologyCategories(True)


        'init grid
        m_StepGrid = CustomUltraGridDefaultSteps.Grid

        'allow drops
        Me.m_StepGrid.AllowDrop = True

        Me.CustomUltraGridDefaultSteps.AutoScrollInDrag = False

        m_DefaultTechGroups = New DefaultTechGroups
        m_DefaultTechSteps = New DefaultTechSteps(True)

        ' The steps collection is bound to the grid before the CurrencyManagers are taken. This
        ' lets the band layout and the columns used below exist when they are configured.
        m_StepGrid.DataSource = m_DefaultTechSteps

        ' Both managers come from the form's BindingContext keyed by the collection objects
        ' themselves. Giving the same m_DefaultTechGroups instance to the combo box below makes
        ' m_CMGroups track the combo selection.
        m_CMGroups = Me.BindingContext.Item(m_DefaultTechGroups)
        m_CMSteps = Me.BindingContext.Item(m_DefaultTechSteps)

        Me.ComboBoxDefaultGroups.DataSource = Me.m_DefaultTechGroups
        Me.ComboBoxDefaultGroups.DisplayMember = "Name"

        ' Pumps pending messages so the binding and grid creation finish before the band layout is
        ' changed.
        Application.DoEvents()

        'Initialize the grid
        m_StepGrid.DisplayLayout.ViewStyle = ViewStyle.SingleBand
        ' Band 0 is the only band because ViewStyle is SingleBand. The unbound "Image" column
        ' added here holds the per-row icon that StepGrid_InitializeRow assigns.
        Dim StepBand As UltraGridBand = m_StepGrid.DisplayLayout.Bands(0)
        StepBand.Columns.Add("Image", "")
        StepBand = Nothing

        'setup grid columns
        ResetStepGridColumns()

        'restore saved settings
        CustomUltraGridDefaultSteps.LoadSettings()

        SetColumnCaptions()

        ' The value lists make the numeric espCuttingCycle and Category cells display as text in
        ' band 0.
        GridUtilities.SetCuttingCycleValueList(m_StepGrid, 0, "espCuttingCycle")

        GridUtilities.SetTechCategoryValueList(m_StepGrid, 0, "Category")

        Dim Username As String
        Dim userpermission As SecurityUtilities.UserPermission

        Username = SecurityUtilities.GetUsername()
        userpermission = SecurityUtilities.GetUserPermission(Username, SecurityUtilities.DBApplication.DefaultProcessManager)

        ' The persisted filter is cast back to SysUnit. SetGroupUnitFilter stores it and calls
        ' DefaultGroups_Fill, which starts the first group fill that ends initialization.
        SetGroupUnitFilter(CType(m_CYBERIOSettings.GroupFilterUnit, DataBaseConstants.SysUnit))

        Application.DoEvents()

        ' Raised after the first group fill has been requested; listeners get no event data.
        RaiseEvent InitializeComplete(Me, Nothing)

        'create our timer for gui updates
        'can't fire events from a worker thread to update the gui
        m_GUITimer = New System.Windows.Forms.Timer
        ' The timer only polls the current group for SetGui. A 250 ms interval keeps the button
        ' state current without constant work.
        m_GUITimer.Interval = 250 'so we dont hog the cpu
        m_GUITimer.Enabled = True
        m_GUITimer.Start()

    End Sub

    ''' <summary>
    ''' gets or sets the image object for the GUI
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property TechImages() As TechnologyImages
        Get
            ' Created lazily on first use by InitializeRow and then reused for every row.
            If m_techImages Is Nothing Then
                m_techImages = New TechnologyImages()
            End If

            Return m_techImages
        End Get
    End Property

    ''' <summary>
    ''' Called once, from m_DefaultTechGroups_OnFillComplete after m_Initializing is cleared, so
    ''' position changes are handled normally from here on. If settings hold a group Id, that group
    ''' is selected and PositionChanged loads its steps. Otherwise the steps of whichever group is
    ''' current are loaded directly.
    ''' </summary>
    Private Sub SetSavedPosition()

        'update from saved values

        Dim ID As Guid = m_CYBERIOSettings.DefaultGroupId

        Dim DefaultGroup As DefaultTechGroup

        ' For a Guid, Nothing is Guid.Empty, so both tests reject an unset Id. Any other Id goes
        ' to SelectDefaultGroupById; if no group has it, the selection is left unchanged.
        If Not ID.Equals(Nothing) AndAlso Not ID.Equals(Guid.Empty) Then
            SelectDefaultGroupById(ID)
        Else
            'load the first defaults value
            DefaultGroup = DefaultGroups_GetCurrent()
            If Not DefaultGroup Is Nothing Then
                m_DefaultTechSteps.FillByGroupId(DefaultGroup.Id)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Scans the bound group list in order and moves m_CMGroups to each group whose Id matches. The
    ''' loop does not stop at a match, so with duplicate Ids the last match stays selected. If
    ''' nothing matches, Position and the step list are left as they are.
    ''' </summary>
    Private Sub SelectDefaultGroupById(ByVal ID As Guid)

        Dim SelectedChanged As Boolean = False

        For Index As Integer = 0 To m_CMGroups.List.Count - 1
            Dim defaultgroup As DefaultTechGroup = m_CMGroups.List(Index)
            If defaultgroup.Id.Equals(ID) Then
                ' Assigning the current Position again raises no PositionChanged. Without the
                ' direct call below, re-selecting the already current group would not reload its
                ' steps. Example: Position 2 with the match at index 2 calls the handler by hand;
                ' a match at index 3 leaves the event to do it.
                If Index = m_CMGroups.Position Then
                    'there will not be an event fired
                    'We need to manually launch
                    SelectedChanged = True
                End If

                m_CMGroups.Position = Index

                If SelectedChanged Then
                    Me.m_CMGroups_PositionChanged(Nothing, Nothing)
                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Used by Initialize and by the grid's reset-columns handler. Keys are compared in lower case,
    ''' and columns not named in the cases keep their current settings. The four visible columns are
    ''' then placed at positions 0 to 3 as Image, Name, espCuttingCycle and Category, and the
    ''' captions are reapplied.
    ''' </summary>
    Private Sub ResetStepGridColumns()

        Dim Column As UltraGridColumn

        'set visibilities for all columns
        For Each Column In m_StepGrid.DisplayLayout.Bands(0).Columns

            Select Case LCase(Column.Key)
                Case "image"
                    Column.Hidden = False
                    Column.Header.Fixed = True
                    Column.Header.Enabled = False
                    Column.AutoSizeMode = ColumnAutoSizeMode.AllRowsInBand
                    Column.ExcludeFromColumnChooser = ExcludeFromColumnChooser.[False]
                    ' Width and MaxWidth are both 22, so the icon column cannot be widened. Its
                    ' header is fixed and disabled, so it stays at the left and cannot be clicked.
                    Column.Width = 22
                    Column.MaxWidth = 22
                    Column.ColumnChooserCaption = My.Resources.String17
                    Column.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.[False]
                ' Id and DefaultTechId start hidden but stay in the column chooser, so a user can
                ' show them.
                Case "id", "defaulttechid"
                    Column.Hidden = True
                    Column.ExcludeFromColumnChooser = ExcludeFromColumnChooser.[False]
                    Column.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.[False]
                Case "name", "espcuttingcycle", "category"
                    Column.Hidden = False
                    Column.ExcludeFromColumnChooser = ExcludeFromColumnChooser.[False]
                ' State and Tag are hidden and excluded from the column chooser, so users cannot
                ' show them at all.
                Case "state", "tag"
                    Column.Hidden = True
                    Column.ExcludeFromColumnChooser = ExcludeFromColumnChooser.[True]
            End Select
        Next

        With m_StepGrid.DisplayLayout.Bands(0)
            .Columns("Image").Header.VisiblePosition = 0
            .Columns("Name").Header.VisiblePosition = 1
            .Columns("espCuttingCycle").Header.VisiblePosition = 2
            .Columns("Category").Header.VisiblePosition = 3
        End With

        SetColumnCaptions()

    End Sub

    ''' <summary>
    ''' Captions come from resources. Band 0 must contain the Image, Name, Category,
    ''' espCuttingCycle, Id and DefaultTechId columns; indexing a missing key throws.
    ''' </summary>
    Private Sub SetColumnCaptions()

        With m_StepGrid.DisplayLayout.Bands(0)

            .Columns("Image").Header.Caption = ""
            .Columns("Name").Header.Caption = My.Resources.String80
            .Columns("Category").Header.Caption = My.Resources.String81
            .Columns("espCuttingCycle").Header.Caption = My.Resources.String82
            .Columns("Id").Header.Caption = My.Resources.String21
            .Columns("DefaultTechId").Header.Caption = My.Resources.String83

        End With


    End Sub

#Region " Form Events "

    ''' <summary>
    ''' Closing is refused while Processing is True. Otherwise the current group and step Ids are
    ''' saved to settings, or Guid.Empty when none is current. Then the timer is disposed, the grid
    ''' layout saved, both collections disposed, and the parent's reference to this form cleared.
    ''' </summary>
    Private Sub frmDefaultTechnology_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim frmMain As frmMain
        Dim [Step] As DefaultTechStep

        ' Exit Sub here skips all cleanup; the form stays open and the collections stay alive
        ' until a later close succeeds.
        If Processing Then
            e.Cancel = True
            Exit Sub
        Else
            'save the last position
            Dim defaultgroup As DefaultTechGroup = DefaultGroups_GetCurrent()
            If Not defaultgroup Is Nothing Then
                m_CYBERIOSettings.DefaultGroupId = defaultgroup.Id
            Else
                m_CYBERIOSettings.DefaultGroupId = Guid.Empty
            End If

            ' The stored step Id falls back to Guid.Empty when the steps manager has no current
            ' item.
            [Step] = GetActiveStep()
            If Not [Step] Is Nothing Then
                m_CYBERIOSettings.DefaultId = [Step].Id
            Else
                m_CYBERIOSettings.DefaultId = Guid.Empty
            End If

            m_CYBERIOSettings.Save()

        End If

        'kill our timer
        Try
            ' Disposal failures are ignored so closing always goes on to save the grid settings.
            m_GUITimer.Dispose()
            m_GUITimer = Nothing
        Catch ex As Exception

        End Try

        CustomUltraGridDefaultSteps.SaveSettings()


        m_DefaultTechGroups.Dispose()

        m_DefaultTechSteps.Dispose()

        frmMain = Nothing

        ' DirectCast throws when the parent is not a frmMain; the Catch leaves frmMain as Nothing,
        ' so nothing is cleared in that case.
        If Not Me.ParentForm Is Nothing Then
            Try
                frmMain = DirectCast(Me.ParentForm, frmMain)
            Catch ex As Exception
            End Try
        End If

        If Not frmMain Is Nothing Then
            frmMain.m_frmDefaultTechnology = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Exports every group, not just the current one. The file name is read before the dialog is
    ''' disposed, and export runs only on OK. Because the exporter is asynchronous, the
    ''' BeforeExportXML/AfterExportXML handlers switch processing on and off.
    ''' </summary>
    Private Sub DefaultGroups_ExportAllToXML()

        Dim Result As DialogResult
        Dim SaveFileDialog As SaveFileDialog = New SaveFileDialog()
        Dim FileName As String

        With SaveFileDialog
            .Filter = "xml files (*.xml)|*.xml"
            .RestoreDirectory = True
            .Title = "Export Data to XML"
        End With

        Result = SaveFileDialog.ShowDialog(Me)
        FileName = SaveFileDialog.FileName
        SaveFileDialog.Dispose()

        Application.DoEvents()

        If Result = Windows.Forms.DialogResult.OK Then
            m_DefaultTechImportExport.ExportToXML(FileName)
        End If

    End Sub

    ''' <summary>
    ''' Exports only the current group by passing its Id as a one-element list to ExportToXML. With
    ''' no current group it returns before showing the dialog. Errors raised by the call are shown
    ''' in a message box.
    ''' </summary>
    Private Sub DefaultGroups_ExportToXML()

        Dim DefaultGroup As DefaultTechGroup = DefaultGroups_GetCurrent()

        If DefaultGroup Is Nothing Then
            Exit Sub
        End If

        Dim Result As DialogResult
        Dim SaveFileDialog As SaveFileDialog = New SaveFileDialog()
        Dim FileName As String
        Dim IDs As List(Of Guid)

        With SaveFileDialog
            .Filter = "xml files (*.xml)|*.xml"
            .RestoreDirectory = True
            .Title = "Export Data to XML"
            .AddExtension = True
        End With

        Result = SaveFileDialog.ShowDialog(Me)
        FileName = SaveFileDialog.FileName
        SaveFileDialog.Dispose()

        Application.DoEvents()

        If Result = Windows.Forms.DialogResult.OK Then
            Try
                IDs = New List(Of Guid)
                IDs.Add(DefaultGroup.Id)
                m_DefaultTechImportExport.ExportToXML(IDs, FileName)
            Catch ex As Exception
                MessageBox.Show(ex.Message, _
                    UIManager.AppName, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Needs Insert permission. After a file is chosen, Yes keeps original data during the import,
    ''' No does not, and Cancel aborts. Pending edits are saved before the import starts. When the
    ''' asynchronous import finishes, AfterImportXML reloads the group list.
    ''' </summary>
    Private Sub DefaultGroups_ImportXML()

        If Not BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.DefaultProcessManager, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBOperation.Insert) Then
            Exit Sub
        End If

        Dim OpenFileDialog As OpenFileDialog = New OpenFileDialog()
        Dim FileName As String
        Dim Result As DialogResult

        With OpenFileDialog
            .Filter = "xml files (*.xml)|*.xml"
            .RestoreDirectory = True
            .Title = "Import Data from XML"
            .CheckFileExists = True
            .CheckPathExists = True
            .Multiselect = False
        End With

        Result = OpenFileDialog.ShowDialog()
        FileName = OpenFileDialog.FileName
        OpenFileDialog.Dispose()

        Application.DoEvents()

        ' The import needs an OK result, a non-empty name and an existing file. The last check
        ' reads the disposed dialog's FileName property, which still holds the chosen path.
        If Result = Windows.Forms.DialogResult.OK AndAlso FileName <> "" AndAlso System.IO.File.Exists(OpenFileDialog.FileName) Then

            Select Case MessageBox.Show("Preserve original data during import?", _
                UIManager.AppName, _
                MessageBoxButtons.YesNoCancel, _
                MessageBoxIcon.Question)
                Case Windows.Forms.DialogResult.Cancel
                    Exit Sub
                Case Windows.Forms.DialogResult.Yes
                    m_ImportPreserveChanges = True
                Case Windows.Forms.DialogResult.No
                    m_ImportPreserveChanges = False
            End Select

            ' SaveChanges writes current group and step changes before the import reads the file.
            SaveChanges()

            Try
                m_DefaultTechImportExport.ImportXML(FileName, m_ImportPreserveChanges)
            Catch ex As Exception
                ' If ImportXML throws before its After event can fire, EndProcessing unlocks the
                ' form here before the error is shown.
                Me.EndProcessing()
                MessageBox.Show(ex.Message, _
                    UIManager.AppName, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Needs Update permission. Opens the group editor on the current group and ignores any
    ''' exception it throws. SaveChanges runs afterwards in every case, even with no current group
    ''' or a cancelled edit.
    ''' </summary>
    Private Sub DefaultGroups_Edit()

        If Not BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.DefaultProcessManager, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBOperation.Update) Then
            Exit Sub
        End If

        Dim DefaultGroup As DefaultTechGroup
        Dim DefaultTechnologyUI As DefaultTechnologyUI = New DefaultTechnologyUI()

        DefaultGroup = Nothing
        DefaultGroup = DefaultGroups_GetCurrent()

        If Not DefaultGroup Is Nothing Then
            Try
                DefaultTechnologyUI.EditDefaultGroup(DefaultGroup, Me)
            Catch ex As Exception
            End Try
        End If

        SaveChanges()

    End Sub

    ''' <summary>
    ''' Performs the removal without its own permission check or prompt; DefaultGroups_Delete_Thread
    ''' supplies both. The step list is cleared before the group is removed. After saving,
    ''' PositionChanged is called so the step list shows the group that is current now.
    ''' </summary>
    Private Sub DefaultGroups_Delete()

        Dim DefaultGroup As DefaultTechGroup = DefaultGroups_GetCurrent()

        If DefaultGroup Is Nothing Then
            Exit Sub
        End If

        m_DefaultTechSteps.Clear()
        m_DefaultTechGroups.Remove(DefaultGroup)

        Application.DoEvents()

        SaveChanges()

        m_CMGroups_PositionChanged(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Checks Delete permission, then asks for confirmation with the group's name in the message.
    ''' On Yes it calls DefaultGroups_Delete directly on the calling thread.
    ''' </summary>
    Private Sub DefaultGroups_Delete_Thread()

        If Not BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.DefaultProcessManager, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBOperation.Delete) Then
            Exit Sub
        End If

        Dim DefaultGroup As DefaultTechGroup = DefaultGroups_GetCurrent()

        If DefaultGroup Is Nothing Then
            Exit Sub
        End If

        If MessageBox.Show(My.Resources.String126 & " " & DefaultGroup.Name & " " & My.Resources.String501 & vbNewLine & vbNewLine & My.Resources.String5, _
            UIManager.AppName, _
            MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Application.DoEvents()
            DefaultGroups_Delete()
        End If

    End Sub

    ''' <summary>
    ''' Needs Insert permission. Builds a group with a new Guid, the resource default name, an empty
    ''' description and the Neutral unit, then shows the add dialog. If construction or the dialog
    ''' throws, bReturn stays False and nothing is added. An accepted group is added, saved and then
    ''' selected by its Id.
    ''' </summary>
    Private Sub DefaultGroups_Add()

        If Not BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.DefaultProcessManager, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBOperation.Insert) Then
            Exit Sub
        End If

        Dim DefaultGroup As DefaultTechGroup
        Dim bReturn As Boolean
        Dim DefaultTechnologyUI As DefaultTechnologyUI = New DefaultTechnologyUI()

        DefaultGroup = Nothing

        Try
            DefaultGroup = New DefaultTechGroup(Guid.NewGuid(), My.Resources.NewTechnologyGroup, "", DataBaseConstants.SysUnit.Neutral)
            bReturn = DefaultTechnologyUI.AddDefaultGroup(DefaultGroup)
        Catch ex As Exception
        End Try

        If bReturn Then
            ' m_UserAdd brackets only the Add call, so row initialization caused by this insert
            ' treats the group as user-added.
            m_UserAdd = True
            m_DefaultTechGroups.Add(DefaultGroup)
            m_UserAdd = False
            SaveChanges()
            ' Selecting by Id after the save makes the new group current and loads its (empty)
            ' step list through PositionChanged.
            SelectDefaultGroupById(DefaultGroup.Id)
        End If

    End Sub

    ''' <summary>
    ''' Asks for confirmation, then DefaultGroups_Fill clears the steps and reloads groups with the
    ''' current unit filter. Edits not yet saved are not written first.
    ''' </summary>
    Private Sub RefreshData()

        Dim Result As DialogResult

        Result = MessageBox.Show(My.Resources.String70 & vbNewLine & vbNewLine & My.Resources.String5, _
            UIManager.AppName, _
            MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question)

        If Result = Windows.Forms.DialogResult.Yes Then
            DefaultGroups_Fill()
        End If

    End Sub

#End Region

#Region " Group Popup Menu Events "

    Private Sub MenuItemGroupsAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemGroupsAdd.Click
        DefaultGroups_Add()
    End Sub

    Private Sub MenuItemGroupsEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemGroupsEdit.Click
        DefaultGroups_Edit()
    End Sub

    Private Sub MenuItemGroupsDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemGroupsDelete.Click
        DefaultGroups_Delete_Thread()
    End Sub

    Private Sub MenuItemGroupsRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.RefreshData()
    End Sub

    ''' <summary>
    ''' Copy followed at once by Paste duplicates the current group in one action. Paste raises
    ''' OnBeginPaste/OnEndPaste, which lock and unlock the form. With no current group nothing
    ''' happens.
    ''' </summary>
    Private Sub MenuItemGroupsCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemGroupsCopy.Click

        Dim IDs As List(Of Guid) = New List(Of Guid)
        Dim Group As DefaultTechGroup

        Group = DefaultGroups_GetCurrent()

        If Group Is Nothing Then
            Exit Sub
        End If

        IDs.Add(Group.Id)

        Me.m_DefaultTechGroups.Copy(IDs)

        Me.m_DefaultTechGroups.Paste()

    End Sub

#End Region

#Region " Grid Rows Events "

    Private Sub m_StepGrid_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles m_StepGrid.DoubleClickRow
        Me.DefaultSteps_EditTech()
    End Sub

    ''' <summary>
    ''' Runs for each row the grid initializes, including rows added later. The icon is looked up by
    ''' the row's espCuttingCycle value; a failed lookup is ignored and the cell stays without an
    ''' image.
    ''' </summary>
    Private Sub StepGrid_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles m_StepGrid.InitializeRow

        'get the current row and set the picture
        Dim espCuttingCycle As Integer = CType(e.Row.Cells("espCuttingCycle").Value, Integer)

        'set the image
        Try
            e.Row.Cells("Image").Appearance.Image = Me.TechImages.Item(espCuttingCycle).Image
        Catch ex As Exception
        End Try

        ' While m_UserAdd is set, the row being initialized is the one just added. It becomes the
        ' only selected row and the active row, the sort is reapplied, and the row is scrolled
        ' into view.
        If m_UserAdd Then
            Me.m_StepGrid.Selected.Rows.Clear()
            Me.m_StepGrid.ActiveRow = e.Row
            Me.m_StepGrid.ActiveRow.Selected = True
            Me.m_StepGrid.DisplayLayout.Bands(0).SortedColumns.RefreshSort(False)
            Me.m_StepGrid.ActiveRowScrollRegion.ScrollRowIntoView(e.Row)
        End If
    End Sub

#End Region

#Region " Step Popup Menu Events "

    Private Sub MenuItemSaveChangesToDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.SaveChanges()
    End Sub

    ''' <summary>
    ''' Items that need a row depend on an active grid row. New, Open PRC and Add All depend only on
    ''' a current group, and Paste follows the collection's CanPaste. If any step throws, the
    ''' remaining items keep their previous state.
    ''' </summary>
    Private Sub SetStepMenu()

        Dim bEnabled As Boolean

        bEnabled = Not DefaultGroups_GetCurrent() Is Nothing

        MenuItemStepsAddAll.Enabled = bEnabled


        Try
            bEnabled = Not (Me.m_StepGrid.DisplayLayout.ActiveRow Is Nothing)
            MenuItemStepsCopy.Enabled = bEnabled

            MenuItemStepsPaste.Enabled = DefaultSteps_CanPaste()

            MenuItemStepsNew.Enabled = Not (DefaultGroups_GetCurrent Is Nothing)
            MenuItemStepsEdit.Enabled = bEnabled
            MenuItemStepsOpenPRC.Enabled = Not (DefaultGroups_GetCurrent Is Nothing)
            MenuItemStepsSavePRC.Enabled = bEnabled
            MenuItemStepsDelete.Enabled = bEnabled
            MenuItemStepsSelectAll.Enabled = Me.m_StepGrid.Rows.Count > 0
            MenuItemStepsInvertSelection.Enabled = Me.m_StepGrid.Rows.Count > 0
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Export, Export All, Copy, Delete and Edit need a current group; Import is always enabled.
    ''' Errors are swallowed so the menu still opens.
    ''' </summary>
    Private Sub SetGroupMenu()

        Dim bEnabled As Boolean

        Try
            bEnabled = Not DefaultGroups_GetCurrent Is Nothing

            Me.MenuItemExport.Enabled = bEnabled
            Me.MenuItemExportAll.Enabled = bEnabled
            MenuItemGroupsCopy.Enabled = bEnabled
            MenuItemGroupsDelete.Enabled = bEnabled
            Me.MenuItemImport.Enabled = True
            Me.MenuItemGroupsEdit.Enabled = bEnabled
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Called from the GUI timer every 250 ms, so the Delete and Edit buttons follow the group
    ''' selection without needing an event.
    ''' </summary>
    Private Sub SetGui()

        Dim Group As DefaultTechGroup

        Group = DefaultGroups_GetCurrent()

        ButtonDeleteDefaultGroup.Enabled = Not (Group Is Nothing)
        ButtonEditDefaultGroup.Enabled = Not (Group Is Nothing)

    End Sub

#End Region

#Region " Timers "

    Private Sub m_GUITimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_GUITimer.Tick
        SetGui()
    End Sub

#End Region

#Region " Export "

    Private Sub MenuItemExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemExport.Click
        DefaultGroups_ExportToXML()
    End Sub

    ''' <summary>
    ''' Returns the Ids of all grid rows and adds the active row's Id if it is missing. An active
    ''' row must exist, because its Id cell is read without a check.
    ''' </summary>
    Private Function GetAllStepIds() As List(Of Guid)

        Dim ID As Guid
        Dim StepIds As List(Of Guid) = New List(Of Guid)
        Dim Row As Infragistics.Win.UltraWinGrid.UltraGridRow

        For Each Row In Me.m_StepGrid.Rows
            ID = CType(Row.Cells("Id").Value, Guid)
            StepIds.Add(ID)
        Next

        'add active row if not added already
        ID = CType(m_StepGrid.ActiveRow.Cells("Id").Value, Guid)
        If Not StepIds.Contains(ID) Then
            StepIds.Add(ID)
        End If

        Return StepIds

    End Function

    ''' <summary>
    ''' Returns an empty list when there is no active row. Otherwise it returns the selected rows'
    ''' Ids followed by the active row's Id if it is not already among them. Example: selected A and
    ''' B with C active gives [A, B, C]; nothing selected with A active gives [A].
    ''' </summary>
    Private Function GetSelectedStepIds() As List(Of Guid)

        Dim ID As Guid
        Dim StepIds As List(Of Guid) = New List(Of Guid)
        Dim Row As Infragistics.Win.UltraWinGrid.UltraGridRow

        If Me.m_StepGrid.ActiveRow Is Nothing Then
            Return StepIds
        End If

        For Each Row In Me.m_StepGrid.Selected.Rows
            ID = CType(Row.Cells("Id").Value, Guid)
            StepIds.Add(ID)
        Next

        'add active row if not added already
        ID = CType(Me.m_StepGrid.ActiveRow.Cells("Id").Value, Guid)
        If Not StepIds.Contains(ID) Then
            StepIds.Add(ID)
        End If

        Return StepIds

    End Function

#End Region

#Region " Import "

    Private Sub MenuItemImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemImport.Click
        Me.DefaultGroups_ImportXML()
    End Sub

#End Region

#Region " Misc "

    ''' <summary>
    ''' Sets Processing, which blocks closing, and suspends grid painting. It disables the step
    ''' group box and status strip, then asks the parent frmMain to lock its own controls. The
    ''' parent must be a frmMain, or DirectCast throws.
    ''' </summary>
    Private Sub BeginProcessing()

        Me.Processing = True

        'disable controls
        Me.m_StepGrid.BeginUpdate()

        Me.GroupBoxDefaultTech.Enabled = False
        Me.StatusStrip1.Enabled = False


        'disable button pad
        If Not Me.ParentForm Is Nothing Then
            Dim frmMain As frmMain = Nothing
            frmMain = DirectCast(Me.ParentForm, frmMain)
            frmMain.BeginProcessing()
        End If

    End Sub

    ''' <summary>
    ''' Reverses BeginProcessing. It resumes grid painting, re-enables both group boxes and the
    ''' status strip, unlocks the parent, restores the default cursor and clears Processing.
    ''' DoEvents lets the re-enabled controls repaint at once. SaveChanges and several
    ''' After/Complete handlers call it, so one operation can pass through it more than once.
    ''' </summary>
    Private Sub EndProcessing()
        Me.m_StepGrid.EndUpdate()

        Me.GroupBoxDefaultGroups.Enabled = True
        Me.GroupBoxDefaultTech.Enabled = True
        Me.StatusStrip1.Enabled = True

        If Not Me.ParentForm Is Nothing Then
            Dim frmMain As frmMain = Nothing
            frmMain = DirectCast(Me.ParentForm, frmMain)
            frmMain.EndProcessing()
        End If

        Me.Cursor = Cursors.Default

        Me.Processing = False

        Application.DoEvents()

    End Sub

#End Region

#Region " Menu Stuff "

    ''' <summary>
    ''' Rebuilds the New submenu each time the step context menu opens. Each category other than
    ''' CategoryID 5000 gets a submenu of technologies in that category that the current group does
    ''' not yet contain. Categories that get no entries are removed again. The static technology
    ''' list is filled once per form instance and then reused.
    ''' </summary>
    Private Sub DefaultSteps_PopulateTechMenu()

        'create instance of all kbmlists
        Static AllTechnologiesList As BRIVORIO.KBMDAL.Collections.Constants.espCuttingCycles

        Dim category As TechnologyUtilities.TechnologyCategory
        Dim MnuItem As ToolStripDropDownItem
        Dim SubMenuItem As ToolStripItem
        Dim MenuItem As ToolStripItem

        Dim Tech As BRIVORIO.KBMDAL.Collections.Constants.espCuttingCycle
        Dim Group As DefaultTechGroup

        'get the group id from the current grid row if we have one
        Group = DefaultGroups_GetCurrent()

        ' With no current group there is nothing to add to, so the submenu is emptied and
        ' disabled.
        If Group Is Nothing Then
            MenuItemStepsNew.DropDownItems.Clear()
            MenuItemStepsNew.Enabled = False
            Return
        End If

        If AllTechnologiesList Is Nothing Then
            AllTechnologiesList = New BRIVORIO.KBMDAL.Collections.Constants.espCuttingCycles
            AllTechnologiesList.Fill()
        End If

        'clear the submenus
        MenuItemStepsNew.DropDownItems.Clear()

        'query the list of available technologies
        For Each category In m_TechCategories

            If category.CategoryID <> 5000 Then

                'first we add a top menu for each category
                MenuItem = MenuItemStepsNew.DropDownItems.Add(category.Category)

                'try to get a populated mnuitem
                MnuItem = Nothing

                For Each Tech In AllTechnologiesList

                    'check if in category
                    If Tech.Category = category.CategoryID Then
                        ' TechExists keeps technologies already in the group out of the menu;
                        ' DefaultSteps_AddTech enforces the same one-per-group rule.
                        If Not m_DefaultTechSteps.TechExists(Tech.Id) Then

                            'need to add
                            MnuItem = DirectCast(MenuItem, ToolStripDropDownItem)
                            SubMenuItem = MnuItem.DropDownItems.Add(Tech.Name & "", Utilities.GetTechnologyImage(Tech.Id), AddressOf TechMenuItemClick)
                            ' The "tech" prefix plus the Id is what TechMenuItemClick parses back.
                            ' Example: Id 42 gives the tag "tech42".
                            SubMenuItem.Tag = "tech" & Tech.Id
                        End If
                    End If

                Next


                'add the category to a collection depending on if we have techs in it?
                If MnuItem Is Nothing Then
                    'nothing filled out for the submenus so we remove it
                    MenuItemStepsNew.DropDownItems.Remove(MenuItem)
                End If

            End If

        Next

        ' When every technology is already present, no categories remain, so New is hidden. Add
        ' All is also disabled here, although SetStepMenu runs next and sets Add All again from
        ' the group alone.
        MenuItemStepsNew.Visible = (MenuItemStepsNew.DropDownItems.Count > 0)

        MenuItemStepsAddAll.Enabled = (MenuItemStepsNew.DropDownItems.Count > 0)

    End Sub

    ''' <summary>
    ''' Reads the technology Id from the tag built in DefaultSteps_PopulateTechMenu and adds it
    ''' non-silently, which opens an editor. Tags without "tech", or that are not strings, leave the
    ''' value at -1, and nothing is added.
    ''' </summary>
    Private Sub TechMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim MenuItem As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        Dim intTechtype As Integer = -1

        'get the technology type from the menuitem tag
        If Not MenuItem.Tag Is Nothing AndAlso MenuItem.Tag.GetType() Is GetType(String) Then
            If InStr(CType(MenuItem.Tag, String), "tech") Then
                ' Mid from position 5 skips the four-letter prefix. Example: "tech42" gives "42",
                ' converted to 42.
                intTechtype = CType(Mid(MenuItem.Tag, 5), Integer)
            End If
        End If

        If intTechtype <> -1 Then
            DefaultSteps_AddTech(intTechtype, False)
        End If

    End Sub

    ''' <summary>
    ''' CurrencyManager.Current throws when the list is empty or has no position. The Catch turns
    ''' that into Nothing, and every caller treats Nothing as "no group selected".
    ''' </summary>
    Private Function DefaultGroups_GetCurrent() As DefaultTechGroup

        Try
            Return m_CMGroups.Current
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Same pattern for steps: Nothing when the steps manager has no current item.
    ''' </summary>
    Private Function GetActiveStep() As DefaultTechStep
        Try
            Return m_CMSteps.Current
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Assumes the current step is a DataRowView with an ESPCuttingCycleId column. Returning
    ''' Nothing from an Integer function yields 0, so failure reads as Id 0.
    ''' </summary>
    Private Function GetActiveStepEspTechnologyTypeId() As Integer
        Try
            Dim defaultstep As DataRowView = CType(m_CMSteps.Current, DataRowView)
            Return CType(defaultstep("ESPCuttingCycleId"), Integer)
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Dialog-based add used for tool technologies. It makes a step for the current group and
    ''' technology type, sets its default unit, and shows the modal editor unless bSilent is True.
    ''' An accepted step is added and named, and SaveChanges runs whether or not anything was added.
    ''' </summary>
    Private Sub DefaultSteps_AddTechOld(ByVal techtype As Integer, ByVal bSilent As Boolean)

        If Not BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.DefaultProcessManager, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBOperation.Insert) Then
            Exit Sub
        End If

        Dim Group As DefaultTechGroup
        Dim [Step] As DefaultTechStep = Nothing
        Dim Technology As ValvaFen.ITechnology
        Dim DefaultTechnologyUI As DefaultTechnologyUI
        Dim Settings As CYBERIOSettings.Settings
        Dim bReturn As Boolean

        Settings = New CYBERIOSettings.Settings

        Group = DefaultGroups_GetCurrent()
        If Group Is Nothing Then
            'exit since we must have a group to add a new step to
            Exit Sub
        End If

        'check if we have a tech of the selected type in the collection, stop if we do
        If m_DefaultTechSteps.TechExists(techtype) Then
            'adding existing not allowed, each tech can be added once only
            Exit Sub
        End If

        'create the default tech for requested type
        [Step] = New DefaultTechStep("", Group.Id, techtype)
        'set default Unit for the new technology:
        [Step].SetNewTechnologyDefaultUnit(Me.GetTechEditUnit())

        Dim util As New ValvaFen.TechnologyUtilityClass
        'edited technology (has id from deftech)
        Technology = DirectCast([Step].GetTechnology(), ValvaFen.ITechnology)

        'edit the normalized parameters to the selected unit
        DefaultTechnologyUI = New DefaultTechnologyUI()

        If bSilent Then
            bReturn = True
        Else
            bReturn = DefaultTechnologyUI.EditTech(Technology, Me.Handle, Me.GetTechEditUnit())
        End If


        If bReturn Then

            'store edited technology to collection
            [Step].SetTechnology(Technology)

            'Add the default tech to db
            m_UserAdd = True
            ' The step is added while m_UserAdd is True, so InitializeRow selects and scrolls to
            ' it. The name is set afterwards inside BeginEdit/EndEdit.
            m_DefaultTechSteps.Add([Step])
            [Step].BeginEdit()
            Try
                ' The name is the technology's Caption. If reading Caption throws, or it comes
                ' back empty, the technology Name is used instead.
                [Step].Name = Technology.Caption
            Catch ex As Exception
                [Step].Name = Technology.Name
            End Try
            If [Step].Name = "" Then
                [Step].Name = Technology.Name
            End If
            [Step].EndEdit()
            m_UserAdd = False

        End If

        SaveChanges()

    End Sub

    ''' <summary>
    ''' Entry point for adding a technology by type. It needs Insert permission and a current group,
    ''' and refuses a type the group already has. Tools go to DefaultSteps_AddTechOld. Other
    ''' technologies are either added at once when bSilent is True, or opened in the embedded tech
    ''' page, whose exit handler adds the step on acceptance.
    ''' </summary>
    Private Sub DefaultSteps_AddTech(ByVal techtype As Integer, ByVal bSilent As Boolean)

        If Not BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.DefaultProcessManager, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBOperation.Insert) Then
            Exit Sub
        End If

        Dim Group As DefaultTechGroup
        Dim Technology As ValvaFen.ITechnology
        Dim Settings As CYBERIOSettings.Settings

        Settings = New CYBERIOSettings.Settings

        ' The wait cursor is reset by EndProcessing or by EditTechInTab on the paths that reach
        ' them.
        Me.Cursor = Cursors.WaitCursor

        Group = DefaultGroups_GetCurrent()
        If Group Is Nothing Then
            'exit since we must have a group to add a new step to
            Exit Sub
        End If

        'check if we have a tech of the selected type in the collection, stop if we do
        If m_DefaultTechSteps.TechExists(techtype) Then
            'adding existing not allowed, each tech can be added once only
            Exit Sub
        End If

        'create the default tech for requested type
        m_CurrentEditDefaultStep = New DefaultTechStep("", Group.Id, techtype)
        'set default Unit for the new technology:
        m_CurrentEditDefaultStep.SetNewTechnologyDefaultUnit(Me.GetTechEditUnit())

        'edited technology (has id from deftech)
        Technology = DirectCast(m_CurrentEditDefaultStep.GetTechnology(), ValvaFen.ITechnology)

        Dim util As New ValvaFen.TechnologyUtilityClass
        If util.IsTool(Technology.TechnologyType) Then
            'tech is a tool, use old dialog to edit the tool
            util = Nothing
            ' DefaultSteps_AddTechOld builds its own step from the technology type, so the step
            ' created above is not used on this path.
            Me.DefaultSteps_AddTechOld(Technology.TechnologyType, bSilent)
            Exit Sub
        Else
            'tech is a mtd, use new tabbed page
            If bSilent Then
                'store edited technology to collection
                m_CurrentEditDefaultStep.SetTechnology(Technology)

                'Add the default tech to db
                m_UserAdd = True
                ' The silent path mirrors the tab exit handler: it adds with m_UserAdd set,
                ' applies the Caption-or-Name rule, and then saves.
                m_DefaultTechSteps.Add(m_CurrentEditDefaultStep)
                m_CurrentEditDefaultStep.BeginEdit()
                Try
                    m_CurrentEditDefaultStep.Name = Technology.Caption
                Catch ex As Exception
                    m_CurrentEditDefaultStep.Name = Technology.Name
                End Try
                If m_CurrentEditDefaultStep.Name = "" Then
                    m_CurrentEditDefaultStep.Name = Technology.Name
                End If
                m_CurrentEditDefaultStep.EndEdit()
                m_UserAdd = False

                SaveChanges()
            Else
                'open for editing in tab
                Me.EditTechInTab(Technology, True)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Modal edit for tool technologies. It finds the step whose Id matches the active grid row and
    ''' edits its technology in the dialog. On OK it stores the result, renames the step and saves.
    ''' EndProcessing at the end restores the cursor that DefaultSteps_EditTech set to waiting.
    ''' </summary>
    Private Sub DefaultSteps_EditTech_Old()

        If Not BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.DefaultProcessManager, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBOperation.Update) Then
            Exit Sub
        End If

        Dim DefaultTechnologyUI As DefaultTechnologyUI
        Dim util As New ValvaFen.TechnologyUtilityClass
        Dim [Step] As DefaultTechStep
        Dim bGetOK As Boolean
        Dim Technology As ValvaFen.ITechnology

        [Step] = Nothing

        Try
            ' Find locates the index of the row Id in the collection. A missing active row or a
            ' failed lookup throws, leaves Step as Nothing, and ends the edit.
            [Step] = m_DefaultTechSteps(m_DefaultTechSteps.Find("Id", m_StepGrid.ActiveRow.Cells("Id").Value))
        Catch ex As Exception
        End Try

        If [Step] Is Nothing Then
            Exit Sub
        End If

        Technology = DirectCast([Step].GetTechnology(), ValvaFen.ITechnology)

        DefaultTechnologyUI = New DefaultTechnologyUI()

        bGetOK = DefaultTechnologyUI.EditTech(Technology, Me.Handle, Me.GetTechEditUnit())

        If bGetOK Then

            'store edited technology 
            [Step].SetTechnology(Technology)

            [Step].BeginEdit()
            Try
                [Step].Name = Technology.Caption
            Catch ex As Exception
                [Step].Name = Technology.Name
            End Try
            If [Step].Name = "" Then
                [Step].Name = Technology.Name
            End If
            [Step].EndEdit()

            Me.SaveChanges()

        End If

        If Not Technology Is Nothing Then
            Technology = Nothing
        End If

        Me.EndProcessing()

    End Sub

    ''' <summary>
    ''' Entry point for editing the active row, used by double-click and the Edit menu. It needs
    ''' Update permission. Tools are edited in the modal dialog; other technologies open in the
    ''' embedded tech page with IsAddNew False.
    ''' </summary>
    Private Sub DefaultSteps_EditTech()

        If Not BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.DefaultProcessManager, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBOperation.Update) Then
            Exit Sub
        End If

        Dim util As ValvaFen.TechnologyUtility
        Dim [Step] As ValvaFen.Technology

        [Step] = Nothing

        Me.Cursor = Cursors.WaitCursor

        Try
            ' The found step is kept in m_CurrentEditDefaultStep because the tab editor's exit
            ' handler writes the result back to it later.
            m_CurrentEditDefaultStep = m_DefaultTechSteps(m_DefaultTechSteps.Find("Id", m_StepGrid.ActiveRow.Cells("Id").Value))
        Catch ex As Exception
        End Try

        If m_CurrentEditDefaultStep Is Nothing Then
            Exit Sub
        End If

        [Step] = DirectCast(m_CurrentEditDefaultStep.GetTechnology(), ValvaFen.Technology)

        util = New ValvaFen.TechnologyUtilityClass
        'check if tech is a tool
        If util.IsTool([Step].TechnologyType) Then
            'tool editing goes via old way unti we have tools available in editor 
            util = Nothing
            DefaultSteps_EditTech_Old()
            Exit Sub
        Else
            'new editing in main form
            EditTechInTab([Step], False)
        End If

    End Sub

#End Region

#Region " Technology editing IntergratedTab "

    ''' <summary>
    ''' Unlocks every parameter so all of them can be edited. It wraps the technology in a
    ''' DefaultTechHandler, gets a TechPage for it, docks the page into the panel, and disables the
    ''' group and step controls. The exit handler for the chosen mode restores the controls and
    ''' disposes the page.
    ''' </summary>
    Private Sub EditTechInTab(ByRef Tech As ValvaFen.Technology, ByVal IsAddNew As Boolean)

        Dim techhandler As DefaultTechHandler
        Dim cmd As BRIVORIO.TechEditor.Commands
        Dim param As ValvaFen.Parameter

        'unlock parameters

        For Each param In DirectCast(Tech, ValvaFen.ITechnology)
            DirectCast(param, ValvaFen.IParameter).Locked = False
        Next

        cmd = New BRIVORIO.TechEditor.Commands

        'create new techhandler
        techhandler = New DefaultTechHandler(Tech, True)
        techhandler.TechEditType = EspritConstants.espTechEditType.espTechEdit

        'get the technolegyeditor view handle
        m_techpage = cmd.GetTechPage(Nothing, techhandler)

        'make sure panel is visible
        Me.PanelTechPage.Visible = True
        Me.PanelTechPage.Controls.Add(m_techpage)
        m_techpage.Dock = DockStyle.Fill
        Me.Splitter2.Visible = True

        'disable the group and step controls
        Me.GroupBoxDefaultTech.Enabled = False
        Me.GroupBoxDefaultGroups.Enabled = False
        Me.StatusStrip1.Enabled = False

        Me.Cursor = Cursors.Default

        ' Exactly one exit handler is attached. Each handler detaches itself, so a page never
        ' keeps a handler after it closes.
        If IsAddNew Then
            AddHandler m_techpage.OnTechPageExit, AddressOf m_techpageAdd_OnTechPageExit
        Else
            AddHandler m_techpage.OnTechPageExit, AddressOf m_techpageEdit_OnTechPageExit
        End If

    End Sub

    ''' <summary>
    ''' Runs when the tech page editing an existing step closes. Only the espNext exit code writes
    ''' the technology back, renames the step and saves; any other code discards the changes. In
    ''' every case the panel is hidden, the controls are re-enabled, and the page is detached,
    ''' removed and disposed.
    ''' </summary>
    Private Sub m_techpageEdit_OnTechPageExit(ByVal Sender As Object, ByVal e As BRIVORIO.TechEditor.TechPageExitEventArgs)

        Dim techPageExitEventArgs As BRIVORIO.TechEditor.TechPageExitEventArgs = e

        If techPageExitEventArgs.ExitCode = BRIVORIO.TechEditor.TechPageExitEventArgs.DlgExitCode.espNext Then

            ' The technology is replaced and the name set between BeginEdit and EndEdit, so both
            ' changes are committed together before SaveChanges.
            Me.m_CurrentEditDefaultStep.BeginEdit()
            m_CurrentEditDefaultStep.SetTechnology(techPageExitEventArgs.Technology)
            Try
                m_CurrentEditDefaultStep.Name = DirectCast(techPageExitEventArgs.Technology, ValvaFen.ITechnology).Caption
            Catch ex As Exception
                m_CurrentEditDefaultStep.Name = DirectCast(techPageExitEventArgs.Technology, ValvaFen.ITechnology).Name
            End Try
            If m_CurrentEditDefaultStep.Name = "" Then
                m_CurrentEditDefaultStep.Name = DirectCast(techPageExitEventArgs.Technology, ValvaFen.ITechnology).Name
            End If
            Me.m_CurrentEditDefaultStep.EndEdit()
            Me.SaveChanges()

        End If
        ' Cancel is set to False so the page is allowed to close.
        techPageExitEventArgs.Cancel = False

        Me.PanelTechPage.Visible = False
        Me.Splitter2.Visible = False

        'enable the group and step controls again
        Me.GroupBoxDefaultTech.Enabled = True
        Me.GroupBoxDefaultGroups.Enabled = True
        Me.StatusStrip1.Enabled = True

        Me.Cursor = Cursors.Default


        'remove the event handler first
        RemoveHandler m_techpage.OnTechPageExit, AddressOf m_techpageEdit_OnTechPageExit
        Me.PanelTechPage.Controls.Remove(m_techpage)
        m_techpage.Dispose()

        Me.m_techpage = Nothing

    End Sub

    ''' <summary>
    ''' Runs when the tech page for a new step closes. On espNext the step is added to the
    ''' collection with m_UserAdd set, so the grid selects it, and it is then named and saved. Any
    ''' other exit code leaves the step out of the collection. Cleanup matches the edit handler, and
    ''' m_UserAdd is cleared again at the end.
    ''' </summary>
    Private Sub m_techpageAdd_OnTechPageExit(ByVal Sender As Object, ByVal e As BRIVORIO.TechEditor.TechPageExitEventArgs)

        Dim techPageExitEventArgs As BRIVORIO.TechEditor.TechPageExitEventArgs = e

        If techPageExitEventArgs.ExitCode = BRIVORIO.TechEditor.TechPageExitEventArgs.DlgExitCode.espNext Then

            'store edited technology to collection
            m_CurrentEditDefaultStep.SetTechnology(techPageExitEventArgs.Technology)

            'Add the default tech to db
            m_UserAdd = True
            m_DefaultTechSteps.Add(m_CurrentEditDefaultStep)
            m_CurrentEditDefaultStep.BeginEdit()
            Try
                m_CurrentEditDefaultStep.Name = DirectCast(techPageExitEventArgs.Technology, ValvaFen.ITechnology).Caption
            Catch ex As Exception
                m_CurrentEditDefaultStep.Name = DirectCast(techPageExitEventArgs.Technology, ValvaFen.ITechnology).Name
            End Try
            If m_CurrentEditDefaultStep.Name = "" Then
                m_CurrentEditDefaultStep.Name = DirectCast(techPageExitEventArgs.Technology, ValvaFen.ITechnology).Name
            End If
            Me.m_CurrentEditDefaultStep.EndEdit()
            m_UserAdd = False

            Me.SaveChanges()

        End If
        techPageExitEventArgs.Cancel = False

        Me.PanelTechPage.Visible = False
        Me.Splitter2.Visible = False

        'enable the group and step controls again
        Me.GroupBoxDefaultTech.Enabled = True
        Me.GroupBoxDefaultGroups.Enabled = True
        Me.StatusStrip1.Enabled = True

        Me.Cursor = Cursors.Default

        'remove the event handler first
        RemoveHandler m_techpage.OnTechPageExit, AddressOf m_techpageAdd_OnTechPageExit
        Me.PanelTechPage.Controls.Remove(m_techpage)
        m_techpage.Dispose()

        Me.m_techpage = Nothing
        Me.m_UserAdd = False

    End Sub

#End Region

#Region " Menu Events - Steps Grid"

    ''' <summary>
    ''' Reads the Unit column of the current group through a DataRowView. An inch or metric value is
    ''' returned as the technology unit; any other value falls back to the user's default
    ''' new-technology unit.
    ''' </summary>
    Private Function GetTechnologyUnit() As EspritConstants.espUnitType

        Dim view As DataRowView = CType(m_CMGroups.Current, DataRowView)
        Dim unit As Integer = CType(view("Unit"), Integer)

        If unit = EspritConstants.espUnitType.espUnitINCH OrElse unit = EspritConstants.espUnitType.espUnitMetric Then
            'get default from group unit
            Return CType(unit, EspritConstants.espUnitType)
        End If

        'get default unit from defaults class
        Dim UserTechnology As New CYBERIOSettings.UserTechnology
        Return UserTechnology.DefaultNewTechnologyUnit

    End Function

    ''' <summary>
    ''' PopulateTechMenu runs first, then SetStepMenu. So the final Enabled state of Add All and New
    ''' comes from SetStepMenu.
    ''' </summary>
    Private Sub ContextMenuSteps_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuSteps.Opening
        Me.DefaultSteps_PopulateTechMenu()
        Me.SetStepMenu()
    End Sub

    Private Sub DefaultSteps_SelectAll()
        Me.CustomUltraGridDefaultSteps.SelectAll()
    End Sub

    Private Sub DefaultSteps_InvertSelection()
        Me.CustomUltraGridDefaultSteps.InvertSelection()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemStepsDelete.Click
        DefaultSteps_Delete()
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemStepsSelectAll.Click
        DefaultSteps_SelectAll()
    End Sub

    Private Sub InvertSelectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemStepsInvertSelection.Click
        DefaultSteps_InvertSelection()
    End Sub

    ''' <summary>
    ''' Shortcuts on the grid: F5 refreshes, Delete deletes the selection, and with Ctrl held A
    ''' selects all, C copies, V pastes, S exports PRC and O imports PRC. Other keys pass through.
    ''' </summary>
    Private Sub m_StepGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles m_StepGrid.KeyDown

        Dim bCtrlPressed As Boolean
        Dim KeyCode As System.Windows.Forms.Keys

        bCtrlPressed = e.Control
        KeyCode = e.KeyCode

        Select Case KeyCode
            Case Keys.F5
                Me.RefreshData()

            Case Keys.Delete
                Me.DefaultSteps_Delete()

            Case Keys.A
                If bCtrlPressed Then
                    Me.DefaultSteps_SelectAll()
                End If

            Case Keys.C
                If bCtrlPressed Then
                    DefaultSteps_CopySelected()
                End If

            Case Keys.V
                If bCtrlPressed Then
                    DefaultSteps_Paste()
                End If

            Case Keys.S
                If bCtrlPressed Then
                    DefaultSteps_ExportPRC()
                End If

            Case Keys.O
                If bCtrlPressed Then
                    DefaultSteps_ImportPRC()
                End If
        End Select

    End Sub

    Private Sub MenuItemStepsRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.RefreshData()
    End Sub

    ''' <summary>
    ''' Saves groups before steps, so a new group exists before steps that refer to its Id are
    ''' written. On an exception the form is unlocked and the message shown. EndProcessing then runs
    ''' again on both paths, so the form is unlocked even if no save-complete event fired.
    ''' </summary>
    Private Sub SaveChanges()

        Try

            m_DefaultTechGroups.SaveChanges()
            m_DefaultTechSteps.SaveChanges()

        Catch ex As Exception

            Me.EndProcessing()

            MessageBox.Show(ex.Message, _
                UIManager.AppName, _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)

        End Try

        Me.EndProcessing()

    End Sub

    Private Sub MenuItemStepsSaveChanges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.SaveChanges()
    End Sub

    Private Sub MenuItemStepsEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemStepsEdit.Click
        DefaultSteps_EditTech()
    End Sub

    ''' <summary>
    ''' Needs Insert permission. An empty file name opens a picker; if it is cancelled, the name
    ''' stays empty, File.Exists is False and nothing happens. The import targets the current group.
    ''' BeforeImportPRC and AfterImportPRC lock the form and then save once the import ends.
    ''' </summary>
    Private Sub DefaultSteps_ImportPRC(ByVal Filename As String)

        'check permissions
        If Not BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.DefaultProcessManager, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBOperation.Insert) Then
            Exit Sub
        End If


        ' Both comparisons test the same empty-string condition.
        If Filename = "" OrElse Filename = String.Empty Then
            Dim OpenFileDialog As OpenFileDialog
            'create instance of openfiledialog to pick the prc file
            OpenFileDialog = New OpenFileDialog()

            With OpenFileDialog
                .Filter = My.Resources.String85 & " (*.prc)|*.prc"
                .RestoreDirectory = True
                .Title = My.Resources.String84
                .CheckFileExists = True
                .CheckPathExists = True
                .Multiselect = False
            End With

            If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                Filename = OpenFileDialog.FileName
            End If

            OpenFileDialog.Dispose()
        End If

        If System.IO.File.Exists(Filename) Then

            Try

                Application.DoEvents()
                m_ImportFilename = Filename

                Dim DefaultGroup As DefaultTechGroup

                DefaultGroup = DefaultGroups_GetCurrent()

                ' Exit Sub inside Try leaves without an error message when no group is current.
                If DefaultGroup Is Nothing Then
                    Exit Sub
                End If

                m_DefaultTechSteps.ImportPrc(m_ImportFilename, DefaultGroup.Id)

            Catch ex As Exception

                MessageBox.Show(ex.Message, _
                    UIManager.AppName, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)


            End Try

        End If

    End Sub

    Private Sub DefaultSteps_ImportPRC()
        Me.DefaultSteps_ImportPRC("")
    End Sub

    Private Sub MenuItemStepsOpenPRC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemStepsOpenPRC.Click
        DefaultSteps_ImportPRC()
    End Sub

    Private Sub DefaultSteps_ExportPRC()
        Me.DefaultSteps_ExportPRC("")
    End Sub

    ''' <summary>
    ''' Exports the steps returned by GetSelectedStepIds to the given file, or to one chosen in a
    ''' save dialog when FileName is empty. A cancelled dialog leaves FileName empty and nothing is
    ''' exported. With no active row an empty Id list is passed. There is no permission check here.
    ''' </summary>
    Private Sub DefaultSteps_ExportPRC(ByVal FileName As String)

        If FileName = "" OrElse FileName = String.Empty Then
            Dim SaveFileDialog As SaveFileDialog
            'create instance of savefiledialog to pick the prc file
            SaveFileDialog = New SaveFileDialog()

            With SaveFileDialog
                .Filter = My.Resources.String85 & " (*.prc)|*.prc"
                .RestoreDirectory = True
                .Title = My.Resources.String86
                .AddExtension = True
            End With

            If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                FileName = SaveFileDialog.FileName
            End If
            SaveFileDialog.Dispose()
        End If

        If FileName <> "" Then

            Try

                Application.DoEvents()
                m_DefaultTechSteps.ExportPrc(GetSelectedStepIds(), FileName)

            Catch ex As Exception

                ' Unlocks the form if ExportPrc throws before its AfterExportPRC event can do so.
                Me.EndProcessing()
                MessageBox.Show(ex.Message, _
                    UIManager.AppName, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)

            End Try

        End If

    End Sub

    Private Sub MenuItemStepsSavePRC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemStepsSavePRC.Click
        DefaultSteps_ExportPRC()
    End Sub

    ''' <summary>
    ''' Needs Delete permission. The prompt shows the number of selected rows.
    ''' DeleteSelectedRows(False) suppresses the grid's own confirmation because the user has
    ''' already answered. Grid painting is suspended around the delete and the save.
    ''' </summary>
    Private Sub DefaultSteps_Delete()

        If Not BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.DefaultProcessManager, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBOperation.Delete) Then
            Exit Sub
        End If

        Dim Result As DialogResult

        Result = MessageBox.Show(My.Resources.String67 & " " & m_StepGrid.Selected.Rows.Count & " " & My.Resources.String87 & vbNewLine & vbNewLine & My.Resources.String5, _
            UIManager.AppName, _
            MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question)

        If Result = Windows.Forms.DialogResult.Yes Then
            Application.DoEvents()
            Me.m_StepGrid.BeginUpdate()
            m_StepGrid.DeleteSelectedRows(False)
            SaveChanges()
            Me.m_StepGrid.EndUpdate()
        End If

    End Sub

#End Region

#Region " Groups Fill "

    ''' <summary>
    ''' Clears the steps first so no rows from the old group remain, then reloads groups with the
    ''' m_GroupUnit filter. The steps of the new current group come later, from PositionChanged or,
    ''' during initialization, from SetSavedPosition.
    ''' </summary>
    Private Sub DefaultGroups_Fill()

        m_DefaultTechSteps.Clear()

        m_DefaultTechGroups.Fill(m_GroupUnit)

        Me.m_StepGrid.DisplayLayout.Bands(0).SortedColumns.RefreshSort(False)

    End Sub

#End Region

#Region " Default GroupTechSteps - Group Techs Popups "

    ''' <summary>
    ''' Needs Insert permission and a current group. AddAll adds steps for the group using the unit
    ''' from GetTechEditUnit. BeforeAddAll locks the form, and AfterAddAll unlocks it and saves.
    ''' </summary>
    Private Sub DefaultSteps_AddAll()

        'chek permissions
        If Not BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.DefaultProcessManager, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBOperation.Insert) Then
            Exit Sub
        End If

        Dim Group As DefaultTechGroup
        Dim Settings As CYBERIOSettings.CYBERIODefaultsManager

        Group = DefaultGroups_GetCurrent()

        If Group Is Nothing Then
            Exit Sub
        End If

        Settings = New CYBERIOSettings.CYBERIODefaultsManager()

        m_DefaultTechSteps.AddAll(Group.Id, Me.GetTechEditUnit())

    End Sub

    ''' <summary>
    ''' Loads the current group's steps and reapplies the grid sort, or clears the list when no
    ''' group is current.
    ''' </summary>
    Private Sub DefaultSteps_Fill()

        'get the group id from the current grid row if we have one
        Dim Group As DefaultTechGroup

        Group = DefaultGroups_GetCurrent()

        If Not Group Is Nothing Then
            m_DefaultTechSteps.FillByGroupId(Group.Id)
            Me.m_StepGrid.DisplayLayout.Bands(0).SortedColumns.RefreshSort(False)
        Else
            m_DefaultTechSteps.Clear()
        End If

    End Sub

#End Region

    Private Sub MenuItemStepsAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemStepsAddAll.Click
        Application.DoEvents()
        Me.DefaultSteps_AddAll()
    End Sub

    ''' <summary>
    ''' Exports the selected steps to a fresh temporary .prc file and starts a copy drag with it as
    ''' a file drop. The text "fromstepgrid" marks the drag as coming from this grid, so DragOver
    ''' refuses a drop back onto it. DoDragDrop blocks until the drag ends, and the temporary file
    ''' is deleted afterwards.
    ''' </summary>
    Private Sub m_StepGrid_SelectionDrag(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles m_StepGrid.SelectionDrag
        'this event is invoked when
        ' - user moves a row on a grid handle
        ' - user wants to select multiple rows and drag-n-drop a range

        If Me.m_StepGrid.ActiveRow Is Nothing Then
            Exit Sub
        End If

        If Not Me.m_StepGrid.ActiveRow.HasCell("Image") Then
            Exit Sub
        End If

        'create the prc file
        Dim filename As String
        filename = Me.GetDragDropPRCFileName()
        ' Deleting any old file first means the Exists check after ExportPrc shows whether this
        ' export produced a file.
        If System.IO.File.Exists(filename) Then
            System.IO.File.Delete(filename)
        End If

        Me.m_DefaultTechSteps.ExportPrc(Me.GetSelectedStepIds(), filename)

        'if file is created, initialize a drag drop of the file
        If Not System.IO.File.Exists(filename) Then
            Exit Sub
        End If

        'create the collection to hold the files we will drag and drop
        Dim files As New System.Collections.Specialized.StringCollection
        files.Add(filename)

        Dim dObj As System.Windows.Forms.DataObject
        dObj = New System.Windows.Forms.DataObject
        dObj.SetFileDropList(files) 'file name is retrieved in filedrop event
        dObj.SetText("fromstepgrid")
        'begin the drag drop operation
        m_StepGrid.DoDragDrop(dObj, Windows.Forms.DragDropEffects.Copy)
        Try
            System.IO.File.Delete(filename)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A drag that carries the "fromstepgrid" marker is refused. Otherwise Copy is allowed only
    ''' when the drop holds at least one .prc or .etl file. If the data is not a DataObject, the
    ''' GetText call fails and data stays empty, so only the file check decides.
    ''' </summary>
    Private Sub m_StepGrid_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles m_StepGrid.DragOver
        Dim DataObject As DataObject = Nothing
        Dim data As String
        Try
            DataObject = DirectCast(e.Data, DataObject)
        Catch ex As Exception
            e.Effect = DragDropEffects.None
        End Try

        data = ""

        Try
            data = DataObject.GetText
        Catch ex As Exception

        End Try

        If LCase(data) = "fromstepgrid" Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If

        ' The file count is used as a condition: any nonzero count allows Copy.
        If GetprcFilesfromDataObject(e.Data).Count Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Returns the dropped paths whose extension is .prc or .etl, compared in lower case. Example:
    ''' "a.PRC", "b.txt" and "c.etl" give "a.PRC" and "c.etl". With no FileDrop data, or when
    ''' reading it fails, the returned collection is empty or partly filled.
    ''' </summary>
    Private Function GetprcFilesfromDataObject(ByRef data As IDataObject) As Specialized.StringCollection

        Dim FilesArray() As String

        Dim Files As Specialized.StringCollection = New Specialized.StringCollection
        If data.GetDataPresent("FileDrop") Then
            Try
                FilesArray = CType(data.GetData("FileDrop"), String())
                Dim FileName As String
                For Each FileName In FilesArray
                    If LCase(Path.GetExtension(FileName)) = ".prc" OrElse LCase(Path.GetExtension(FileName)) = ".etl" Then
                        Files.Add(FileName)
                    End If
                Next
            Catch ex As Exception
            End Try
        Else
            Return Files
        End If
        Return Files
    End Function

    ''' <summary>
    ''' Needs Insert permission and a current group. Each dropped .prc or .etl file is imported into
    ''' that group; an error in one file is shown and the loop goes on to the next. SaveChanges runs
    ''' once after all the files.
    ''' </summary>
    Private Sub m_StepGrid_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles m_StepGrid.DragDrop

        If Not BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.DefaultProcessManager, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBOperation.Insert) Then
            Exit Sub
        End If

        Dim Group As DefaultTechGroup

        Group = DefaultGroups_GetCurrent()

        If Group Is Nothing Then
            Exit Sub
        End If

        Dim files As Specialized.StringCollection = New Specialized.StringCollection

        files = GetprcFilesfromDataObject(e.Data)

        Dim ExportFileName As String
        For Each ExportFileName In files
            Try
                m_DefaultTechSteps.ImportPrc(ExportFileName, Group.Id)
            Catch ex As Exception
                MessageBox.Show(ex.Message, _
                    UIManager.AppName, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
            End Try
        Next

        SaveChanges()

    End Sub

    Private Sub m_StepGrid_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles m_StepGrid.DragEnter
        ' Copy is offered on entry; DragOver then refines the effect for each position and data
        ' type.
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' A temporary path ending in .prc, used for the drag export file.
    ''' </summary>
    Private Function GetDragDropPRCFileName() As String
        Return IxriRia.FileIO.GetTempFileName(".prc", False)
    End Function

    ''' <summary>
    ''' Pressing Escape during a drag cancels it; any other state is left to the default handling.
    ''' </summary>
    Private Sub m_StepGrid_QueryContinueDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.QueryContinueDragEventArgs) Handles m_StepGrid.QueryContinueDrag
        'this event is fired when the drag operation is about to be canceled
        'we use this chance to cancel the drag drop operation
        'e represents the current state
        If e.EscapePressed Then
            e.Action = DragAction.Cancel
        End If
    End Sub


    ''' <summary>
    ''' Copies only the selected rows. Unlike GetSelectedStepIds, the active row is not added. With
    ''' no selection, nothing is copied and earlier copied data is left in place.
    ''' </summary>
    Friend Sub DefaultSteps_CopySelected()

        Dim IDs As List(Of Guid) = New List(Of Guid)
        Dim Row As Infragistics.Win.UltraWinGrid.UltraGridRow

        For Each Row In Me.m_StepGrid.Selected.Rows
            IDs.Add(CType(Row.Cells("Id").Value, Guid))
        Next

        If IDs.Count > 0 Then
            Me.m_DefaultTechSteps.Copy(IDs)
        End If

    End Sub

    Friend Function DefaultSteps_CanPaste() As Boolean
        Return Me.m_DefaultTechSteps.CanPaste
    End Function

    ''' <summary>
    ''' Needs Insert permission. Paste raises OnBeginPaste/OnEndPaste on the steps collection, which
    ''' lock and unlock the form.
    ''' </summary>
    Friend Sub DefaultSteps_Paste()

        If Not BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.DefaultProcessManager, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBOperation.Insert) Then
            Exit Sub
        End If

        Me.m_DefaultTechSteps.Paste()

    End Sub

    Private Sub MenuItemStepsCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemStepsCopy.Click
        Me.DefaultSteps_CopySelected()
    End Sub

    Private Sub MenuItemStepsPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemStepsPaste.Click
        Me.DefaultSteps_Paste()
    End Sub

    Private Sub MenuItemGroupsPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DefaultSteps_Paste()
    End Sub

    Private Sub ContextMenuGroups_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuGroups.Opening
        SetGroupMenu()
    End Sub

#Region " UI events "

    Private Sub CustomUltraGridSteps_ResetColumns(ByVal Sender As System.Object, ByVal e As System.EventArgs)
        Me.ResetStepGridColumns()
    End Sub

#End Region

#Region " Menu Events - Help "

    ''' <summary>
    ''' The same topic opens from the F1 key and from the help menu handlers.
    ''' </summary>
    Private Sub ShowHelp()
        UIManager.HTMLHelp.OpenHelpTopic(Me, "10528")
    End Sub

    Private Sub MenuItemStepsHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.ShowHelp()
    End Sub

    Private Sub MenuItemGroupsHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.ShowHelp()
    End Sub

#End Region

#Region " Toolstrip Events "

    Private Sub ToolStripButtonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.RefreshData()
    End Sub

#End Region

#Region " DefaultTechGroup Events "

    ''' <summary>
    ''' Ignored during initialization. Otherwise a group change reloads that group's steps, or
    ''' clears them when no group is current, and returns focus to the combo box. Other code calls
    ''' it directly with Nothing arguments to force a reload when Position does not change.
    ''' </summary>
    Private Sub m_CMGroups_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_CMGroups.PositionChanged

        If m_Initializing Then Exit Sub

        Dim defaultgroup As DefaultTechGroup

        defaultgroup = DefaultGroups_GetCurrent()

        If defaultgroup Is Nothing Then

            'clear the steps list if we don't have a selected defaults value
            m_DefaultTechSteps.Clear()

        Else
            'fill with steps for selected group id if we have a valid defaults value
            Me.DefaultSteps_Fill()
            Me.ComboBoxDefaultGroups.Focus()
        End If

    End Sub

#End Region

#Region " Toolbars "

    Private Sub ButtonAddDefaultGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddDefaultGroup.Click
        DefaultGroups_Add()
    End Sub

    Private Sub ButtonEditDefaultGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditDefaultGroup.Click
        DefaultGroups_Edit()
    End Sub

    Private Sub ButtonDeleteDefaultGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteDefaultGroup.Click
        DefaultGroups_Delete_Thread()
    End Sub

#End Region


    Private Sub ToolStripMenuItemGroupFilterNeutral_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemGroupFilterNeutral.Click
        SetGroupUnitFilter(DataBaseConstants.SysUnit.Neutral)
    End Sub

    Private Sub ToolStripMenuItemGroupFilterMetric_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemGroupFilterMetric.Click
        SetGroupUnitFilter(DataBaseConstants.SysUnit.Metric)
    End Sub

    Private Sub ToolStripMenuItemGroupFilterInch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemGroupFilterInch.Click
        SetGroupUnitFilter(DataBaseConstants.SysUnit.Inch)
    End Sub

    ''' <summary>
    ''' Stores the filter, persists it in settings (written to disk when the form closes), and shows
    ''' the chosen item's text on the filter button. Neutral and any value other than Inch or Metric
    ''' show the Neutral text. It then reloads the group list.
    ''' </summary>
    Private Sub SetGroupUnitFilter(ByVal Unit As DataBaseConstants.SysUnit)

        m_GroupUnit = Unit

        m_CYBERIOSettings.GroupFilterUnit = Unit

        Dim strText As String

        'set filter on presentation
        Select Case Unit
            Case DataBaseConstants.SysUnit.Inch
                strText = ToolStripMenuItemGroupFilterInch.Text

            Case DataBaseConstants.SysUnit.Metric
                strText = ToolStripMenuItemGroupFilterMetric.Text

            Case Else  'espNeutral, espDefault
                strText = ToolStripMenuItemGroupFilterNeutral.Text

        End Select
        ToolStripDropDownButtonGroupFilter.Text = strText

        Me.DefaultGroups_Fill()

    End Sub

    ''' <summary>
    ''' Maps the group filter to an editing unit: Inch gives espInch and Metric gives espMetric. Any
    ''' other filter falls back to the user's default new-technology unit. Used for a new step's
    ''' default unit and for the modal editor.
    ''' </summary>
    Private Function GetTechEditUnit() As DataBaseConstants.espUnit

        Select Case Me.m_GroupUnit

            Case DataBaseConstants.SysUnit.Inch
                Return DataBaseConstants.espUnit.espInch

            Case DataBaseConstants.SysUnit.Metric
                Return DataBaseConstants.espUnit.espMetric

            Case Else
                Dim defaults As New CYBERIOSettings.UserTechnology
                Return defaults.DefaultNewTechnologyUnit

        End Select

    End Function

    ''' <summary>
    ''' The tooltip shows the group name, with the description after a blank line when the
    ''' description is not empty.
    ''' </summary>
    Private Sub ComboBoxDefaultGroups_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxDefaultGroups.MouseHover
        Dim defaultgroup As DefaultTechGroup

        defaultgroup = DefaultGroups_GetCurrent()

        If defaultgroup Is Nothing Then
            Exit Sub
        End If

        Me.m_ToolTip.SetToolTip(Me.ComboBoxDefaultGroups, defaultgroup.Name & IIf(defaultgroup.Description <> "", vbNewLine & vbNewLine & defaultgroup.Description, ""))

    End Sub

    ''' <summary>
    ''' SaveChanges runs after the unlock, and it raises its own begin and complete events, so the
    ''' form is locked again during the save.
    ''' </summary>
    Private Sub m_DefaultTechSteps_AfterAddAll(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechSteps.AfterAddAll
        Me.EndProcessing()
        Me.SaveChanges()
    End Sub

    ''' <summary>
    ''' The handlers from here on pair each collection's begin or before event with BeginProcessing,
    ''' and each complete, end or after event with EndProcessing.
    ''' </summary>
    Private Sub m_DefaultTechSteps_AfterExportPRC(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechSteps.AfterExportPRC
        Me.EndProcessing()
    End Sub

    Private Sub m_DefaultTechSteps_AfterImportPRC(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechSteps.AfterImportPRC
        Me.EndProcessing()
        Me.SaveChanges()
    End Sub

    Private Sub m_DefaultTechSteps_BeforeAddAll(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechSteps.BeforeAddAll
        Me.BeginProcessing()
    End Sub

    Private Sub m_DefaultTechSteps_BeforeExportPRC(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechSteps.BeforeExportPRC
        Me.BeginProcessing()
    End Sub

    Private Sub m_DefaultTechSteps_OnFillComplete(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechSteps.OnFillComplete
        Me.EndProcessing()
    End Sub

    Private Sub m_DefaultTechSteps_OnSaveChangesComplete(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechSteps.OnSaveChangesComplete
        Me.EndProcessing()
    End Sub

    Private Sub m_DefaultTechGroups_OnBeginFill(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechGroups.OnBeginFill
        Me.BeginProcessing()
    End Sub

    Private Sub m_DefaultTechGroups_OnBeginPaste(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechGroups.OnBeginPaste
        Me.BeginProcessing()
    End Sub

    Private Sub m_DefaultTechGroups_OnBeginSaveChanges(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechGroups.OnBeginSaveChanges
        Me.BeginProcessing()
    End Sub

    Private Sub m_DefaultTechSteps_BeforeImportPRC(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechSteps.BeforeImportPRC
        Me.BeginProcessing()
    End Sub

    Private Sub m_DefaultTechSteps_OnBeginFill(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechSteps.OnBeginFill
        Me.BeginProcessing()
    End Sub

    Private Sub m_DefaultTechSteps_OnBeginSaveChanges(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechSteps.OnBeginSaveChanges
        Me.BeginProcessing()
    End Sub


    Private Sub m_DefaultTechGroups_OnEndPaste(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechGroups.OnEndPaste
        Me.EndProcessing()
    End Sub

    ''' <summary>
    ''' Only the first completed group fill ends initialization. The flag is cleared before
    ''' SetSavedPosition, so selecting the saved group goes through PositionChanged and loads its
    ''' steps.
    ''' </summary>
    Private Sub m_DefaultTechGroups_OnFillComplete(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechGroups.OnFillComplete
        If m_Initializing Then
            Me.m_Initializing = False
            Me.SetSavedPosition()
        End If
        Me.EndProcessing()

    End Sub

    ''' <summary>
    ''' Reloads the steps for whichever group became current after a removal.
    ''' </summary>
    Private Sub m_DefaultTechGroups_OnRemoveItemComplete(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechGroups.OnRemoveItemComplete
        Me.m_CMGroups_PositionChanged(Nothing, Nothing)
        Me.EndProcessing()
    End Sub

    Private Sub m_DefaultTechGroups_OnSaveChangesComplete(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechGroups.OnSaveChangesComplete
        Me.EndProcessing()
    End Sub

    Private Sub m_DefaultTechUtilities_AfterExportXML(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechImportExport.AfterExportXML
        Me.EndProcessing()
    End Sub

    ''' <summary>
    ''' The import may have changed any group, so the whole group list is reloaded after unlocking.
    ''' </summary>
    Private Sub m_DefaultTechImportExport_AfterImportXML(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechImportExport.AfterImportXML
        Me.EndProcessing()
        Me.DefaultGroups_Fill()
    End Sub

    Private Sub m_DefaultTechImportExport_BeforeImportXML(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechImportExport.BeforeImportXML
        Me.BeginProcessing()
    End Sub

    Private Sub m_DefaultTechUtilities_BeforeExportXML(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechImportExport.BeforeExportXML
        Me.BeginProcessing()
    End Sub

    ''' <summary>
    ''' F1 opens help. SuppressKeyPress stops the key from reaching the focused control. This works
    ''' from any child control because KeyPreview is set in Initialize.
    ''' </summary>
    Private Sub frmDefaultTechnology_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                Me.ShowHelp()
                e.SuppressKeyPress = True
        End Select
    End Sub

    Private Sub frmDefaultTechnology_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub MenuItemExportAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemExportAll.Click
        DefaultGroups_ExportAllToXML()
    End Sub

    Private Sub m_DefaultTechSteps_OnBeginPaste(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechSteps.OnBeginPaste
        Me.BeginProcessing()
    End Sub

    Private Sub m_DefaultTechSteps_OnEndPaste(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_DefaultTechSteps.OnEndPaste
        Me.EndProcessing()
    End Sub

    Private Sub m_StepGrid_InitializePrintPreview(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelablePrintPreviewEventArgs) Handles m_StepGrid.InitializePrintPreview

    End Sub

    ''' <summary>
    ''' Asks for a folder and passes it to SaveTechToFolder. The call is made even when the dialog
    ''' is cancelled; in that case path is still the empty string it was initialized with.
    ''' </summary>
    Private Sub SaveAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAllToolStripMenuItem.Click

        Dim path As String = ""

        Dim Dialog As New FolderBrowserDialog
        Dialog.ShowNewFolderButton = True
        Dim ret As DialogResult = DialogResult.Cancel

        ret = Dialog.ShowDialog(Me)

        If ret = DialogResult.OK Then
            path = Dialog.SelectedPath
        End If

        Dialog.Dispose()

        m_DefaultTechSteps.SaveTechToFolder(path)

    End Sub

End Class
