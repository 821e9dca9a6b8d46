' Sets up and tears down the speeds-and-feeds form. Initialize builds the calculation-style menu,
' tooltips, list bindings and grid layout, applies edit rights, fills the standards list and
' restores the saved selections. The five selection lists (standard, material class, material
' condition, operation, cutter material) are each bound to a combo box through the form's
' BindingContext. The CurrencyManager kept for each list is what SetFavorite moves to pick an
' item. m_CYBERIOSettings is shared state: it supplies the unit, calculation style, inline-editing
' flag, materials visibility and last selections on start, and receives the current selections
' when the form closes. SetUnit_CalcStyle must run after the grid is assigned and
' m_CurrentCalcStyle is set, since it reads both.
Imports BRIVORIO.KBMDAL.Collections.SpeedsFeeds
Imports BRIVORIO.KBMDAL.Database.SecurityUtilities

Partial Friend Class frmSpeedsFeeds

#Region "Helper Properties"

    ''' <summary>
    ''' Backed by m_unit; SetUnit_CalcStyle reloads it from the settings object on each call, so a
    ''' value set elsewhere lasts only until the next layout pass.
    ''' </summary>
    Private Property Unit() As UIManager.InputUnit
        Get
            Return m_unit
        End Get
        Set(ByVal value As UIManager.InputUnit)
            m_unit = value
        End Set
    End Property

    ''' <summary>
    ''' Creates the favorites table on first use and calls OpenUserFile on every access, not only
    ''' the first, so each read such as the two in FormClosing goes through that call.
    ''' </summary>
    Private ReadOnly Property Favorites() As tblFavorites
        Get
            If m_Favorites Is Nothing Then
                m_Favorites = New tblFavorites
            End If
            m_Favorites.OpenUserFile()
            Return m_Favorites
        End Get

    End Property

#End Region

