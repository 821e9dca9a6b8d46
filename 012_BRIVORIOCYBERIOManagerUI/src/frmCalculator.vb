' Runs a speed-and-feed calculator form: five cascading combo boxes pick a standard, material
' class, material condition, operation and cutter material from lookup collections, and the
' speed-feed records matching all five are reloaded as the selection changes. Each combo box is
' bound through a CurrencyManager whose PositionChanged handler refills the dependent lists, and
' m_InStandardChange holds the other handlers back while a standard change rebuilds everything.
' Calculate turns the typed inputs into results, while edits in the result boxes recompute related
' values in their Validating handlers. Results can be added to the database, graphed, saved as
' text or printed, and the inputs go back to the settings object when the form closes.
#Region " Imports "
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.CYBERIOManagerUI.IxriRia
Imports System.IO
Imports System.Drawing.Printing
#End Region

''' <summary>
''' Holds both the lookup selection and the calculator fields; most methods read the current
''' selection afresh through the *_GetCurrent functions instead of keeping it in fields.
''' </summary>
Friend Class frmCalculator
    Inherits System.Windows.Forms.Form

#Region " Fields "

    ''' <summary>
    ''' Marks where the numbers in the result boxes came from: Calculated after Calculate,
    ''' UserCalculated after a result box is edited, None after clearing. In the shown code it only
    ''' chooses the back color in SetResultsTextBoxBackColor.
    ''' </summary>
    Private Enum CalculateStyle
        Calculated = 0
        UserCalculated
        None
    End Enum

#Region " Collections "
    ''' <summary>
    ''' Lookup collections bound to the combo boxes; apart from m_Standards they are cleared and
    ''' refilled for the selected standard, and m_SpeedFeedDatas holds the records matching all five
    ''' selections, which Calculate needs to be non-empty.
    ''' </summary>
    Private m_Standards As Collections.SpeedsFeeds.Standards
    Private m_MaterialClasses As Collections.SpeedsFeeds.MaterialClasses
    Private m_MaterialConditions As Collections.SpeedsFeeds.MaterialConditions
    Private m_Operations As Collections.SpeedsFeeds.Operations
    Private m_CutterMaterials As Collections.SpeedsFeeds.CutterMaterials
    Private m_SpeedFeedDatas As Collections.SpeedsFeeds.SpeedFeedDatas

#End Region

#Region " CurrencyManagers "
    ''' <summary>
    ''' Taken from the form's BindingContext for the same collections the combo boxes use, so their
    ''' Position follows the combo selection and their PositionChanged events drive the cascade of
    ''' refills.
    ''' </summary>
    Private WithEvents m_CMStandards As CurrencyManager
    Private WithEvents m_CMMaterialClasses As CurrencyManager
    Private WithEvents m_CMMaterialConditions As CurrencyManager
    Private WithEvents m_CMOperations As CurrencyManager
    Private WithEvents m_CMCutterMaterials As CurrencyManager

#End Region

#Region " local object data "
    ''' <summary>
    ''' Items of the calculation style combo box; the PositionChanged event of its currency manager
    ''' reruns SetGUI, so labels and enabled inputs follow the chosen style.
    ''' </summary>
    Private m_CalculationStyleItems As CalculationStyleItems
    Private WithEvents m_CMCalculationStyleItems As CurrencyManager

#End Region

#Region " Printing "
    ''' <summary>
    ''' State shared between PrintText and PrintDocument_PrintPage: the reader keeps its place from
    ''' one page to the next, PrintText resets the counters before each print, and the total line
    ''' count is gathered before printing starts.
    ''' </summary>
    Private mPrintTextReader As StringReader
    Private mvarPrintPageNumber As Integer
    Private mvarPrintPagesTotal As Integer
    Private mvarPrintTotalLines As Integer
    Private PrintFont As Font
    Friend WithEvents PrintDocument As New System.Drawing.Printing.PrintDocument
#End Region

    Private m_ToolTip As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Supplies the last inputs in Initialize and receives them again in FormClosing, where Save is
    ''' called.
    ''' </summary>
    Private m_CYBERIOSettings As CYBERIOSettings.CYBERIOSpeedFeedManager
    ''' <summary>
    ''' Set to True once AddResultsToDB has stored a new record; the caller reads it through
    ''' SpeedFeedDataAdded.
    ''' </summary>
    Private m_SpeedFeedDataAdded As Boolean = False
    ''' <summary>
    ''' True while m_CMStandards_PositionChanged clears and refills the dependent lists; the other
    ''' PositionChanged handlers return at once while it is set, so SpeedFeedData_Populate runs once
    ''' at the end and not after each refill.
    ''' </summary>
    Private m_InStandardChange As Boolean = False
    Private m_CalculateStyle As CalculateStyle


#End Region

#Region " Constructors "

    ''' <summary>
    ''' Order matters: InitializeComponent creates the controls, Initialize binds and fills the
    ''' lookup lists, and only then can SetSavedParameters find the saved Ids in those lists.
    ''' </summary>
    Friend Sub New(ByVal CalcStyle As UIManager.SpeedFeedCalculationStyle, ByVal Unit As UIManager.InputUnit, _
                   ByVal StandardId As System.Guid, ByVal MaterialClassId As System.Guid, _
                   ByVal MaterialConditionId As System.Guid, ByVal OperationId As System.Guid, _
                   ByVal CutterMaterialId As Guid)
        MyBase.New()

        'This call is required by Windows Form Designer.
        InitializeComponent()
        Initialize(Unit, CalcStyle)
        SetSavedParameters(StandardId, MaterialClassId, MaterialConditionId, OperationId, CutterMaterialId)


    End Sub
#End Region

#Region " Properties "

    ''' <summary>
    ''' Read by the code that opened the form, after it closes, to learn whether AddResultsToDB
    ''' saved a record.
    ''' </summary>
    Friend Property SpeedFeedDataAdded() As Boolean
        Get
            Return m_SpeedFeedDataAdded
        End Get
        Set(ByVal Value As Boolean)
            m_SpeedFeedDataAdded = Value
        End Set
    End Property

#End Region

#Region " Methods "

#Region " SpeedFeed Data Methods "

    ''' <summary>
    ''' Prepares the form once: tooltips, the style and unit combo boxes, the bound lookup lists and
    ''' the last saved input values, and at the end reformats every numeric text box through the
    ''' validators.
    ''' </summary>
    Private Sub Initialize(ByVal Unit As UIManager.InputUnit, ByVal CalcStyle As UIManager.SpeedFeedCalculationStyle)

        m_CYBERIOSettings = New CYBERIOSettings.CYBERIOSpeedFeedManager

        'Tooltips
        m_ToolTip = New System.Windows.Forms.ToolTip() 'this is a control and that is why it needs to be disposed
        m_ToolTip.SetToolTip(ButtonAddresults, My.Resources.String357)
        m_ToolTip.SetToolTip(ButtonCalculate, My.Resources.String358)
        m_ToolTip.SetToolTip(ButtonClearResults, My.Resources.String359)
        m_ToolTip.SetToolTip(ButtonGraph, My.Resources.String360)
        m_ToolTip.SetToolTip(ButtonPrint, My.Resources.String361)
        m_ToolTip.SetToolTip(ButtonSave, My.Resources.String362)

        UltraExpandableGroupBox1.Expanded = m_CYBERIOSettings.CalculatorShowFilters  'User preference for fliter visibility

        ' fill the CalculationStyle Combobox
        m_CalculationStyleItems = New CalculationStyleItems
        ' The manager is taken before the DataSource is set, so a position change raised by
        ' binding the combo box already reaches the WithEvents handler, which calls SetGUI.
        m_CMCalculationStyleItems = CType(Me.BindingContext(m_CalculationStyleItems), CurrencyManager)
        ComboBoxCalcStyle.DisplayMember = "Name"
        ComboBoxCalcStyle.DataSource = m_CalculationStyleItems

        'Get the last saved setting from CYBERIOSettings
        If CalcStyle = UIManager.SpeedFeedCalculationStyle.None Then
            ' With CalcStyle None the stored index from the last session is restored; FormClosing
            ' saves an index rather than an Id, so the order of CalculationStyleItems must stay
            ' stable.
            ComboBoxCalcStyle.SelectedIndex = m_CYBERIOSettings.CalculationStyle
        Else
            'For calling from CAD we have to set the visibility for the selected calcstyle
            For Each digitem As CalculationStyleItem In m_CalculationStyleItems
                ' Matches on Id rather than list position; when no item has that Id, the selection
                ' made by binding stays.
                If digitem.Id = CalcStyle Then
                    ComboBoxCalcStyle.SelectedItem = digitem
                End If
            Next digitem
        End If
       
        ' SpeedFeed materials
        m_Standards = New Collections.SpeedsFeeds.Standards
        ' Each lookup collection gets its currency manager before being bound, so the WithEvents
        ' handlers see every position change from the first fill on.
        m_CMStandards = CType(Me.BindingContext(m_Standards), CurrencyManager)

        m_MaterialClasses = New Collections.SpeedsFeeds.MaterialClasses
        m_CMMaterialClasses = CType(Me.BindingContext(m_MaterialClasses), CurrencyManager)

        m_MaterialConditions = New Collections.SpeedsFeeds.MaterialConditions
        m_CMMaterialConditions = CType(Me.BindingContext(m_MaterialConditions), CurrencyManager)

        m_Operations = New Collections.SpeedsFeeds.Operations
        m_CMOperations = CType(Me.BindingContext(m_Operations), CurrencyManager)

        m_CutterMaterials = New Collections.SpeedsFeeds.CutterMaterials
        m_CMCutterMaterials = CType(Me.BindingContext(m_CutterMaterials), CurrencyManager)

        ' Not bound to any control; SpeedFeedData_Populate fills it, and Calculate reads its
        ' Count.
        m_SpeedFeedDatas = New Collections.SpeedsFeeds.SpeedFeedDatas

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

        ' Filled only after all five combo boxes are bound, so a position change caused by the
        ' fill reaches m_CMStandards_PositionChanged, which loads the dependent lists for the
        ' standard that becomes current.
        m_Standards.Fill()

        ' Item order is a contract: later code casts SelectedIndex straight to CalculationUnit,
        ' and SetGUI treats index 0 as the first set of result labels.
        ComboBoxUnit.Items.Add(My.Resources.String73)
        ComboBoxUnit.Items.Add(My.Resources.String74)

        ' Select the default unit combo box item and transfer to public property
        ComboBoxUnit.SelectedIndex = 0
        ' Any Unit other than Inch or Metric keeps index 0. Each change of SelectedIndex raises
        ' ComboBoxUnit_SelectedIndexChanged, which reruns SetGUI.
        Select Case Unit
            Case UIManager.InputUnit.Inch
                ComboBoxUnit.SelectedIndex = 0
            Case UIManager.InputUnit.Metric
                ComboBoxUnit.SelectedIndex = 1
        End Select

        ' Setup GUI depending on combobox selection items
        ' -----------------------------------------------
        SetGUI()
        ' The numbers stored in the settings object are written as text here and reformatted by
        ' the validators below.
        TextBoxDepthOfCut.Text = m_CYBERIOSettings.CalculatorCutDepth
        TextBoxDiameter.Text = m_CYBERIOSettings.CalculatorToolDiameter
        TextBoxFlutes.Text = m_CYBERIOSettings.CalculatorFlutes
        TextBoxPitch.Text = m_CYBERIOSettings.CalculatorPitch
        TextBoxMaxRPM.Text = m_CYBERIOSettings.CalculatorMaxRPM

        CheckBoxMaxRPM.Checked = m_CYBERIOSettings.CalculatorUseMaxRPM
        ' Matches the rule kept by CheckBoxMaxRPM_CheckedChanged: the limit box is enabled only
        ' while the check box is on.
        TextBoxMaxRPM.Enabled = m_CYBERIOSettings.CalculatorUseMaxRPM

        'All these textboxes should be empty, validate them so that we can save them even without doing calculations
        ValidateDoubleTextBox(TextBoxDepthOfCut)
        ' Each validator rewrites its box in the culture's format: 12.5 becomes 12.500000 in a
        ' culture with a dot separator, and an integer box holding 7.6 becomes 8. Text that cannot
        ' be converted shows the error message, named after the box's Tag.
        ValidateDoubleTextBox(TextBoxDiameter)
        ValidateDoubleTextBox(TextBoxPitch)
        ValidateIntegerTextBox(TextBoxFlutes)
        ValidateIntegerTextBox(TextBoxMaxRPM)

        ' Result boxes are normalized too, so saving or printing before any calculation writes
        ' formatted numbers.
        ValidateIntegerTextBox(TextBoxSpeed)
        ValidateDoubleTextBox(TextBoxFeedIPM)
        ValidateDoubleTextBox(TextBoxFeedIPT)
        ValidateDoubleTextBox(TextBoxFeedPR)
        ValidateDoubleTextBox(TextBoxMRR)
        ValidateDoubleTextBox(TextBoxPower)
        ValidateIntegerTextBox(TextBoxRPM)

    End Sub

    ''' <summary>
    ''' Resets the seven result boxes to zero and marks the results as None, so the boxes that
    ''' SetSpeedFeedColors colors turn white.
    ''' </summary>
    Private Sub ClearResults()
        m_CalculateStyle = CalculateStyle.None 

        ' Set default values
        TextBoxSpeed.Text = 0
        ' Numeric zero becomes the text 0 in each box; ValidateResults then gives 0 in the integer
        ' boxes and 0.000000 in the others for a culture with a dot separator.
        TextBoxFeedIPM.Text = 0
        TextBoxFeedIPT.Text = 0
        TextBoxFeedPR.Text = 0
        TextBoxMRR.Text = 0
        TextBoxPower.Text = 0
        TextBoxRPM.Text = 0
        ' validate and set colors
        ValidateResults()
        SetSpeedFeedColors()
    End Sub

    ''' <summary>
    ''' Moves each currency manager to the item whose Id matches the saved Id; an empty Guid, or an
    ''' Id that is not in the list, leaves that position where it was.
    ''' </summary>
    Private Sub SetSavedParameters(ByVal StandardId As System.Guid, ByVal MaterialClassId As System.Guid, _
                                   ByVal MaterialConditionId As System.Guid, ByVal OperationId As System.Guid, _
                                   ByVal CutterMaterialId As Guid)

        Dim idxi As Integer
        Dim thisStandard As Collections.SpeedsFeeds.Standard
        Dim thisMaterialClass As Collections.SpeedsFeeds.MaterialClass
        Dim thisMaterialCondition As Collections.SpeedsFeeds.MaterialCondition
        Dim thisOperation As Collections.SpeedsFeeds.Operation
        Dim thisCutterMaterial As Collections.SpeedsFeeds.CutterMaterial

        ' The standard is placed first: setting its Position raises m_CMStandards_PositionChanged,
        ' which refills the other four lists for that standard, and the later searches run over
        ' those refilled lists.
        If Not StandardId.Equals(New System.Guid) Then
            If Not StandardId.Equals(System.Guid.Empty) Then
                For idxi = 0 To m_CMStandards.List.Count - 1
                    thisStandard = CType(m_CMStandards.List(idxi), Collections.SpeedsFeeds.Standard)
                    If thisStandard.Id.Equals(StandardId) Then
                        m_CMStandards.Position = idxi
                        Exit For
                    End If
                Next
            End If
        End If

        ' The class is placed before the condition because its PositionChanged handler refills the
        ' conditions for the chosen class and standard.
        If Not MaterialClassId.Equals(New System.Guid) Then
            If Not MaterialClassId.Equals(System.Guid.Empty) Then
                For idxi = 0 To m_CMMaterialClasses.List.Count - 1
                    thisMaterialClass = CType(m_CMMaterialClasses.List(idxi), Collections.SpeedsFeeds.MaterialClass)
                    If thisMaterialClass.Id.Equals(MaterialClassId) Then
                        m_CMMaterialClasses.Position = idxi
                        Exit For
                    End If
                Next
            End If
        End If
        ' Condition, operation and cutter material each raise their own PositionChanged handler,
        ' which reloads m_SpeedFeedDatas for the current five selections.
        If Not MaterialConditionId.Equals(New System.Guid) Then
            If Not MaterialConditionId.Equals(System.Guid.Empty) Then
                For idxi = 0 To m_CMMaterialConditions.List.Count - 1
                    thisMaterialCondition = CType(m_CMMaterialConditions.List(idxi), Collections.SpeedsFeeds.MaterialCondition)
                    If thisMaterialCondition.Id.Equals(MaterialConditionId) Then
                        m_CMMaterialConditions.Position = idxi
                        Exit For
                    End If
                Next
            End If
        End If
        If Not OperationId.Equals(New System.Guid) Then
            If Not OperationId.Equals(System.Guid.Empty) Then
                For idxi = 0 To m_CMOperations.List.Count - 1
                    thisOperation = CType(m_CMOperations.List(idxi), Collections.SpeedsFeeds.Operation)
                    If thisOperation.Id.Equals(OperationId) Then
                        m_CMOperations.Position = idxi
                        Exit For
                    End If
                Next
            End If
        End If

        If Not CutterMaterialId.Equals(New System.Guid) Then
            If Not CutterMaterialId.Equals(System.Guid.Empty) Then
                For idxi = 0 To m_CMCutterMaterials.List.Count - 1
                    thisCutterMaterial = CType(m_CMCutterMaterials.List(idxi), Collections.SpeedsFeeds.CutterMaterial)
                    If thisCutterMaterial.Id.Equals(CutterMaterialId) Then
                        m_CMCutterMaterials.Position = idxi
                        Exit For
                    End If
                Next
            End If
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds every list that depends on the newly current standard and reloads the speed-feed
    ''' records once at the end.
    ''' </summary>
    Private Sub m_CMStandards_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_CMStandards.PositionChanged

        'this will prevent calls to SpeedFeed_Populate
        m_InStandardChange = True

        Dim thisStandard As Collections.SpeedsFeeds.Standard = Standards_GetCurrent()

        ' BeginUpdate holds back combo box redraws during the clears and fills; each call has a
        ' matching EndUpdate after the refill.
        ComboBoxPartMaterialClass.BeginUpdate()
        ComboBoxPartMaterialCondition.BeginUpdate()
        ComboBoxToolMaterial.BeginUpdate()
        ComboBoxCalcStyle.BeginUpdate()

        ' Every dependent list is emptied first, so with no current standard the form ends with
        ' empty lists and no speed-feed records.
        m_MaterialClasses.Clear()
        m_MaterialConditions.Clear()
        m_Operations.Clear()
        m_CutterMaterials.Clear()
        m_SpeedFeedDatas.Clear()

        If Not thisStandard Is Nothing Then
            m_MaterialClasses.FillByStandard(thisStandard.Id)

            ' The class read here is the one the currency manager lands on after the fill, and it
            ' decides which conditions are loaded.
            Dim thisMaterialClass As Collections.SpeedsFeeds.MaterialClass = MaterialClasses_GetCurrent()
            'might not be necessary, when could this teprm not be there? when Item is added from the clibboard grid
            If Not thisMaterialClass Is Nothing Then
                m_MaterialConditions.FillByClass_Standard(thisMaterialClass.Id, thisStandard.Id)
            End If

            m_Operations.FillByStandard(thisStandard.Id)
            m_CutterMaterials.FillByStandard(thisStandard.Id)
            ' Called directly because the flag stops the position handlers from doing it during
            ' the refills.
            SpeedFeedData_Populate()
        End If

        ComboBoxPartMaterialClass.EndUpdate()
        ComboBoxPartMaterialCondition.EndUpdate()
        ComboBoxToolMaterial.EndUpdate()
        ComboBoxCalcStyle.EndUpdate()

        ' Cleared last, so later user selections reach their handlers again.
        m_InStandardChange = False

    End Sub

    ''' <summary>
    ''' Condition, operation and cutter material changes need only the speed-feed records reloaded,
    ''' and they skip even that while a standard change is in progress.
    ''' </summary>
    Private Sub m_CMMaterialConditions_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_CMMaterialConditions.PositionChanged
        If m_InStandardChange = True Then Exit Sub
        SpeedFeedData_Populate()
    End Sub

    Private Sub m_CMOperations_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_CMOperations.PositionChanged
        If m_InStandardChange = True Then Exit Sub
        SpeedFeedData_Populate()
    End Sub

    Private Sub m_CMCutterMaterials_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_CMCutterMaterials.PositionChanged
        If m_InStandardChange = True Then Exit Sub
        SpeedFeedData_Populate()
    End Sub

    ''' <summary>
    ''' A new material class changes which conditions apply, so only the condition list is refilled
    ''' here, for the current standard and class.
    ''' </summary>
    Private Sub m_CMMaterialClasses_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_CMMaterialClasses.PositionChanged
        If m_InStandardChange = True Then Exit Sub


        Dim thisStandard As Collections.SpeedsFeeds.Standard = Standards_GetCurrent()
        'thisStandard can be nothing but it should not happen 
        If thisStandard Is Nothing Then
            m_MaterialClasses.Clear()
        End If

        Dim thisMaterialClass As Collections.SpeedsFeeds.MaterialClass = MaterialClasses_GetCurrent()
        'thisMaterialClass can be nothing when the item is added from the clipboard grid
        If thisMaterialClass Is Nothing Then
            m_MaterialConditions.Clear()
        End If

        If Not thisStandard Is Nothing Then
            If Not thisMaterialClass Is Nothing Then
                ' Refilling the conditions can move their position, and
                ' m_CMMaterialConditions_PositionChanged then reloads the speed-feed records.
                ComboBoxPartMaterialCondition.BeginUpdate()
                m_MaterialConditions.FillByClass_Standard(thisMaterialClass.Id, thisStandard.Id)
                ComboBoxPartMaterialCondition.EndUpdate()
            End If
        End If

    End Sub