#Region "Initialization"

    ''' <summary>
    ''' Must run before the form is used: it creates the settings object that
    ''' SetMaterialsVisibility, SetUserOptions, SetUnit_CalcStyle, ResetLastUserSettings and
    ''' FormClosing all read. InitializeComplete is raised only after the saved selections have been
    ''' restored.
    ''' </summary>
    Friend Sub Initialize()

        m_CYBERIOSettings = New BRIVORIO.KBMDAL.CYBERIOSettings.CYBERIOSpeedFeedManager

        'allow changes from multiple threads
        Control.CheckForIllegalCrossThreadCalls = False

        m_CalculationItems = New CalculationStyleItems
        ' One menu entry per calculation style; the Tag carries the item itself so
        ' OpViewStyle_Click can recover it. The style whose Id equals the saved CalculationStyle
        ' becomes current and names the button; if several match, the last one wins.
        For Each styleItem As CalculationStyleItem In m_CalculationItems
            Dim currentTSI As ToolStripItem = ToolStripDropDownButtonOpStyle.DropDownItems.Add(styleItem.Name, Nothing, AddressOf OpViewStyle_Click)
            currentTSI.Tag = styleItem
            If m_CYBERIOSettings.CalculationStyle = styleItem.Id Then
                ToolStripDropDownButtonOpStyle.Text = styleItem.Name
                m_CurrentCalcStyle = styleItem
            End If
        Next

        ' Tooltip texts come from resources, one per add, edit, delete, remove or filter button.
        m_ToolTip = New ToolTip()
        m_ToolTip.SetToolTip(ButtonAddMaterial, My.Resources.String423)
        m_ToolTip.SetToolTip(ButtonAddMaterialClass, My.Resources.String424)
        m_ToolTip.SetToolTip(ButtonAddMaterialCondition, My.Resources.String425)
        m_ToolTip.SetToolTip(ButtonAddOperation, My.Resources.String426)
        m_ToolTip.SetToolTip(ButtonAddStandard, My.Resources.String427)
        m_ToolTip.SetToolTip(ButtonAddToolMaterial, My.Resources.String428)
        m_ToolTip.SetToolTip(ButtonDeleteMaterial, My.Resources.String429)
        m_ToolTip.SetToolTip(ButtonDeleteMaterialClass, My.Resources.String430)
        m_ToolTip.SetToolTip(ButtonDeleteMaterialCondition, My.Resources.String431)
        m_ToolTip.SetToolTip(ButtonDeleteOperation, My.Resources.String432)
        m_ToolTip.SetToolTip(ButtonDeleteStandard, My.Resources.String433)
        m_ToolTip.SetToolTip(ButtonDeleteToolMaterial, My.Resources.String434)
        m_ToolTip.SetToolTip(ButtonEditMaterial, My.Resources.String435)
        m_ToolTip.SetToolTip(ButtonEditMaterialClass, My.Resources.String436)
        m_ToolTip.SetToolTip(ButtonEditMaterialCondition, My.Resources.String437)
        m_ToolTip.SetToolTip(ButtonEditOperation, My.Resources.String438)
        m_ToolTip.SetToolTip(ButtonEditStandard, My.Resources.String439)
        m_ToolTip.SetToolTip(ButtonEditToolMaterial, My.Resources.String440)
        m_ToolTip.SetToolTip(ButtonRemoveFromMaterialClass, My.Resources.String441)
        m_ToolTip.SetToolTip(ButtonDeletematerialRelationship, My.Resources.String442)
        m_ToolTip.SetToolTip(ButtonMaterialFilter, My.Resources.String443)

        ' Falls back to the first style when no item matched the saved id, so SetUnit_CalcStyle
        ' can read m_CurrentCalcStyle.Id; in that case the button text is not set by this code.
        If IsNothing(m_CurrentCalcStyle) Then
            m_CurrentCalcStyle = m_CalculationItems(0)
        End If

        LabelClassFilter.Text = ""
        SetMaterialsVisibility()

        ' The grid must be assigned and bound before SetUnit_CalcStyle, which returns early while
        ' m_SpeedFeedGrid is Nothing and names band columns that come from this data source.
        m_SpeedFeedGrid = CustomUltraGrid1.UltraGrid1
        m_SpeedFeedDatas = New BRIVORIO.KBMDAL.Collections.SpeedsFeeds.SpeedFeedDatas

        m_SpeedFeedGrid.DataSource = m_SpeedFeedDatas

        'Materials
        m_Materials = New Materials
        ' Each list takes its CurrencyManager from the form's BindingContext; a control bound to
        ' the same list in this context shares it, so setting Position in SetFavorite moves that
        ' control's selection.
        m_CMMaterials = DirectCast(Me.BindingContext(m_Materials), CurrencyManager)
        ListBoxMaterials.DataSource = m_Materials
        ListBoxMaterials.DisplayMember = "Name"

        'Standards
        m_Standards = New Standards
        m_CMStandards = DirectCast(Me.BindingContext(m_Standards), CurrencyManager)

        'MaterialClasses
        m_MaterialClasses = New MaterialClasses
        m_CMMaterialClasses = DirectCast(Me.BindingContext(m_MaterialClasses), CurrencyManager)

        'MaterialConditions
        m_MaterialConditions = New MaterialConditions
        m_CMMaterialConditions = DirectCast(Me.BindingContext(m_MaterialConditions), CurrencyManager)

        'Operations
        m_Operations = New Operations
        m_CMOperations = DirectCast(Me.BindingContext(m_Operations), CurrencyManager)

        'CutterMaterials

        m_CutterMaterials = New CutterMaterials
        m_CMCutterMaterials = DirectCast(Me.BindingContext(m_CutterMaterials), CurrencyManager)

        'Grid
        m_CMSpeedFeedDatas = DirectCast(Me.BindingContext(m_SpeedFeedDatas), CurrencyManager)

        ' DisplayMember is set before DataSource, so each combo box shows the Name of its items
        ' from the moment it is bound.
        ComboBoxStandards.DisplayMember = "Name"
        ComboBoxStandards.DataSource = m_Standards

        ComboBoxPartMaterialClass.DisplayMember = "Name"
        ComboBoxPartMaterialClass.DataSource = m_MaterialClasses

        ComboBoxPartMaterialCondition.DisplayMember = "Name"
        ComboBoxPartMaterialCondition.DataSource = m_MaterialConditions

        ComboBoxOperationStyle.DisplayMember = "Name"
        ComboBoxOperationStyle.DataSource = m_Operations

        ComboBoxToolMaterial.DisplayMember = "Name"
        ComboBoxToolMaterial.DataSource = m_CutterMaterials

        ' Grouping is off but the column chooser is on; which columns appear in the chooser is
        ' decided per column in SetUnit_CalcStyle.
        CustomUltraGrid1.AllowGroupBy = False
        CustomUltraGrid1.AllowColumnChooser = True

        SetUnit_CalcStyle()

        CustomUltraGrid1.LoadSettings()

        'startup timer
        m_GUITimer = New Timer

        With m_GUITimer
            .Interval = 500
            .Enabled = True
            .Start()
        End With

        Dim username As String = BRIVORIO.KBMDAL.Database.SecurityUtilities.GetUsername()
        Dim userPermission As BRIVORIO.KBMDAL.Database.SecurityUtilities.UserPermission = BRIVORIO.KBMDAL.Database.SecurityUtilities.GetUserPermission(username, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager)

        ' Lets pending window messages run before edit rights and visibility are applied.
        Application.DoEvents()

        SetUserOptions()

        SetMaterialsVisibility()
        SetFiltersVisibility()

        'filling standard will start the cascade of all other filling, unless selected, call after all other fillings
        m_Standards.Fill()

        ' Runs after the standards fill so the saved ids are searched in filled lists.
        ResetLastUserSettings()

        RaiseEvent InitializeComplete(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Three outcomes: without update permission the grid is read-only with whole-row selection;
    ''' with permission, AllowInlineEditing chooses between editable single-cell clicks and that
    ''' same read-only row mode.
    ''' </summary>
    Private Sub SetUserOptions()
        If Not CheckPermission(GetUsername(), DBApplication.SpeedFeedsKBManager, DBOperation.Update, False) Then
            m_SpeedFeedGrid.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            m_SpeedFeedGrid.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Else
            If m_CYBERIOSettings.AllowInlineEditing Then
                m_SpeedFeedGrid.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
                m_SpeedFeedGrid.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.CellSelect
            Else
                m_SpeedFeedGrid.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
                m_SpeedFeedGrid.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
            End If
        End If
    End Sub

    ''' <summary>
    ''' Can be called again after the unit or style changes: every setting below is absolute, apart
    ''' from the captions that the None style leaves alone, so repeated calls give the same layout
    ''' for the same unit and style.
    ''' </summary>
    Private Sub SetUnit_CalcStyle()
        If m_SpeedFeedGrid Is Nothing Then
            Exit Sub
        End If

        Dim format As String = ""

        With m_SpeedFeedGrid.DisplayLayout.Bands(0).Columns
            Unit = m_CYBERIOSettings.Unit

            'set the toolstrip to the current selection
            Select Case Unit
                ' A Unit value other than these three leaves the button text unchanged.
                Case UIManager.InputUnit.Inch
                    ToolStripDropDownButtonDefaultUnit.Text = My.Resources.Inch

                Case UIManager.InputUnit.Metric
                    ToolStripDropDownButtonDefaultUnit.Text = My.Resources.Metric

                Case UIManager.InputUnit.Neutral
                    ToolStripDropDownButtonDefaultUnit.Text = My.Resources.Neutral
            End Select

            ' Key and bookkeeping columns are always hidden; the ones marked False under
            ' ExcludeFromColumnChooser below can still be shown by the user.
            .Item("Id").Hidden = True
            .Item("State").Hidden = True
            .Item("OperationId").Hidden = True
            .Item("Tag").Hidden = True
            .Item("UnitPower").Hidden = True
            .Item("PartMaterialGroupId").Hidden = True
            .Item("CutterMaterialId").Hidden = True
            .Item("StandardId").Hidden = True

            ' Each measured value has an inch and a metric column. Inch hides the metric ones and
            ' Metric hides the inch ones; Neutral matches neither comparison, so all eight stay
            ' visible. For example, Unit = Metric gives Speed.Hidden = True and SpeedMetric.Hidden
            ' = False.
            .Item("Speed").Hidden = Unit = UIManager.InputUnit.Metric
            .Item("SpeedMetric").Hidden = Unit = UIManager.InputUnit.Inch
            .Item("CutDepthInch").Hidden = Unit = UIManager.InputUnit.Metric
            .Item("CutDepthMetric").Hidden = Unit = UIManager.InputUnit.Inch
            .Item("ToolDiameterInch").Hidden = Unit = UIManager.InputUnit.Metric
            .Item("ToolDiameterMetric").Hidden = Unit = UIManager.InputUnit.Inch
            .Item("Feed").Hidden = Unit = UIManager.InputUnit.Metric
            .Item("FeedMetric").Hidden = Unit = UIManager.InputUnit.Inch

            ' Captions for the depth and diameter columns depend on the style; None sets none, so
            ' those headers keep whatever an earlier call or the grid gave them. Several styles
            ' share resource strings, such as the diameter captions of grooving, boring and both
            ' threading styles.
            Select Case m_CurrentCalcStyle.Id

                Case UIManager.SpeedFeedCalculationStyle.None

                Case UIManager.SpeedFeedCalculationStyle.Turning
                    .Item("CutDepthInch").Header.Caption = My.Resources.String336
                    .Item("CutDepthMetric").Header.Caption = My.Resources.String337
                    .Item("ToolDiameterInch").Header.Caption = My.Resources.String338
                    .Item("ToolDiameterMetric").Header.Caption = My.Resources.String339

                Case UIManager.SpeedFeedCalculationStyle.TurningGroovingCutoff, UIManager.SpeedFeedCalculationStyle.Boring
                    .Item("CutDepthInch").Header.Caption = My.Resources.String340
                    .Item("CutDepthMetric").Header.Caption = My.Resources.String341
                    .Item("ToolDiameterInch").Header.Caption = My.Resources.String342
                    .Item("ToolDiameterMetric").Header.Caption = My.Resources.String343

                Case UIManager.SpeedFeedCalculationStyle.Drilling, UIManager.SpeedFeedCalculationStyle.TapDieThreading
                    .Item("CutDepthInch").Header.Caption = My.Resources.String344
                    .Item("CutDepthMetric").Header.Caption = My.Resources.String345
                    .Item("ToolDiameterInch").Header.Caption = My.Resources.String346
                    .Item("ToolDiameterMetric").Header.Caption = My.Resources.String347

                Case UIManager.SpeedFeedCalculationStyle.TurningThreading, UIManager.SpeedFeedCalculationStyle.ThreadMilling
                    .Item("ToolDiameterInch").Header.Caption = My.Resources.String342
                    .Item("ToolDiameterMetric").Header.Caption = My.Resources.String343
                    .Item("CutDepthInch").Header.Caption = My.Resources.String350
                    .Item("CutDepthMetric").Header.Caption = My.Resources.String351

                Case UIManager.SpeedFeedCalculationStyle.Milling
                    .Item("CutDepthInch").Header.Caption = My.Resources.String340
                    .Item("CutDepthMetric").Header.Caption = My.Resources.String341
                    .Item("ToolDiameterInch").Header.Caption = My.Resources.String346
                    .Item("ToolDiameterMetric").Header.Caption = My.Resources.String347

            End Select

            .Item("Speed").Header.Caption = My.Resources.String444
            .Item("SpeedMetric").Header.Caption = My.Resources.String445
            .Item("Feed").Header.Caption = My.Resources.String446
            .Item("FeedMetric").Header.Caption = My.Resources.String447
            .Item("Note").Header.Caption = My.Resources.String448

            ' Six decimals for lengths and feeds, whole numbers for speeds: 0.5 shows as 0.500000,
            ' and a speed of 1250.7 shows as 1251.
            format = "###0.000000"

            .Item("CutDepthInch").Format = format
            .Item("CutDepthMetric").Format = format
            .Item("ToolDiameterInch").Format = format
            .Item("ToolDiameterMetric").Format = format
            .Item("Feed").Format = format
            .Item("FeedMetric").Format = format
            .Item("Speed").Format = "###0"
            .Item("SpeedMetric").Format = "###0"

            ' The edit mask allows a sign, up to five integer digits and six decimals, using the
            ' current locale's separators; speeds get no mask.
            .Item("CutDepthInch").MaskInput = "{LOC}-nnnnn.nnnnnn"
            .Item("CutDepthMetric").MaskInput = "{LOC}-nnnnn.nnnnnn"
            .Item("ToolDiameterInch").MaskInput = "{LOC}-nnnnn.nnnnnn"
            .Item("ToolDiameterMetric").MaskInput = "{LOC}-nnnnn.nnnnnn"
            .Item("Feed").MaskInput = "{LOC}-nnnnn.nnnnnn"
            .Item("FeedMetric").MaskInput = "{LOC}-nnnnn.nnnnnn"

            ' Fixed left-to-right order: diameters, depths, speeds, feeds, then note, with each
            ' inch column just before its metric partner.
            .Item("ToolDiameterInch").Header.VisiblePosition = 0
            .Item("ToolDiameterMetric").Header.VisiblePosition = 1
            .Item("CutDepthInch").Header.VisiblePosition = 2
            .Item("CutDepthMetric").Header.VisiblePosition = 3
            .Item("Speed").Header.VisiblePosition = 4
            .Item("SpeedMetric").Header.VisiblePosition = 5
            .Item("Feed").Header.VisiblePosition = 6
            .Item("FeedMetric").Header.VisiblePosition = 7
            .Item("Note").Header.VisiblePosition = 8

            ' An empty note is stored as an empty string rather than null.
            .Item("Note").Nullable = Infragistics.Win.UltraWinGrid.Nullable.EmptyString

            ' The eight unit columns are kept out of the chooser because their visibility follows
            ' the unit above. Note, Id and the four foreign-key ids can be shown by the user;
            ' State, Tag and UnitPower cannot.
            .Item("ToolDiameterInch").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.True
            .Item("ToolDiameterMetric").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.True
            .Item("CutDepthInch").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.True
            .Item("CutDepthMetric").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.True
            .Item("Speed").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.True
            .Item("SpeedMetric").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.True
            .Item("Feed").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.True
            .Item("FeedMetric").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.True
            .Item("Note").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.False
            .Item("Id").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.False
            .Item("State").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.True
            .Item("OperationId").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.False
            .Item("Tag").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.True
            .Item("UnitPower").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.True
            .Item("PartMaterialGroupId").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.False
            .Item("CutterMaterialId").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.False
            .Item("StandardId").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.False

        End With

        ' Widths are fitted after captions and formats are set, so they match the final header
        ' text.
        GridUtilities.BestFitAllColumns(m_SpeedFeedGrid.DisplayLayout.Bands(0))
        Exit Sub

    End Sub

    ''' <summary>
    ''' Stores the five current selections as a named favorite. A list with no current item
    ''' contributes Guid.Empty, which SetFavorite skips, so when the favorite is applied that list
    ''' is left where it is.
    ''' </summary>
    Private Sub AddFavorite()
        Dim standard As Standard = Standards_GetCurrent()
        Dim materialclass As MaterialClass = MaterialClasses_GetCurrent()
        Dim materialcondition As MaterialCondition = MaterialConditions_GetCurrent()
        Dim operation As Operation = Operations_GetCurrent()
        Dim cuttermaterial As CutterMaterial = CutterMaterials_GetCurrent()
        Dim standardid As Guid = Guid.Empty
        Dim materialclassid As Guid = Guid.Empty
        Dim materialconditionid As Guid = Guid.Empty
        Dim operationid As Guid = Guid.Empty
        Dim cuttermaterialid As Guid = Guid.Empty
        Dim name As String

        If Not standard Is Nothing Then standardid = standard.Id
        If Not materialclass Is Nothing Then materialclassid = materialclass.Id
        If Not materialcondition Is Nothing Then materialconditionid = materialcondition.Id
        If Not operation Is Nothing Then operationid = operation.Id
        If Not cuttermaterial Is Nothing Then cuttermaterialid = cuttermaterial.Id

        ' Reuses the standard add/edit dialog as a name prompt prefilled with a default name.
        ' Nothing is added on Cancel, and the dialog is disposed either way, because a form shown
        ' with ShowDialog is not disposed when it closes.
        name = My.Resources.String449
        Dim frmAddEditStandard As New frmAddEditStandard("10511")
        frmAddEditStandard.Text = My.Resources.String450
        frmAddEditStandard.GroupBoxName.Text = My.Resources.String451
        frmAddEditStandard.TextBoxName.Text = name

        If frmAddEditStandard.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            name = frmAddEditStandard.TextBoxName.Text
            Me.Favorites.AddNewRow(name, standardid, materialclassid, materialconditionid, operationid, cuttermaterialid)
        End If
        frmAddEditStandard.Dispose()

        Exit Sub

    End Sub

    ''' <summary>
    ''' Restores the selections written to the settings object when the form last closed, through
    ''' the same path a favorite uses.
    ''' </summary>
    Private Sub ResetLastUserSettings()
        Dim favoriteStandardId As Guid = m_CYBERIOSettings.StandardId
        Dim favoriteMaterialClassId As Guid = m_CYBERIOSettings.ClassId
        Dim favoriteMaterialConditionId As Guid = m_CYBERIOSettings.ConditionId
        Dim favoriteOperationId As Guid = m_CYBERIOSettings.OperationId
        Dim favoriteCutterMaterialId As Guid = m_CYBERIOSettings.CutterMaterialId
        SetFavorite(favoriteStandardId, favoriteMaterialClassId, favoriteMaterialConditionId, favoriteOperationId, favoriteCutterMaterialId)
    End Sub

    ''' <summary>
    ''' Positions each of the five lists on the item with the given id, between BeginUpdate and
    ''' EndUpdate. Each search is linear and stops at the first match; an id not in the list, or
    ''' Guid.Empty, leaves that list's position unchanged.
    ''' </summary>
    Private Sub SetFavorite(ByVal StandardId As Guid, ByVal MaterialClassId As Guid, ByVal MaterialConditionId As Guid _
                            , ByVal OperationId As Guid, ByVal CutterMaterialId As Guid)

        BeginUpdate()

        If Not StandardId.Equals(Nothing) AndAlso Not StandardId.Equals(Guid.Empty) Then
            For i As Integer = 0 To m_CMStandards.List.Count - 1
                Dim standard As Standard = DirectCast(m_CMStandards.List(i), Standard)
                If standard.Id.Equals(StandardId) Then
                    m_CMStandards.Position = i
                    Exit For
                End If
            Next
        End If

        ' Example: a favorite saved with no material class has MaterialClassId = Guid.Empty, so
        ' this block is skipped while the other four still run.
        If Not MaterialClassId.Equals(Nothing) AndAlso Not MaterialClassId.Equals(Guid.Empty) Then
            For i As Integer = 0 To m_CMMaterialClasses.List.Count - 1
                Dim materialclass As MaterialClass = DirectCast(m_CMMaterialClasses.List(i), MaterialClass)
                If materialclass.Id.Equals(MaterialClassId) Then
                    m_CMMaterialClasses.Position = i
                    Exit For
                End If
            Next
        End If

        If Not MaterialConditionId.Equals(Nothing) AndAlso Not MaterialConditionId.Equals(Guid.Empty) Then
            For i As Integer = 0 To m_CMMaterialConditions.List.Count - 1
                Dim materialcondition As MaterialCondition = DirectCast(m_CMMaterialConditions.List(i), MaterialCondition)
                If materialcondition.Id.Equals(MaterialConditionId) Then
                    m_CMMaterialConditions.Position = i
                    Exit For
                End If
            Next
        End If

        If Not OperationId.Equals(Nothing) AndAlso Not OperationId.Equals(Guid.Empty) Then
            For i As Integer = 0 To m_CMOperations.List.Count - 1
                Dim operation As Operation = DirectCast(m_CMOperations.List(i), Operation)
                If operation.Id.Equals(OperationId) Then
                    m_CMOperations.Position = i
                    Exit For
                End If
            Next
        End If

        If Not CutterMaterialId.Equals(Nothing) AndAlso Not CutterMaterialId.Equals(Guid.Empty) Then
            For i As Integer = 0 To m_CMCutterMaterials.List.Count - 1
                Dim cuttermaterial As CutterMaterial = DirectCast(m_CMCutterMaterials.List(i), CutterMaterial)
                If cuttermaterial.Id.Equals(CutterMaterialId) Then
                    m_CMCutterMaterials.Position = i
                    Exit For
                End If
            Next
        End If

        EndUpdate()

    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Closing is refused while Processing is set. Otherwise, in order: favorites are written if
    ''' any exist, pending changes and grid settings are saved, the timer is stopped, the main
    ''' form's reference is cleared, and the current selections go to the settings object.
    ''' </summary>
    Private Sub frmSpeedsFeeds_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If Processing Then
            e.Cancel = True
            Exit Sub
        End If

        ' Written only when the table has rows, so an empty table saves nothing.
        If Favorites.Rows.Count > 0 Then
            Favorites.SaveUserFile()
        End If

        SaveChanges()

        CustomUltraGrid1.SaveSettings()

        m_GUITimer.Stop()
        m_GUITimer.Dispose()

        Dim mdiform As frmMain = Nothing

        ' DirectCast throws when the parent is not a frmMain; the exception is swallowed and
        ' mdiform stays Nothing, so no reference is cleared.
        If Not Me.ParentForm Is Nothing Then
            Try
                mdiform = DirectCast(Me.ParentForm, frmMain)
            Catch ex As Exception
            End Try
        End If

        If Not mdiform Is Nothing Then
            mdiform.m_frmSpeedsFeeds = Nothing
        End If

        ' Only existing selections overwrite the stored ids; a list with no current item keeps the
        ' id stored before.
        Dim standard As Standard = Standards_GetCurrent()
        If Not standard Is Nothing Then m_CYBERIOSettings.StandardId = standard.Id

        Dim materialclass As MaterialClass = MaterialClasses_GetCurrent()
        If Not materialclass Is Nothing Then m_CYBERIOSettings.ClassId = materialclass.Id

        Dim materialcondition As MaterialCondition = MaterialConditions_GetCurrent()
        If Not materialcondition Is Nothing Then m_CYBERIOSettings.ConditionId = materialcondition.Id

        Dim operation As Operation = Operations_GetCurrent()
        If Not operation Is Nothing Then m_CYBERIOSettings.OperationId = operation.Id

        Dim cuttermaterial As CutterMaterial = CutterMaterials_GetCurrent()
        If Not cuttermaterial Is Nothing Then m_CYBERIOSettings.CutterMaterialId = cuttermaterial.Id

        ' Saves once, after all five ids have been set.
        m_CYBERIOSettings.Save()
    End Sub

    ''' <summary>
    ''' Shows or hides the materials box and its filter button together, then sizes the filters
    ''' group to end 5 pixels past whichever edge is visible.
    ''' </summary>
    Private Sub SetMaterialsVisibility()
        Dim bVisible As Boolean = m_CYBERIOSettings.ShowMaterials
        GroupBoxMaterials.Visible = bVisible
        ButtonMaterialFilter.Visible = bVisible
        If bVisible Then
            ' This branch sets an absolute width that reaches just past the materials box, so
            ' repeated calls with ShowMaterials on give the same width. The hidden branch also
            ' sets an absolute width.
            UltraExpandableGroupBoxFilters.Width = GroupBoxMaterials.Left + GroupBoxMaterials.Width - UltraExpandableGroupBoxFilters.Left + 5
        Else
            ' Example: filters Left 10 with materials Left 400 and Width 200 give 595 when shown
            ' and 400 - 10 + 5 = 395 when hidden, so the group stops just past the materials box's
            ' left edge.
            UltraExpandableGroupBoxFilters.Width = GroupBoxMaterials.Left - UltraExpandableGroupBoxFilters.Left + 5
        End If
    End Sub

    ''' <summary>
    ''' With bShowDialog False, the default Yes skips the prompt and the refresh runs at once; with
    ''' True the user confirms first, and No leaves the data untouched.
    ''' </summary>
    Private Sub RefreshData(ByVal bShowDialog As Boolean)
        Dim dr As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.Yes

        If bShowDialog Then
            ' The prompt joins two resource strings with a blank line between them.
            dr = MessageBox.Show(My.Resources.String70 + vbCrLf + vbCrLf + My.Resources.String5, UIManager.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        End If

        If dr = Windows.Forms.DialogResult.Yes Then
            BeginProcessing()
            'continue with processing
            Dim ar As System.IAsyncResult = Nothing

            ' Invoke runs RefreshData_Thread on this form's thread and waits for
            ' it to finish, so EndProcessing runs only after the refresh is done.
            Me.Invoke(New MethodInvoker(AddressOf RefreshData_Thread))


            EndProcessing()
        End If
    End Sub

#End Region

End Class