#Region " Current "

    ''' <summary>
    ''' Returns the selected calculation style, or Nothing when the list has no position (-1) or no
    ''' current item; the five *_GetCurrent functions below follow the same pattern for their own
    ''' lists.
    ''' </summary>
    Private Function GetCurrentCalculationStyle() As CalculationStyleItem
        If m_CMCalculationStyleItems.Position > -1 Then
            If Not m_CMCalculationStyleItems.Current Is Nothing Then
                Return CType(m_CMCalculationStyleItems.Current, CalculationStyleItem)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function

    Private Function Operations_GetCurrent() As Collections.SpeedsFeeds.Operation
        If m_CMOperations.Position > -1 Then
            If Not m_CMOperations.Current Is Nothing Then
                Return CType(m_CMOperations.Current, Collections.SpeedsFeeds.Operation)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function

    Private Function CutterMaterials_GetCurrent() As Collections.SpeedsFeeds.CutterMaterial

        If m_CMCutterMaterials.Position > -1 Then
            If Not m_CMCutterMaterials.Current Is Nothing Then
                Return CType(m_CMCutterMaterials.Current, Collections.SpeedsFeeds.CutterMaterial)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If

    End Function

    Private Function MaterialConditions_GetCurrent() As Collections.SpeedsFeeds.MaterialCondition
        If m_CMMaterialConditions.Position > -1 Then
            If Not m_CMMaterialConditions.Current Is Nothing Then
                Return CType(m_CMMaterialConditions.Current, Collections.SpeedsFeeds.MaterialCondition)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function

    Private Function MaterialClasses_GetCurrent() As Collections.SpeedsFeeds.MaterialClass
        If m_CMMaterialClasses.Position > -1 Then
            If Not m_CMMaterialClasses.Current Is Nothing Then
                Return CType(m_CMMaterialClasses.Current, Collections.SpeedsFeeds.MaterialClass)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Callers treat Nothing as no selection and stop early, as happens while the standards list is
    ''' empty.
    ''' </summary>
    Private Function Standards_GetCurrent() As Collections.SpeedsFeeds.Standard
        If m_CMStandards.Position > -1 Then
            If Not m_CMStandards.Current Is Nothing Then
                Return CType(m_CMStandards.Current, Collections.SpeedsFeeds.Standard)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function


#End Region

    ''' <summary>
    ''' Populate spped feed data
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SpeedFeedData_Populate()

        ' Reads all five selections, empties the record list, and refills it only when every
        ' selection exists; any missing one leaves the list empty, and Calculate then returns
        ' without doing anything.
        Dim thisCutterMaterial As Collections.SpeedsFeeds.CutterMaterial
        Dim thisMaterialClass As Collections.SpeedsFeeds.MaterialClass
        Dim thisMaterialCondition As Collections.SpeedsFeeds.MaterialCondition
        Dim thisOperation As Collections.SpeedsFeeds.Operation
        Dim thisStandard As Collections.SpeedsFeeds.Standard = Standards_GetCurrent()

        thisMaterialCondition = MaterialConditions_GetCurrent()
        thisMaterialClass = MaterialClasses_GetCurrent()
        thisOperation = Operations_GetCurrent()
        thisCutterMaterial = CutterMaterials_GetCurrent()

        ' Cleared before the checks, so a partial selection keeps no records left over from the
        ' previous selection.
        m_SpeedFeedDatas.Clear()
        ' DoEvents lets pending window messages, such as repaints of the combo boxes, run before
        ' the database fill.
        Application.DoEvents()

        'Depending from where we start, it can happen that certain valuses are nothing!
        If thisStandard Is Nothing Then
            Exit Sub
        End If
        If thisMaterialCondition Is Nothing Then
            Exit Sub
        End If
        If thisMaterialClass Is Nothing Then
            Exit Sub
        End If
        If thisOperation Is Nothing Then
            Exit Sub
        End If
        If thisCutterMaterial Is Nothing Then
            Exit Sub
        End If

        m_SpeedFeedDatas.FillByClass_Condition_Operation_ToolMaterial_Standard(thisMaterialClass.Id, _
                                                                               thisMaterialCondition.Id, _
                                                                               thisOperation.Id, _
                                                                               thisCutterMaterial.Id, thisStandard.Id)
    End Sub

#Region " Button click event procedures "

    ''' <summary>
    ''' Open the online help
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        UIManager.HTMLHelp.OpenHelpTopic(Me, "10517")
    End Sub

#End Region

#Region " ValidateTextBoxContentsToNumber Procedures "
    ''' <summary>
    ''' validate a textbox as integer
    ''' </summary>
    ''' <param name="mTextBox"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ValidateIntegerTextBox(ByVal mTextBox As TextBox) As Boolean

        ' format in standard format using either "." of "," as decimal separator, no thousands separator
        Dim myFormat As System.Globalization.CultureInfo = CType(Application.CurrentCulture.Clone(), System.Globalization.CultureInfo)
        ' The current culture is cloned so the application's own culture is not changed; zero
        ' decimals and an empty group separator make the "n" format give a plain integer, such as
        ' 1234 rather than 1,234.00.
        myFormat.NumberFormat.NumberDecimalDigits = 0
        myFormat.NumberFormat.NumberGroupSeparator = ""

        ' Both a dot and a comma are turned into the culture's percent decimal separator, so
        ' either can be typed as the decimal point; a comma typed as a thousands separator also
        ' becomes a decimal point.
        Try
            ' replace "," with "." as DecimalPoint in textbox
            mTextBox.Text = Microsoft.VisualBasic.Replace(mTextBox.Text, ".", myFormat.NumberFormat.PercentDecimalSeparator)
            ' CInt then rounds to the nearest integer, with halves going to the even number: 7.6
            ' gives 8 and 2.5 gives 2. Empty or non-numeric text throws and lands in the Catch.
            mTextBox.Text = Microsoft.VisualBasic.Replace(mTextBox.Text, ",", myFormat.NumberFormat.PercentDecimalSeparator)

            ' format content as a integer number
            mTextBox.Text = CInt(mTextBox.Text).ToString("n", myFormat)
            Return True

        Catch ex As Exception
            ' The Tag, set in SetGUI from the label text, names the box in the message; SelectAll
            ' marks the bad text, and returning False lets a Validating handler cancel the focus
            ' change.
            MessageBox.Show(My.Resources.String363 & " " & CStr(mTextBox.Tag), UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            mTextBox.SelectAll()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' validate a textbox as double, six decimals
    ''' </summary>
    ''' <param name="mTextBox"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ValidateDoubleTextBox(ByVal mTextBox As TextBox) As Boolean

        ' clone the format info using either "." of "," using 6 decimals and no thousands separator
        Dim myFormat As System.Globalization.CultureInfo = CType(Application.CurrentCulture.Clone(), System.Globalization.CultureInfo)
        ' Same scheme as the integer version but with six decimals, so 0.0125 is shown as 0.012500
        ' with a dot separator, and a value with more digits is rounded to six places.
        myFormat.NumberFormat.NumberDecimalDigits = 6
        myFormat.NumberFormat.NumberGroupSeparator = ""

        Try
            ' replace "," with "." as DecimalPoint in textbox
            mTextBox.Text = Microsoft.VisualBasic.Replace(mTextBox.Text, ".", myFormat.NumberFormat.PercentDecimalSeparator)
            mTextBox.Text = Microsoft.VisualBasic.Replace(mTextBox.Text, ",", myFormat.NumberFormat.PercentDecimalSeparator)

            ' format content as a number string
            mTextBox.Text = CDbl(mTextBox.Text).ToString("n", myFormat)
            Return True

        Catch ex As Exception
            MessageBox.Show(My.Resources.String363 & " " & CStr(mTextBox.Tag), UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            mTextBox.SelectAll()
            Return False
        End Try
    End Function

#End Region

#Region " GUI "
    ''' <summary>
    ''' A change of calculation style reruns SetGUI, which relabels the inputs and enables only
    ''' those the style uses.
    ''' </summary>
    Private Sub m_CMCalculationStyleItems_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_CMCalculationStyleItems.PositionChanged
        SetGUI()
    End Sub

    ''' <summary>
    ''' setup the form (colors, text items etc)
    ''' depending on the calculation style combobox item
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetGUI()
        ' Everything is first reset to the default labels and the enabled state, and the Select
        ' Case then disables or relabels per style, so switching styles leaves no box disabled by
        ' an earlier choice.
        CheckBoxMaxRPM.Text = My.Resources.String364
        LblPitch.Text = My.Resources.String365
        LblFlutes.Text = My.Resources.String366
        LblDiameter.Text = My.Resources.String367
        LblDepthOfCut.Text = My.Resources.String368
        TextBoxFlutes.Enabled = True
        TextBoxPitch.Enabled = True
        TextBoxDepthOfCut.Enabled = True
        LblDepthOfCut.Enabled = True
        LblPitch.Enabled = True
        LblFlutes.Enabled = True

        ' The Ids tested here are CalculationStyleItem Ids; Calculate later casts the same Id to
        ' CalculationCutStyle. An Id outside 1 to 8 keeps every input enabled.
        Dim digiItem As CalculationStyleItem = GetCurrentCalculationStyle()
        Select Case digiItem.Id
            Case 1 ' Circle (Setup, Profiling)
                LblPitch.Enabled = False
                TextBoxPitch.Enabled = False
            Case 2 ' Circle (Roughing)
                LblPitch.Enabled = False
                TextBoxPitch.Enabled = False
            Case 3, 6 ' Ball (Roughing - Stepover)
                LblDiameter.Text = My.Resources.String369
                LblDepthOfCut.Text = My.Resources.String370
                TextBoxFlutes.Enabled = False
                TextBoxPitch.Enabled = False
                LblPitch.Enabled = False
                LblFlutes.Enabled = False
            Case 4 ' Slot and Side milling
                TextBoxDepthOfCut.Enabled = False
                LblDepthOfCut.Enabled = False
            Case 5 ' Ball (3D surface finishing)
                LblDiameter.Text = My.Resources.String369
                LblDepthOfCut.Text = My.Resources.String371
                TextBoxFlutes.Enabled = False
                TextBoxPitch.Enabled = False
                LblPitch.Enabled = False
                LblFlutes.Enabled = False
            Case 7 ' Circle (Plunging - ramping)
                TextBoxDepthOfCut.Enabled = False
                LblDepthOfCut.Enabled = False
                TextBoxPitch.Enabled = False
                LblPitch.Enabled = False
            Case 8 ' Circle (Spiral - Helical Interpolation)
                LblDepthOfCut.Text = My.Resources.String370
                TextBoxFlutes.Enabled = False
                TextBoxPitch.Enabled = False
                LblPitch.Enabled = False
                LblFlutes.Enabled = False
        End Select

        'Set tags for later use
        TextBoxDiameter.Tag = LblDiameter.Text
        ' With the diameter Tag above, these Tags carry the current label text into validation
        ' messages and into the lines GetSaveFileText writes, so they are refreshed every time the
        ' labels change.
        TextBoxDepthOfCut.Tag = LblDepthOfCut.Text
        TextBoxFlutes.Tag = LblFlutes.Text
        TextBoxPitch.Tag = LblPitch.Text
        TextBoxMaxRPM.Tag = CheckBoxMaxRPM.Text

        ' Select unit 
        If ComboBoxUnit.SelectedIndex = 0 Then
            ' This branch is taken for unit index 0; any other index, including -1 before the unit
            ' items exist, takes the second set of labels.
            LblSpeed.Text = My.Resources.String372
            LblFeedPR.Text = My.Resources.String373
            LblFeedIPT.Text = My.Resources.String374
            LblFeedIPM.Text = My.Resources.String375
            LblMRR.Text = My.Resources.String376
        Else
            LblSpeed.Text = My.Resources.String377
            LblFeedPR.Text = My.Resources.String378
            LblFeedIPT.Text = My.Resources.String379
            LblFeedIPM.Text = My.Resources.String380
            LblMRR.Text = My.Resources.String381
        End If

        'Set tags for later use
        TextBoxSpeed.Tag = LblSpeed.Text
        TextBoxFeedPR.Tag = LblFeedPR.Text
        TextBoxFeedIPT.Tag = LblFeedIPT.Text
        TextBoxFeedIPM.Tag = LblFeedIPM.Text
        TextBoxMRR.Tag = LblMRR.Text
        ' Unlike the other Tags, this one holds the label control itself, not its text.
        TextBoxPower.Tag = LblPower 'Must remain LblPower

    End Sub

    Private Sub ComboBoxUnit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxUnit.SelectedIndexChanged
        SetGUI()
    End Sub
#End Region

#Region " Calculation Procedures "

    ''' <summary>
    ''' Saves the inputs for the next opening: the style is stored as a list index, and the numeric
    ''' boxes are parsed back from their formatted text, so they must hold convertible numbers when
    ''' the form closes.
    ''' </summary>
    Private Sub frmCalculator_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Because this is a singleton we need to save the current selectedItem so we initalize 
        'the combobox back with the last Item 
        m_CYBERIOSettings.CalculationStyle = ComboBoxCalcStyle.SelectedIndex

        m_CYBERIOSettings.CalculatorCutDepth = CDbl(TextBoxDepthOfCut.Text)
        m_CYBERIOSettings.CalculatorToolDiameter = CDbl(TextBoxDiameter.Text)
        m_CYBERIOSettings.CalculatorFlutes = CInt(TextBoxFlutes.Text)
        m_CYBERIOSettings.CalculatorPitch = CDbl(TextBoxPitch.Text)
        m_CYBERIOSettings.CalculatorMaxRPM = CInt(TextBoxMaxRPM.Text)
        m_CYBERIOSettings.CalculatorUseMaxRPM = CheckBoxMaxRPM.Checked
        m_CYBERIOSettings.CalculatorShowFilters = UltraExpandableGroupBox1.Expanded
        m_CYBERIOSettings.Save()
    End Sub

    ''' <summary>
    ''' Asks Calculations.GetSpeedFeedNode for results from the five selected Ids, the unit, the
    ''' style and the typed inputs, then shows them; nothing happens when no speed-feed records
    ''' match or any selection is missing.
    ''' </summary>
    Private Sub Calculate()
        'if there is no Data in the class
        If m_SpeedFeedDatas.Count = 0 Then
            Exit Sub
        End If

        'only if we have data the form can calculate 
        Dim calculations As New Collections.SpeedsFeeds.Calculations
        Dim CutDepth As Double
        Dim CutStyle As Database.DataBaseConstants.CalculationCutStyle
        Dim Flutes As Integer
        Dim thisMaterialClass As Collections.SpeedsFeeds.MaterialClass
        Dim thisMaterialCondition As Collections.SpeedsFeeds.MaterialCondition
        Dim MaxRPM As Integer
        Dim thisOperation As Collections.SpeedsFeeds.Operation
        Dim newSpeedfeednode As Collections.SpeedsFeeds.Calculations.SpeedFeedNode

        Dim thisStandard As Collections.SpeedsFeeds.Standard = Standards_GetCurrent()
        thisMaterialClass = MaterialClasses_GetCurrent()
        thisMaterialCondition = MaterialConditions_GetCurrent()
        thisOperation = Operations_GetCurrent()
        Dim PitchPerMinute As Double
        Dim thisCutterMaterial As Collections.SpeedsFeeds.CutterMaterial = CutterMaterials_GetCurrent()

        If thisStandard Is Nothing Then Exit Sub
        If thisMaterialClass Is Nothing Then Exit Sub
        If thisMaterialCondition Is Nothing Then Exit Sub
        If thisOperation Is Nothing Then Exit Sub
        If thisCutterMaterial Is Nothing Then Exit Sub

        ' The unit combo index is cast straight to CalculationUnit, relying on the item order set
        ' in Initialize.
        Dim mSelectedUnit As Database.DataBaseConstants.CalculationUnit = CType(ComboBoxUnit.SelectedIndex, Database.DataBaseConstants.CalculationUnit)
        CutStyle = CType(CType(ComboBoxCalcStyle.SelectedItem, CalculationStyleItem).Id, Database.DataBaseConstants.CalculationCutStyle)
        ' Text is converted implicitly with the current culture; the validators keep these boxes
        ' in a form that converts.
        CutDepth = TextBoxDepthOfCut.Text

        ' PitchPerMinute is loaded from the diameter box; the pitch box is not read in this
        ' method.
        PitchPerMinute = TextBoxDiameter.Text
        Flutes = TextBoxFlutes.Text
        ' With the max RPM check box off, 0 is passed in place of the typed limit.
        If CheckBoxMaxRPM.Checked = False Then
            MaxRPM = 0
        Else
            MaxRPM = TextBoxMaxRPM.Text
        End If

        newSpeedfeednode = calculations.GetSpeedFeedNode(thisStandard.Id, thisMaterialClass.Id, thisMaterialCondition.Id, thisCutterMaterial.Id, thisOperation.Id, mSelectedUnit, CutStyle, PitchPerMinute, Flutes, 0, CutDepth, MaxRPM)

        ' Marked as calculated before SetSpeedFeedText, so the colored boxes turn DodgerBlue.
        m_CalculateStyle = CalculateStyle.Calculated

        SetSpeedFeedText(newSpeedfeednode)
    End Sub

    ''' <summary>
    ''' Only Calculated gives a colored background; None and UserCalculated both give white, so a
    ''' hand edit removes the highlight that Calculate set.
    ''' </summary>
    Private Sub SetResultsTextBoxBackColor(ByVal TB As TextBox)
        Dim result As Color
        Select Case m_CalculateStyle
            Case CalculateStyle.Calculated
                result = Drawing.Color.DodgerBlue
            Case CalculateStyle.None
                result = Drawing.Color.White
            Case CalculateStyle.UserCalculated
                result = Drawing.Color.White
        End Select
        TB.BackColor = result
    End Sub


    ''' <summary>
    ''' Colors speed, the three feed boxes and RPM; the removal-rate and power boxes keep their
    ''' color.
    ''' </summary>
    Private Sub SetSpeedFeedColors()
        SetResultsTextBoxBackColor(TextBoxSpeed)
        SetResultsTextBoxBackColor(TextBoxFeedIPM)
        SetResultsTextBoxBackColor(TextBoxFeedIPT)
        SetResultsTextBoxBackColor(TextBoxFeedPR)
        SetResultsTextBoxBackColor(TextBoxRPM)
    End Sub

    ''' <summary>
    ''' Writes the node's values with their default ToString and then runs ValidateResults to
    ''' reformat them: a feed of 12.3456789 becomes 12.345679, and a speed of 350.6 becomes 351.
    ''' </summary>
    Private Sub SetSpeedFeedText(ByVal SpeedfeedNode As Collections.SpeedsFeeds.Calculations.SpeedFeedNode)
        ' Results
        TextBoxSpeed.Text = SpeedfeedNode.Speed.ToString
        TextBoxFeedIPM.Text = SpeedfeedNode.FeedPerMinute.ToString
        TextBoxFeedIPT.Text = SpeedfeedNode.FeedPerFlute.ToString
        TextBoxFeedPR.Text = SpeedfeedNode.FeedPerRevolution.ToString
        TextBoxMRR.Text = SpeedfeedNode.MaterialRemovalRate.ToString
        TextBoxPower.Text = SpeedfeedNode.HorsePower.ToString
        TextBoxRPM.Text = SpeedfeedNode.Rpm.ToString
        ' validate and set colors
        ValidateResults()
        SetSpeedFeedColors()
    End Sub

    ''' <summary>
    ''' Integer format for speed and RPM, six-decimal format for the others; a failure on one box
    ''' shows its own message, and the remaining boxes are still formatted.
    ''' </summary>
    Private Sub ValidateResults()
        ValidateIntegerTextBox(TextBoxSpeed)
        ValidateDoubleTextBox(TextBoxFeedIPM)
        ValidateDoubleTextBox(TextBoxFeedIPT)
        ValidateDoubleTextBox(TextBoxFeedPR)
        ValidateDoubleTextBox(TextBoxMRR)
        ValidateDoubleTextBox(TextBoxPower)
        ValidateIntegerTextBox(TextBoxRPM)
    End Sub

    Private Sub ToolStripButtonShowOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Runs the same Calculate as ButtonCalculate.
    ''' </summary>
    Private Sub ToolStripButtonCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Calculate()
    End Sub

    ''' <summary>
    ''' Keeps the limit box usable only while the limit is switched on; Calculate also ignores its
    ''' text while the box is unchecked.
    ''' </summary>
    Private Sub CheckBoxMaxRPM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxMaxRPM.CheckedChanged
        TextBoxMaxRPM.Enabled = CheckBoxMaxRPM.Checked
    End Sub

    Private Sub ButtonCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCalculate.Click
        Calculate()
    End Sub

    Private Sub ButtonClearResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClearResults.Click
        ClearResults()
    End Sub

    ''' <summary>
    ''' Loads its own copy of the matching speed-feed records and opens SpeedsFeedsUI with them, the
    ''' cut style and the unit; with one record or none, no graph is shown.
    ''' </summary>
    Private Sub ShowGraph()
        ' show the SpeedFeeds view
        ' -----------------------

        ' declare the objects we will need
        Dim thisCalculationStyle As Database.DataBaseConstants.CalculationCutStyle
        Dim thisStandard As Collections.SpeedsFeeds.Standard = Standards_GetCurrent()
        Dim thisMaterialClass As Collections.SpeedsFeeds.MaterialClass = MaterialClasses_GetCurrent()
        Dim thisMaterialCondition As Collections.SpeedsFeeds.MaterialCondition = MaterialConditions_GetCurrent()
        Dim thisOperation As Collections.SpeedsFeeds.Operation = Operations_GetCurrent()
        Dim thisCutterMaterial As Collections.SpeedsFeeds.CutterMaterial = CutterMaterials_GetCurrent()

        If thisStandard Is Nothing Then Exit Sub
        If thisMaterialClass Is Nothing Then Exit Sub
        If thisMaterialCondition Is Nothing Then Exit Sub
        If thisOperation Is Nothing Then Exit Sub
        If thisCutterMaterial Is Nothing Then Exit Sub

        ' fill the speedfeeddatas collection using the
        ' appropriate code values
        Dim thisSpeedFeedDatas As New Collections.SpeedsFeeds.SpeedFeedDatas
        thisSpeedFeedDatas.FillByClass_Condition_Operation_ToolMaterial_Standard(thisMaterialClass.Id, _
                                                            thisMaterialCondition.Id, thisOperation.Id, _
                                                            thisCutterMaterial.Id, thisStandard.Id)

        'remember the unit selection
        Dim mSelectedUnit As Database.DataBaseConstants.CalculationUnit = CType(ComboBoxUnit.SelectedIndex, Database.DataBaseConstants.CalculationUnit)

        'remember the selected CutStyle
        thisCalculationStyle = CType(CType(ComboBoxCalcStyle.SelectedItem, CalculationStyleItem).Id, Database.DataBaseConstants.CalculationCutStyle)

        ' invoke the speedfeed cadview code
        If thisSpeedFeedDatas.Count > 1 Then
            ' A new SpeedsFeedsUI is created for each request, and this form is passed to
            ' ShowGraph.
            Dim frmGraph As New SpeedsFeedsUI
            If mSelectedUnit = Database.DataBaseConstants.CalculationUnit.Inch Then
                frmGraph.ShowGraph(thisCalculationStyle, thisSpeedFeedDatas, UIManager.InputUnit.Inch, Me)
            Else
                frmGraph.ShowGraph(thisCalculationStyle, thisSpeedFeedDatas, UIManager.InputUnit.Metric, Me)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Stores the current results as a new speed-feed record for the selected Ids. It does this
    ''' after a permission check and, when a record with the same diameter and depth already exists,
    ''' after a Yes/No question.
    ''' </summary>
    Private Sub AddResultsToDB()
        Dim PitchIsEqual As Boolean

        ' Permission check
        If Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager, Database.SecurityUtilities.DBOperation.Update) = False Then Exit Sub

        Dim thisCutDepthInch As Double
        Dim thisToolDiameterInch As Double

        Dim thisStandard As Collections.SpeedsFeeds.Standard = Standards_GetCurrent()
        Dim thisMaterialClass As Collections.SpeedsFeeds.MaterialClass = MaterialClasses_GetCurrent()
        Dim thisMaterialCondition As Collections.SpeedsFeeds.MaterialCondition = MaterialConditions_GetCurrent()
        Dim thisOperation As Collections.SpeedsFeeds.Operation = Operations_GetCurrent()
        Dim thisCutterMaterial As Collections.SpeedsFeeds.CutterMaterial = CutterMaterials_GetCurrent()
        Dim mSelectedUnit As Database.DataBaseConstants.CalculationUnit = CType(ComboBoxUnit.SelectedIndex, Database.DataBaseConstants.CalculationUnit)

        If thisStandard Is Nothing Then Exit Sub
        If thisMaterialClass Is Nothing Then Exit Sub
        If thisMaterialCondition Is Nothing Then Exit Sub
        If thisOperation Is Nothing Then Exit Sub
        If thisCutterMaterial Is Nothing Then Exit Sub

        ' Speed is taken as an integer and the feed comes from the feed-per-tooth box; the
        ' diameter and depth variables named Inch hold whichever unit is selected, and the With
        ' block routes them.
        Dim thisSpeed As Integer = TextBoxSpeed.Text
        Dim thisFeed As Double = TextBoxFeedIPT.Text
        thisCutDepthInch = TextBoxDepthOfCut.Text
        thisToolDiameterInch = TextBoxDiameter.Text

        ' create a new speedfeeds collection
        Dim thisSpeedFeedDatas As New Collections.SpeedsFeeds.SpeedFeedDatas
        thisSpeedFeedDatas.FillByClass_Condition_Operation_ToolMaterial_Standard(thisMaterialClass.Id, thisMaterialCondition.Id, thisOperation.Id, thisCutterMaterial.Id, thisStandard.Id)

        ' create a new speedfeeds item
        Dim s As New Collections.SpeedsFeeds.SpeedFeedData
        With s
            .Id = Guid.NewGuid
            .Note = ""

            .OperationId = thisOperation.Id
            .CutterMaterialId = thisCutterMaterial.Id
            .StandardId = thisStandard.Id
            ' Only the selected unit's fields get the values; the other unit's fields are set to
            ' zero, not converted.
            If mSelectedUnit = Database.DataBaseConstants.CalculationUnit.Inch Then
                .ToolDiameterInch = thisToolDiameterInch
                .CutDepthInch = thisCutDepthInch
                .Speed = thisSpeed
                .Feed = thisFeed
                .ToolDiameterMetric = 0
                .CutDepthMetric = 0
                .SpeedMetric = 0
                .FeedMetric = 0.0
            Else
                .ToolDiameterMetric = thisToolDiameterInch
                .CutDepthMetric = thisCutDepthInch
                .SpeedMetric = thisSpeed
                .FeedMetric = thisFeed
                .ToolDiameterInch = 0.0
                .CutDepthInch = 0.0
                .Speed = 0
                .Feed = 0.0
            End If
        
        End With

        ' Is pitch all ready in collection ?
        Dim thisSpeedFeedData As Collections.SpeedsFeeds.SpeedFeedData
        ' The search stops at the first record whose diameter and depth both match the new ones by
        ' DataBaseUtilities.IsEqual; with no records PitchIsEqual stays False, and no question is
        ' asked.
        For Each thisSpeedFeedData In thisSpeedFeedDatas
            If mSelectedUnit = Database.DataBaseConstants.CalculationUnit.Inch Then
                PitchIsEqual = Database.DataBaseUtilities.IsEqual(s.ToolDiameterInch, thisSpeedFeedData.ToolDiameterInch) AndAlso Database.DataBaseUtilities.IsEqual(s.CutDepthInch, thisSpeedFeedData.CutDepthInch)
            Else
                PitchIsEqual = Database.DataBaseUtilities.IsEqual(s.ToolDiameterMetric, thisSpeedFeedData.ToolDiameterMetric) AndAlso Database.DataBaseUtilities.IsEqual(s.CutDepthMetric, thisSpeedFeedData.CutDepthMetric)
            End If
            '  yes ?
            If PitchIsEqual Then Exit For
        Next

        ' Yes is the default, so a new combination is saved without asking; only a match leads to
        ' the question, and answering No skips the save.
        Dim DialogAnswer As DialogResult = DialogResult.Yes
         
        If PitchIsEqual Then
            DialogAnswer = DialogResult.No
            DialogAnswer = MessageBox.Show(My.Resources.String382 & ControlChars.NewLine & ControlChars.NewLine & My.Resources.String383, UIManager.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) ' returns YES or NO
        End If

        If DialogAnswer = DialogResult.Yes Then
            ' add the new speedfeed data item to collection
            thisSpeedFeedDatas.Add(s)
            SpeedFeedDataAdded = True 'Neuanlage wurde gemacht!
            ' SaveChanges writes the added record; the form's own m_SpeedFeedDatas is not reloaded
            ' here.
            thisSpeedFeedDatas.SaveChanges()

            MessageBox.Show(My.Resources.String384, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' Disposed on both paths, whether or not the record was added.
        thisSpeedFeedDatas.Dispose()
    End Sub

#End Region

#Region " Validation "

    ''' <summary>
    ''' Flutes must be at least 1: after a valid integer conversion, a zero is replaced, so 0.4
    ''' rounds to 0 and is shown as 1.
    ''' </summary>
    Private Sub TextBoxFlutes_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxFlutes.Validating
        Dim mTextBox As TextBox = CType(sender, TextBox)
        ' Setting e.Cancel keeps the focus in the box until its text converts.
        e.Cancel = Not ValidateIntegerTextBox(mTextBox)

        ' Abort validation if cancel is true
        If e.Cancel = True Then Exit Sub
        '0 flutes is not possible
        If CInt(TextBoxFlutes.Text) = 0 Then
            TextBoxFlutes.Text = "1"
        End If
    End Sub

    ''' <summary>
    ''' When speed is edited, RPM is recomputed from diameter and speed, and feed per minute from
    ''' feed per revolution and the new RPM; the box is checked as a double first, and
    ''' ValidateResults then gives it integer format.
    ''' </summary>
    Private Sub TextBoxSpeed_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxSpeed.Validating
        Dim mTextBox As TextBox = CType(sender, TextBox)
        e.Cancel = Not ValidateDoubleTextBox(mTextBox)

        ' Abort validation if cancel is true
        If e.Cancel = True Then
            Exit Sub
        Else
            ' Set from the calculated value
            Dim thisCalculations As New Collections.SpeedsFeeds.Calculations
            Dim newDiameter As Double = TextBoxDiameter.Text
            Dim newspeed As Integer = TextBoxSpeed.Text
            Dim newFeedPR As Double = TextBoxFeedPR.Text
            Dim newrpm As Integer
            Dim mSelectedUnit As Database.DataBaseConstants.CalculationUnit = CType(ComboBoxUnit.SelectedIndex, Database.DataBaseConstants.CalculationUnit)

            ' Writing other result boxes here does not raise their Validating events, which fire
            ' only when focus leaves a control, so the recalculation does not cascade.
            newrpm = thisCalculations.Rpm(mSelectedUnit, newDiameter, newspeed)
            TextBoxRPM.Text = newrpm.ToString
            TextBoxFeedIPM.Text = thisCalculations.FeedPerMinute(newFeedPR, newrpm)
            m_CalculateStyle = CalculateStyle.UserCalculated
            ' validate
            ValidateResults()
            SetSpeedFeedColors()
        End If
    End Sub

    ''' <summary>
    ''' Feed per tooth drives the others: feed per revolution comes from flutes and feed per tooth,
    ''' and feed per minute from that value and the current RPM.
    ''' </summary>
    Private Sub TextBoxFeedIPT_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxFeedIPT.Validating
        Dim mTextBox As TextBox = CType(sender, TextBox)
        e.Cancel = Not ValidateDoubleTextBox(mTextBox)

        ' Abort validation if cancel is true
        If e.Cancel = True Then
            Exit Sub
        Else
            Dim thisCalculations As New Collections.SpeedsFeeds.Calculations
            Dim newFeedPM As Double
            Dim newFeedPR As Double
            Dim newflutes As Integer = TextBoxFlutes.Text
            Dim newrpm As Integer = TextBoxRPM.Text
            Dim newfeedIPT As Double = TextBoxFeedIPT.Text

            newFeedPR = thisCalculations.FeedPerRevolution(newflutes, newfeedIPT)
            newFeedPM = thisCalculations.FeedPerMinute(newFeedPR, newrpm)
            TextBoxFeedPR.Text = newFeedPR
            TextBoxFeedIPM.Text = newFeedPM
            m_CalculateStyle = CalculateStyle.UserCalculated
            ' validate
            ValidateResults()
            SetSpeedFeedColors()
        End If
     
    End Sub

    ''' <summary>
    ''' Feed per tooth is derived here as feed per revolution divided by flutes, so 0.012 over 3
    ''' flutes gives 0.004; feed per minute then uses the current RPM.
    ''' </summary>
    Private Sub TextBoxFeedPR_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxFeedPR.Validating
        Dim mTextBox As TextBox = CType(sender, TextBox)
        e.Cancel = Not ValidateDoubleTextBox(mTextBox)

        ' Abort validation if cancel is true
        If e.Cancel = True Then
            Exit Sub
        Else
            Dim thisCalculations As New Collections.SpeedsFeeds.Calculations
            Dim newFeedPM As Double
            Dim newFeedPT As Double
            Dim newflutes As Integer
            Dim newrpm As Integer = TextBoxRPM.Text
            Dim newFeedPR As Double

            newflutes = TextBoxFlutes.Text
            newFeedPR = TextBoxFeedPR.Text
            newFeedPT = newFeedPR / newflutes
            newFeedPM = thisCalculations.FeedPerMinute(newFeedPR, newrpm)
            TextBoxFeedIPT.Text = newFeedPT
            TextBoxFeedIPM.Text = newFeedPM
            m_CalculateStyle = CalculateStyle.UserCalculated
            ' validate
            ValidateResults()
            SetSpeedFeedColors()
        End If
    End Sub

    ''' <summary>
    ''' Feed per minute is split back into feed per tooth using flutes and RPM, and feed per
    ''' revolution is rebuilt from that tooth value.
    ''' </summary>
    Private Sub TextBoxFeedIPM_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxFeedIPM.Validating
        Dim mTextBox As TextBox = CType(sender, TextBox)
        e.Cancel = Not ValidateDoubleTextBox(mTextBox)

        ' Abort validation if cancel is true
        If e.Cancel = True Then
            Exit Sub
        Else
            Dim thisCalculations As New Collections.SpeedsFeeds.Calculations
            Dim newFeedPM As Double
            Dim newFeedPR As Double
            Dim newFeedPT As Double
            Dim newflutes As Integer = TextBoxFlutes.Text
            Dim newrpm As Integer = TextBoxRPM.Text
            newFeedPM = TextBoxFeedIPM.Text

            ' Both results are written back as numbers, and ValidateResults formats them.
            newFeedPT = thisCalculations.FeedPerTooth(newFeedPM, newflutes, newrpm)
            newFeedPR = thisCalculations.FeedPerRevolution(newflutes, newFeedPT)
            TextBoxFeedIPT.Text = newFeedPT
            TextBoxFeedPR.Text = newFeedPR
            m_CalculateStyle = CalculateStyle.UserCalculated
            ' validate
            ValidateResults()
            SetSpeedFeedColors()
        End If
 
    End Sub

    ''' <summary>
    ''' An RPM edit recomputes speed from diameter and RPM, and feed per minute from feed per
    ''' revolution and the new RPM; the box is checked as a double, and ValidateResults gives it
    ''' integer format.
    ''' </summary>
    Private Sub TextBoxRPM_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxRPM.Validating
        Dim mTextBox As TextBox = CType(sender, TextBox)
        e.Cancel = Not ValidateDoubleTextBox(mTextBox)

        ' Abort validation if cancel is true
        If e.Cancel = True Then
            Exit Sub
        Else
            Dim thisCalculations As New Collections.SpeedsFeeds.Calculations
            Dim newrpm As Integer
            Dim newdiam As Double
            Dim newspeed As Double

            newrpm = TextBoxRPM.Text
            newdiam = TextBoxDiameter.Text
            Dim mSelectedUnit As Database.DataBaseConstants.CalculationUnit = CType(ComboBoxUnit.SelectedIndex, Database.DataBaseConstants.CalculationUnit)
            newspeed = thisCalculations.Speed(mSelectedUnit, newdiam, newrpm)
            Dim newFeedPR As Double = TextBoxFeedPR.Text

            TextBoxSpeed.Text = newspeed.ToString
            TextBoxFeedIPM.Text = thisCalculations.FeedPerMinute(newFeedPR, newrpm)
            m_CalculateStyle = CalculateStyle.UserCalculated
            ' validate
            ValidateResults()
            SetSpeedFeedColors()

        End If

     
    End Sub

    ''' <summary>
    ''' Diameter, depth and pitch edits are only reformatted; no result changes until Calculate runs
    ''' again.
    ''' </summary>
    Private Sub TextBoxDiameter_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxDiameter.Validating
        Dim mTextBox As TextBox = CType(sender, TextBox)
        e.Cancel = Not ValidateDoubleTextBox(mTextBox)
        ' I think the user can change this value without consequences
    End Sub

    Private Sub TextBoxDepthOfCut_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxDepthOfCut.Validating
        Dim mTextBox As TextBox = CType(sender, TextBox)
        e.Cancel = Not ValidateDoubleTextBox(mTextBox)
        ' I think the user can change this value without consequences
    End Sub

    Private Sub TextBoxPitch_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxPitch.Validating
        Dim mTextBox As TextBox = CType(sender, TextBox)
        e.Cancel = Not ValidateDoubleTextBox(mTextBox)
    End Sub

    ''' <summary>
    ''' Handles only the removal-rate box, which has no dependent values to recompute.
    ''' </summary>
    Private Sub TextBoxDouble_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxMRR.Validating
        Dim mTextBox As TextBox = CType(sender, TextBox)
        e.Cancel = Not ValidateDoubleTextBox(mTextBox)
    End Sub

#End Region

    'Add the current results to the SpeedfeedDatabase
    Private Sub ButtonAddresults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddresults.Click
        AddResultsToDB()
    End Sub

    ' Show the graph using SpeedsFeedsUI
    Private Sub ButtonGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGraph.Click
        ShowGraph()
    End Sub

    ' Open SaveFileDialog and Save to Textfile
    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        ' Writes the report from GetSaveFileText, the same text printing uses, to a .txt file the
        ' user picks; cancelling the dialog writes nothing.
        Dim result As DialogResult
        ' 
        ' Get Filename from SaveFileDialog
        ' 
        Dim saveFileDialog1 As New SaveFileDialog
        With saveFileDialog1
            .Filter = My.Resources.TextFiles & " (*.txt)|*.txt"
            .RestoreDirectory = True
            .OverwritePrompt = True
            .AddExtension = True
            .Title = My.Resources.SaveSpeedFeedCalcultaionResults
        End With
        ' 
        ' Save SpeedFeed Calculation values (to minimize errors in manual input)
        ' 
        result = saveFileDialog1.ShowDialog(Me)
        If result = DialogResult.OK Then
            If saveFileDialog1.FileName <> "" Then FileIO.WriteTextFile(saveFileDialog1.FileName, GetSaveFileText, False)
        End If
        saveFileDialog1.Dispose()
    End Sub

    ' Get the Calculated results as Text
    Private Function GetSaveFileText() As String
        ' Builds a plain-text report in three blocks separated by blank lines: the filter group
        ' caption and the names of the current selections, then the unit and the labeled inputs,
        ' then the labeled results. The labels come from the Tags SetGUI assigned, so the text
        ' follows the current style and unit.
        Dim sb As New System.Text.StringBuilder
        ' 
        ' get the SpeedFeed values
        '
        Dim thisStandard As Collections.SpeedsFeeds.Standard = Standards_GetCurrent()
        Dim thisMaterialClass As Collections.SpeedsFeeds.MaterialClass = MaterialClasses_GetCurrent()
        Dim thisMaterialCondition As Collections.SpeedsFeeds.MaterialCondition = MaterialConditions_GetCurrent()
        Dim thisOperation As Collections.SpeedsFeeds.Operation = Operations_GetCurrent()
        Dim thisCutterMaterial As Collections.SpeedsFeeds.CutterMaterial = CutterMaterials_GetCurrent()
        Dim mSelectedUnit As Database.DataBaseConstants.CalculationUnit = CType(ComboBoxUnit.SelectedIndex, Database.DataBaseConstants.CalculationUnit)

        sb.AppendLine(UltraExpandableGroupBox1.Text)
        ' A missing selection is left out instead of being written with an empty name.
        If Not thisStandard Is Nothing Then sb.AppendLine(My.Resources.String385 & " " & thisStandard.Name)
        If Not thisMaterialClass Is Nothing Then sb.AppendLine(My.Resources.String386 & " " & thisMaterialClass.Name)
        If Not thisMaterialCondition Is Nothing Then sb.AppendLine(My.Resources.String387 & " " & thisMaterialCondition.Name)
        If Not thisOperation Is Nothing Then sb.AppendLine(My.Resources.String388 & " " & thisOperation.Name)
        If Not thisCutterMaterial Is Nothing Then sb.AppendLine(My.Resources.String389 & " " & thisCutterMaterial.Name)
        sb.AppendLine()

        'Get required data and results
        sb.AppendLine(GroupBoxrequiredData.Text)
        ' When the unit index matches neither enum value, no unit line is written.
        If mSelectedUnit = Database.DataBaseConstants.CalculationUnit.Inch Then sb.AppendLine(My.Resources.String390 & " " & My.Resources.String73)
        If mSelectedUnit = Database.DataBaseConstants.CalculationUnit.Metric Then sb.AppendLine(My.Resources.String390 & " " & My.Resources.String74)
        sb.AppendLine(CStr(TextBoxDiameter.Tag) & " " & TextBoxDiameter.Text)
        sb.AppendLine(CStr(TextBoxDepthOfCut.Tag) & " " & TextBoxDepthOfCut.Text)
        sb.AppendLine(CStr(TextBoxPitch.Tag) & " " & TextBoxPitch.Text)
        sb.AppendLine(CStr(TextBoxFlutes.Tag) & " " & TextBoxFlutes.Text)
        sb.AppendLine(CStr(TextBoxMaxRPM.Tag) & " " & TextBoxMaxRPM.Text)
        sb.AppendLine()

        'Results
        sb.AppendLine(GroupBoxResults.Text)
        sb.AppendLine(CStr(TextBoxSpeed.Tag) & " " & TextBoxSpeed.Text)
        sb.AppendLine(CStr(TextBoxFeedPR.Tag) & " " & TextBoxFeedPR.Text)
        sb.AppendLine(CStr(TextBoxFeedIPT.Tag) & " " & TextBoxFeedIPT.Text)
        sb.AppendLine(CStr(TextBoxFeedIPM.Tag) & " " & TextBoxFeedIPM.Text)
        ' The RPM line takes its label text straight from the label, and the power box is not
        ' written.
        sb.AppendLine(LblRPM.Text & " " & TextBoxRPM.Text)
        sb.AppendLine(CStr(TextBoxMRR.Tag) & " " & TextBoxMRR.Text)

        Return (sb.ToString)

    End Function

    ' Print Text received 
    Public Sub PrintText(ByVal mText As String, ByVal OwnerForm As System.Windows.Forms.Form)
        ' Prints text through PrintDocument after a print dialog: the lines are counted once for
        ' the page total, the reader is reopened at the start, and Print raises
        ' PrintDocument_PrintPage for each page, which reads from the shared reader.
        Dim mPrintDialog As New PrintDialog
        Try
            With mPrintDialog
                ' The dialog edits the document's own printer settings, so the user's choice
                ' carries into the Print call.
                .PrinterSettings = PrintDocument.PrinterSettings
                If .ShowDialog(OwnerForm) = DialogResult.OK Then
                    ' prepare text document
                    mPrintTextReader = New StringReader(mText)
                    ' The font from an earlier print is disposed before a new one is made.
                    If Not PrintFont Is Nothing Then PrintFont.Dispose()
                    PrintFont = New Font("Arial", 10)

                    ' Counters restart for each print; PrintPage reads them and advances the page
                    ' number.
                    mvarPrintPageNumber = 0
                    mvarPrintPagesTotal = 0
                    mvarPrintTotalLines = 0

                    ' count the number of text lines pressent in the input text
                    If mvarPrintPageNumber = 0 Then
                        ' Reading to the end counts the lines but uses up the reader.
                        While mPrintTextReader.ReadLine Is Nothing = False
                            mvarPrintTotalLines = mvarPrintTotalLines + 1
                        End While
                    End If

                    ' reset the position in the text data
                    mPrintTextReader.Close()
                    ' A StringReader cannot rewind, so a fresh one over the same text lets
                    ' PrintPage start from the first line.
                    mPrintTextReader = New StringReader(mText)

                    ' start the printout 
                    PrintDocument.Print()
                    ' Print returns after every page is drawn, so the reader can be closed and
                    ' released here.
                    mPrintTextReader.Close()
                    mPrintTextReader = Nothing
                End If
            End With
        Catch ex As Exception
            ' Any failure in the dialog or in printing is reported in a message box, and the
            ' Finally disposes the dialog either way.
            MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            mPrintDialog.Dispose()
            mPrintDialog = Nothing
        End Try
    End Sub

    ' In our UI the printing just provides the current calculation Text 
    Private Sub PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument.PrintPage
        ' Draws up to LinesPerPage lines from the shared reader, then a footer with the page
        ' number, the total and the current time; the reader's position carries over to the next
        ' call.
        Dim sb As System.Text.StringBuilder
        Dim YCoor As Single, XCoor As Single
        Dim mPrintLine As String = Nothing
        Dim LinesPerPage As Integer = 0
        Dim mCount As Integer = 0
        Dim mvarPrintPosition As Integer = 0

        ' set text start coordinates
        XCoor = e.MarginBounds.Left
        YCoor = e.MarginBounds.Top

        ' determine amount of lines to be printed on each page
        LinesPerPage = CInt(e.MarginBounds.Height / PrintFont.GetHeight(e.Graphics)) - 3
        ' Three lines are held back for the footer: a margin height of 900 with a line height of
        ' 16 gives CInt(56.25) - 3 = 53 lines. The total is worked out on the first page only, by
        ' integer division, and the footer adds one, so 120 lines at 53 per page shows a total of
        ' 3.
        If mvarPrintPageNumber = 0 Then
            mvarPrintPagesTotal = mvarPrintTotalLines \ LinesPerPage
        End If
        ' read the text stream one line at a time
        While mCount < LinesPerPage
            ' Each line is placed one font height below the one before, measured from the top
            ' margin; a Nothing line means the text has ended.
            mPrintLine = mPrintTextReader.ReadLine
            If mPrintLine Is Nothing Then Exit While

            ' print the text lines using the defined text stream object
            YCoor = e.MarginBounds.Top + (mCount * PrintFont.GetHeight(e.Graphics))

            ' draw the "current' text line in the document
            e.Graphics.DrawString(mPrintLine, PrintFont, Brushes.Black, XCoor, YCoor, New StringFormat)

            ' update the line counter variable
            mCount = mCount + 1
        End While

        ' is there more lines to be printed ?
        If Not mPrintLine Is Nothing Then
            ' More pages are requested whenever the last line read was text, meaning the page
            ' filled before the reader ran out.
            e.HasMorePages = True
        End If

        ' define the default footer string consisting of;
        ' 
        ' Page %currentpagenumber% of %pagestotal%   DateTimeStamp
        sb = New System.Text.StringBuilder
        ' The page number is advanced before the footer is drawn, so the first page shows 1.
        mvarPrintPageNumber = mvarPrintPageNumber + 1

        ' define the footer y-coordinate
        YCoor = (e.MarginBounds.Bottom - (PrintFont.GetHeight(e.Graphics) * 2))

        ' draw a separator line above the footer
        e.Graphics.DrawLine(Pens.Black, e.MarginBounds.Left, YCoor, e.MarginBounds.Right, YCoor)

        ' add the "Page xx of yy"
        With sb
            ' The footer puts two resource captions around the page number and the total, followed
            ' by the current date and time.
            .Append(My.Resources.String391 & " ")
            .Append(CStr(mvarPrintPageNumber))
            .Append(" " & My.Resources.String392 & " ")
            .Append(CStr(mvarPrintPagesTotal + 1))
            .Append("      ")
            .Append(CStr(Date.Now))
        End With

        ' draw the default footer content
        e.Graphics.DrawString(sb.ToString(), PrintFont, Brushes.Black, XCoor, YCoor, New StringFormat)

    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        ' Prints the same report that ButtonSave writes to a file.
        PrintText(GetSaveFileText, Me)
    End Sub

    ''' <summary>
    ''' Sets the form height to 466 or 325 as the filter group expands or collapses; FormClosing
    ''' also stores the expanded state.
    ''' </summary>
    Private Sub UltraExpandableGroupBox1_ExpandedStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UltraExpandableGroupBox1.ExpandedStateChanged
        If UltraExpandableGroupBox1.Expanded = True Then
            Me.Height = 466
        Else
            Me.Height = 325
        End If

    End Sub

#End Region

#End Region

End Class
