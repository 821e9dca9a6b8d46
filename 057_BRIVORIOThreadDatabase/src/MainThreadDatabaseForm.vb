' Lets the user pick a thread row and an allowance row from tables of a default or custom
' database, and turns the pair into lead, major diameter, minor diameter and depth values for the
' caller. A constructor builds the shared Launcher.mOp and copies the caller's ThreadDBParams into
' sParams. Load then checks the database files and binds the database, table and grid controls
' through CurrencyManagers, whose PositionChanged handlers cascade into grid binding, column
' formatting and filtering. Every choice is echoed through ProvidedParamsChanged back into
' InputParams. Import computes OutputValues and raises ValueProvided. LoadingState and the two
' EventSource flags decide whether stored selections are restored and whether selection events are
' acted on.
Imports BRIVORIO.ThreadLayer.Data
Imports BRIVORIO.ThreadLayer.Procedures
Imports System.IO
Imports BRIVORIO.ThreadLayer
Imports BRIVORIO.ThreadDatabase.Managers
''' <summary>
''' Used as a modal dialog: callers read DialogResult, InputParams (updated by OnParamsChanged on
''' every change) and OutputValues, which is filled just before ValueProvided is raised.
''' </summary>
Public Class MainThreadDatabaseForm

#Region "Private Variables"

    ''' <summary>
    ''' Holds the two localized database captions in a fixed order, index 0 for the default database
    ''' and index 1 for the custom one; InitDatabaseCurrencies and DatabaseSelected map positions to
    ''' database types by that order.
    ''' </summary>
    Private DBList As New List(Of String)
    ''' <summary>
    ''' Both filters start ON; ChangeThreadFilterState, ChangeAllowanceFilterState and the toggle
    ''' methods change them, and each change is echoed to InputParams as "1" or "0".
    ''' </summary>
    Private AllowanceFilter As ThreadEnums.Filter = ThreadEnums.Filter.ON
    Private ThreadFilter As ThreadEnums.Filter = ThreadEnums.Filter.ON
    Private PendingModification As Boolean = False
    ''' <summary>
    ''' Diameters passed in by the caller, or -1 when none were given; FilterThread ignores -1, so
    ''' with no diameter the thread grid stays unfiltered. Turning filters on the major diameter and
    ''' milling on the minor one.
    ''' </summary>
    Private fTechPageMajorDiam As Double = -1
    Private fTechPageMinorDiam As Double = -1
    ''' <summary>
    ''' Nominal diameter and lead of the selected thread row, used to filter allowances.
    ''' UpdateSelectedThread sets both together and the thread CellClick resets both together to -1,
    ''' so they are either both set or both -1, and FilterAllowance skips -1.
    ''' </summary>
    Private fThreadNomDiamValue As Double = -1
    Private fLead As Double = -1
    ''' <summary>
    ''' Built from the selected grid rows by UpdateSelectedThread and UpdateSelectedAllowance, and
    ''' read by OnExpertSystemLaunch; Nothing while no row is selected.
    ''' </summary>
    Private SelectedThreadForm As ThreadItem
    Private SelectedAllowanceForm As AllowanceItem
    ''' <summary>
    ''' Grid row index of the last processed selection, or -1; the CellClick handlers compare
    ''' against it to tell a click on the already-selected row, which deselects it, from a click on
    ''' a new row.
    ''' </summary>
    Private CurrentThreadIndex As Integer = -1
    Private CurrentAllowanceIndex As Integer = -1

#End Region

#Region "Private Properties"

    ''' <summary>
    ''' Declared WithEvents so their PositionChanged events run DatabaseSelected,
    ''' UpdateComboBoxThreads and UpdateComboBoxAllowances; setting Position from code raises them
    ''' too, but only when the value actually changes.
    ''' </summary>
    Private WithEvents mCM_DatabasesCombo As CurrencyManager
    Private WithEvents mCM_ThreadTableCombo As CurrencyManager
    Private WithEvents mCM_AllowanceTableCombo As CurrencyManager

#End Region

#Region "Private Sub"

    ''' <summary>
    ''' Parameter bag shared with the caller; InitParams reads it once and OnParamsChanged keeps
    ''' writing the current choices into it as strings.
    ''' </summary>
    Public InputParams As ThreadDBParams
    ''' <summary>
    ''' Stays Nothing until OnExpertSystemLaunch resizes it to four entries.
    ''' </summary>
    Public OutputValues() As Double 'Lead, MajorDia, MinorDia, Depth
    ''' <summary>
    ''' Snapshot of the starting parameters keyed by ThreadEnums.Entity; the load code reads it to
    ''' restore the database, tables, rows and filters, and OnParamsChanged never changes it.
    ''' </summary>
    Private sParams As Hashtable
    ''' <summary>
    ''' True from construction until Load has bound every control; while True, ThreadInit and
    ''' AllowanceInit restore table positions from sParams and the Match methods restore stored rows
    ''' instead of just clearing the selection.
    ''' </summary>
    Public LoadingState As Boolean = True
    Private SetCurrency As Boolean = False
    ''' <summary>
    ''' Set once InitParams has applied the stored filter states, so that InitFilterState does not
    ''' turn both filters back on.
    ''' </summary>
    Private FilterStateSet As Boolean = False

#End Region

#Region "Events"

#Region "Private Events"
    ''' <summary>
    ''' Each private event is handled inside this form through Handles Me, and RaiseEvent runs the
    ''' handler synchronously before the next statement.
    ''' </summary>
    Private Event AbortRequired()
    Private Event ResetRequired(ByVal RtData As ThreadEnums.ResetData)
    Private Event InitRequired()
    Private Event ExpertSystemLaunch()
    Private Event DifferencesFound(ByVal df As Boolean)
#End Region

#Region "Public Events"
    ''' <summary>
    ''' Raised after OutputValues has been filled, inside the Import click and before the dialog
    ''' closes.
    ''' </summary>
    Public Event ValueProvided()
    ''' <summary>
    ''' Raised for every change of table, row, database type or filter state; OnParamsChanged
    ''' handles it here, and outside subscribers receive the same notifications.
    ''' </summary>
    Public Event ProvidedParamsChanged(ByVal tableEntity As ThreadEnums.Entity, ByVal NewValue As String)
#End Region

    Private Delegate Sub StatusDelegate(ByVal str As String)

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Uses a new ThreadDBParams, so InitParams chooses between defaults and stored values
    ''' according to that bag's Count.
    ''' </summary>
    Public Sub New(ByVal UnitType As ThreadEnums.Unit, ByVal DatabaseType As ThreadEnums.DatabaseType, ByVal Tow As ThreadEnums.TypeOfWork)
        InitializeComponent()
        ' This shared property switches off the WinForms cross-thread call check for every control
        ' in the process, not only for this form.
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        ' Launcher.mOp has to exist before InitParams, whose default branch copies its unit,
        ' database type and type of work into sParams.
        Launcher.mOp = New ThreadOperations(DatabaseType, UnitType, Tow)
        Me.InputParams = New ThreadDBParams
        InitParams()
    End Sub

    ''' <summary>
    ''' Takes stored parameters from dbp but always works as turning, whatever type of work dbp
    ''' holds.
    ''' </summary>
    Public Sub New(ByVal UnitType As ThreadEnums.Unit, ByVal DatabaseType As ThreadEnums.DatabaseType, ByVal dbp As ThreadDBParams)
        InitializeComponent()
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        Launcher.mOp = New ThreadOperations(DatabaseType, UnitType, ThreadEnums.TypeOfWork.TURNING)
        Me.InputParams = dbp
        InitParams()
    End Sub

    ''' <summary>
    ''' ToW is set to TURNING before InitParams so the default sParams records turning.
    ''' </summary>
    Public Sub New(ByVal UnitType As ThreadEnums.Unit)
        InitializeComponent()
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        Launcher.mOp = New ThreadOperations(UnitType)
        Launcher.mOp.ToW = ThreadEnums.TypeOfWork.TURNING
        Me.InputParams = New ThreadDBParams
        InitParams()
    End Sub

    ''' <summary>
    ''' InitParams' default branch reads the operations object built first with the defaults of
    ''' ThreadDBManager.LoadExpertTracking (metric, thread cutting, turning). The one built after it
    ''' takes its unit, database type and type of work from sParams, which means from dbp.
    ''' </summary>
    Public Sub New(ByVal dbp As ThreadDBParams)
        InitializeComponent()
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        Launcher.mOp = New ThreadOperations(ThreadEnums.DatabaseType.ThreadCutting, ThreadEnums.Unit.metric, ThreadEnums.TypeOfWork.TURNING)
        InputParams = dbp
        InitParams()
        Dim uType As ThreadEnums.DatabaseType
        Dim tW As ThreadEnums.TypeOfWork
        ' Needs dbp not Nothing: InitParams leaves sParams unset otherwise. The CInt reads also
        ' pick up the enum values that InitParams stored on its default branch.
        Dim UnitType As ThreadEnums.Unit = CInt(sParams.Item(ThreadEnums.Entity.UnitAttr))
        uType = CInt(sParams.Item(ThreadEnums.Entity.DatabaseTypeAttr))
        tW = CInt(sParams.Item(ThreadEnums.Entity.ToW))
        Launcher.mOp = New ThreadOperations(uType, UnitType, tW)
    End Sub

    ''' <summary>
    ''' Fills sParams from InputParams. A bag with fewer than four entries counts as holding no
    ''' stored state and gets defaults; otherwise every entry is copied and the filter states are
    ''' applied. Any exception is caught and ignored, so a failed conversion leaves sParams holding
    ''' only the keys added before it.
    ''' </summary>
    Private Sub InitParams()
        Try
            If (Not IsNothing(InputParams)) Then
                sParams = New Hashtable
                'Default Params Values
                If InputParams.Count < 4 Then
                    sParams.Add(ThreadEnums.Entity.UnitAttr, Launcher.mOp.UnitType)
                    sParams.Add(ThreadEnums.Entity.DatabaseTypeAttr, Launcher.mOp.DatabaseType)
                    sParams.Add(ThreadEnums.Entity.ToW, Launcher.mOp.ToW)
                    ' Empty names make ThreadInit and AllowanceInit fall back to the first table
                    ' and make RunParamsSetter select no row.
                    sParams.Add(ThreadEnums.Entity.ThreadTableAttr, "")
                    sParams.Add(ThreadEnums.Entity.AllowanceTableAttr, "")
                    sParams.Add(ThreadEnums.Entity.ThreadAttr, "")
                    sParams.Add(ThreadEnums.Entity.AllowanceAttr, "")
                    ' -1 is the no-value marker that FilterThread and FilterAllowance test for.
                    sParams.Add(ThreadEnums.Entity.MajorDiamValue, -1)
                    sParams.Add(ThreadEnums.Entity.MinorDiamValue, -1)
                    fTechPageMajorDiam = -1
                    fTechPageMinorDiam = -1
                Else
                    ' Stored unit, database type and type of work are strings; the Get functions
                    ' turn them back into enum values, with "" giving 0.
                    sParams.Add(ThreadEnums.Entity.UnitAttr, GetUnit(InputParams.GetParamsHashTable.Item(ThreadEnums.Entity.UnitAttr)))
                    sParams.Add(ThreadEnums.Entity.DatabaseTypeAttr, GetDatabase(InputParams.GetParamsHashTable.Item(ThreadEnums.Entity.DatabaseTypeAttr)))
                    sParams.Add(ThreadEnums.Entity.ToW, GetTypeOfWork(InputParams.GetParamsHashTable.Item(ThreadEnums.Entity.ToW)))
                    sParams.Add(ThreadEnums.Entity.ThreadTableAttr, InputParams.GetParamsHashTable.Item(ThreadEnums.Entity.ThreadTableAttr))
                    sParams.Add(ThreadEnums.Entity.AllowanceTableAttr, InputParams.GetParamsHashTable.Item(ThreadEnums.Entity.AllowanceTableAttr))
                    sParams.Add(ThreadEnums.Entity.ThreadAttr, InputParams.GetParamsHashTable.Item(ThreadEnums.Entity.ThreadAttr))
                    sParams.Add(ThreadEnums.Entity.AllowanceAttr, InputParams.GetParamsHashTable.Item(ThreadEnums.Entity.AllowanceAttr))
                    sParams.Add(ThreadEnums.Entity.MajorDiamValue, InputParams.GetParamsHashTable.Item(ThreadEnums.Entity.MajorDiamValue))
                    sParams.Add(ThreadEnums.Entity.MinorDiamValue, InputParams.GetParamsHashTable.Item(ThreadEnums.Entity.MinorDiamValue))
                    sParams.Add(ThreadEnums.Entity.ThreadFilterAttr, InputParams.GetParamsHashTable.Item(ThreadEnums.Entity.ThreadFilterAttr))
                    sParams.Add(ThreadEnums.Entity.AllowanceFilterAttr, InputParams.GetParamsHashTable.Item(ThreadEnums.Entity.AllowanceFilterAttr))
                    ' Runs before any grid is bound, so ThreadSource and AllowanceSource are
                    ' Nothing and the filter calls do nothing; only the flags, button images and
                    ' the "1"/"0" echo into InputParams take effect.
                    SetFilterState(1, sParams.Item(ThreadEnums.Entity.ThreadFilterAttr))
                    SetFilterState(2, sParams.Item(ThreadEnums.Entity.AllowanceFilterAttr))
                    FilterStateSet = True
                    ' Item returns Object and is converted to Double on assignment; a stored -1
                    ' keeps the thread filter inactive.
                    fTechPageMajorDiam = InputParams.GetParamsHashTable.Item(ThreadEnums.Entity.MajorDiamValue)
                    fTechPageMinorDiam = InputParams.GetParamsHashTable.Item(ThreadEnums.Entity.MinorDiamValue)
                End If

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Converts a stored number string to a unit, e.g. "1" gives 1. "" gives 0, and a Nothing
    ''' string gives 0 too because VB compares Nothing as equal to "". Non-numeric text throws
    ''' FormatException, which InitParams catches.
    ''' </summary>
    Private Function GetUnit(ByVal str As String) As ThreadEnums.Unit
        Dim UnitType As Integer
        If str <> "" Then
            UnitType = Convert.ToInt32(str)
        Else
            UnitType = 0
        End If
        Return UnitType
    End Function

    ''' <summary>
    ''' Same conversion as GetUnit for the database type: "" or Nothing gives 0, and digits are
    ''' parsed with Convert.ToInt32.
    ''' </summary>
    Private Function GetDatabase(ByVal str As String) As ThreadEnums.DatabaseType
        Dim DatabaseType As Integer
        If str <> "" Then
            DatabaseType = Convert.ToInt32(str)
        Else
            DatabaseType = 0
        End If
        Return DatabaseType
    End Function

    ''' <summary>
    ''' Same conversion as GetUnit for the type of work.
    ''' </summary>
    Private Function GetTypeOfWork(ByVal str As String) As ThreadEnums.TypeOfWork
        Dim tow As Integer
        If str <> "" Then
            tow = Convert.ToInt32(str)
        Else
            tow = 0
        End If
        Return tow
    End Function

    ''' <summary>
    ''' Runs during Load when files are missing and from DatabaseSelected on failure; Load checks
    ''' IsDisposed right after InitData so it stops once the form is disposed here.
    ''' </summary>
    Private Sub AbortExpertSystem() Handles Me.AbortRequired
        Dispose()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Passes the reset kind chosen in ResetForm to mOp; ButtonReset_Click rebinds the thread grid
    ''' afterwards.
    ''' </summary>
    Private Sub ResetDatabase(ByVal RtData As ThreadEnums.ResetData) Handles Me.ResetRequired
        Launcher.mOp.ResetDatabases(RtData)
    End Sub

    Private Sub NotifyDifferences(ByVal df As Boolean) Handles Me.DifferencesFound
        PendingModification = df
    End Sub

    ''' <summary>
    ''' Copies each changed value into InputParams under the same entity key. The two diameter cases
    ''' do nothing, so diameters in InputParams keep their passed-in values. Enum arguments arrive
    ''' as their numeric text, which GetDatabase and the other Get functions parse back when the bag
    ''' is reused.
    ''' </summary>
    Public Sub OnParamsChanged(ByVal tableEntity As ThreadEnums.Entity, ByVal nvName As String) Handles Me.ProvidedParamsChanged
        Try
            Select Case tableEntity
                Case ThreadEnums.Entity.UnitAttr
                    Me.InputParams.AddStringValue(ThreadEnums.Entity.UnitAttr, nvName)
                Case ThreadEnums.Entity.DatabaseTypeAttr
                    Me.InputParams.AddStringValue(ThreadEnums.Entity.DatabaseTypeAttr, nvName)
                Case ThreadEnums.Entity.AllowanceTableAttr
                    Me.InputParams.AddStringValue(ThreadEnums.Entity.AllowanceTableAttr, nvName)
                Case ThreadEnums.Entity.ThreadTableAttr
                    Me.InputParams.AddStringValue(ThreadEnums.Entity.ThreadTableAttr, nvName)
                Case ThreadEnums.Entity.ToW
                    Me.InputParams.AddStringValue(ThreadEnums.Entity.ToW, nvName)
                Case ThreadEnums.Entity.ThreadAttr
                    Me.InputParams.AddStringValue(ThreadEnums.Entity.ThreadAttr, nvName)
                Case ThreadEnums.Entity.AllowanceAttr
                    Me.InputParams.AddStringValue(ThreadEnums.Entity.AllowanceAttr, nvName)
                Case ThreadEnums.Entity.AllowanceFilterAttr
                    Me.InputParams.AddStringValue(ThreadEnums.Entity.AllowanceFilterAttr, nvName)
                Case ThreadEnums.Entity.ThreadFilterAttr
                    Me.InputParams.AddStringValue(ThreadEnums.Entity.ThreadFilterAttr, nvName)
                Case ThreadEnums.Entity.MajorDiamValue
                Case ThreadEnums.Entity.MinorDiamValue
            End Select
        Catch ex As Exception

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Builds the four outputs from the selected thread and allowance. Turning subtracts the
    ''' allowance and milling adds it; with another type of work, entries 1 and 2 keep 0 and depth
    ''' is 0. Example for turning: major 10, minor 8.5, allowances 0.1 and 0.05 give 9.9 and 8.45,
    ''' so depth is (9.9 - 8.45) / 2 = 0.725.
    ''' </summary>
    Private Sub OnExpertSystemLaunch() Handles Me.ExpertSystemLaunch
        ReDim OutputValues(3)
        ' Needs a selected thread; ButtonImport is enabled only while UpdateSelectedThread has a
        ' selected row.
        OutputValues(0) = SelectedThreadForm.Lead
        ' With no allowance row selected, a new AllowanceItem takes its place in the sums.
        If SelectedAllowanceForm Is Nothing Then
            SelectedAllowanceForm = New AllowanceItem
        End If

        Select Case Launcher.mOp.ToW
            Case ThreadEnums.TypeOfWork.TURNING
                OutputValues(1) = SelectedThreadForm.MajorDiameter - SelectedAllowanceForm.MajorDiameter
                OutputValues(2) = SelectedThreadForm.MinorDiameter - SelectedAllowanceForm.MinorDiameter
            Case ThreadEnums.TypeOfWork.MILLING
                OutputValues(1) = SelectedThreadForm.MajorDiameter + SelectedAllowanceForm.MajorDiameter
                OutputValues(2) = SelectedThreadForm.MinorDiameter + SelectedAllowanceForm.MinorDiameter
        End Select

        OutputValues(3) = (OutputValues(1) - OutputValues(2)) / 2
        RaiseEvent ValueProvided()
    End Sub

    Private Sub ButtonAddEditThreads_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddEditThreads.Click
        ' Opens the editor on the currently shown thread table; after OK the same table is rebound
        ' so edits show with format and filter reapplied. Reachable only for the custom database,
        ' since DatabaseSelected disables this button for the default one.
        Dim addEditThreadForm As New AddEditForm(ThreadEnums.Entity.ThreadTableAttr, mCM_ThreadTableCombo.Position)
        Dim res As System.Windows.Forms.DialogResult = addEditThreadForm.ShowDialog()
        If res = Windows.Forms.DialogResult.OK Then
            UpdateComboBoxThreads(sender, e)
        End If
    End Sub

    Private Sub ButtonAddEditAllowances_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddEditAllowances.Click
        ' Same as the thread editor, for the current allowance table.
        Dim addEditAllowanceForm As New AddEditForm(ThreadEnums.Entity.AllowanceTableAttr, mCM_AllowanceTableCombo.Position)
        Dim addEddAllowance As System.Windows.Forms.DialogResult = addEditAllowanceForm.ShowDialog()
        If addEddAllowance = Windows.Forms.DialogResult.OK Then
            UpdateComboBoxAllowances(sender, e)
        End If
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub

    ''' <summary>
    ''' Asks twice: ResetForm picks what to reset, then a Yes/No warning confirms. On Yes the reset
    ''' runs and the thread grid is rebound from the current thread table position.
    ''' </summary>
    Private Sub ButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReset.Click
        Dim ResetForm As New ResetForm

        Dim res As System.Windows.Forms.DialogResult = ResetForm.ShowDialog()
        If res = Windows.Forms.DialogResult.OK Then
            Select Case MessageBox.Show(mGlobalThreadRes.SeylSpecRes.Item("ResetWarningMessage"), mGlobalThreadRes.SeylSpecRes.Item("ThreadDatabaseWarningMessage"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                Case DialogResult.Yes
                    RaiseEvent ResetRequired(ResetForm.ResetDataType) 'calling events
                    UpdateComboBoxThreads(sender, e)
                Case DialogResult.No
            End Select

        End If
    End Sub


    ''' <summary>
    ''' Fills DBList before it becomes the combo's DataSource; because InitDatabaseCurrencies asks
    ''' BindingContext for the same list object, the combo and mCM_DatabasesCombo share one
    ''' position.
    ''' </summary>
    Private Sub CreateDatabase()
        DBList = New List(Of String)
        ComboBoxDatabases.BeginUpdate()
        DBList.Add(mGlobalThreadRes.SeylSpecRes.Item("DefaultDatabase"))
        DBList.Add(mGlobalThreadRes.SeylSpecRes.Item("CustomDatabase"))
        ComboBoxDatabases.EndUpdate()
        Me.ComboBoxDatabases.DataSource = DBList
    End Sub

    ''' <summary>
    ''' Order matters: filter flags before any binding, the file check and its possible abort before
    ''' anything reads the database, database binding (which cascades into tables and grids) while
    ''' LoadingState is still True, then RunParamsSetter, and sorting is locked last once the grid
    ''' columns exist.
    ''' </summary>
    Private Sub MainThreadDatabase_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        InitFilterState()
        InitData()
        If Me.IsDisposed Then Return
        CreateDatabase()
        InitDatabaseCurrencies()
        LoadingState = False
        RunParamsSetter()
        DisableUserSorting()
    End Sub

    ''' <summary>
    ''' With no stored filter state, both filters are switched on, which also echoes "1" for both
    ''' into InputParams.
    ''' </summary>
    Private Sub InitFilterState()
        If Not FilterStateSet Then
            ChangeThreadFilterState(True)
            ChangeAllowanceFilterState(True)
        Else

        End If
    End Sub

    Private Sub InitData()
        Launcher.mOp.InitDatabaseFiles()
        ' Both the threads and allowances files must exist; otherwise the user is told, the form
        ' disposes itself through AbortRequired, and Load sees IsDisposed and stops.
        If IO.File.Exists(Launcher.mOp.ThreadsFilePath) AndAlso IO.File.Exists(Launcher.mOp.AllowancesFilePath) Then
        Else
            'Raise Thread Database Error Event
            MessageBox.Show(mGlobalThreadRes.SeylSpecRes.Item("MissingDatabaseFiles"), mGlobalThreadRes.SeylSpecRes.Item("ThreadDatabaseErrorMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            RaiseEvent AbortRequired()
            Return
        End If
    End Sub

    ''' <summary>
    ''' Binds the table combos to mOp's lists; ThreadInit and AllowanceInit then ask BindingContext
    ''' for those same list objects, so the combos and the CurrencyManagers share positions.
    ''' </summary>
    Private Sub InitDatasources()
        Me.ComboBoxThreads.DataSource = Launcher.mOp.ThreadsList
        Me.ComboBoxThreads.DisplayMember = "TableName"
        Me.ComboBoxAllowances.DataSource = Launcher.mOp.AllowancesList
        Me.ComboBoxAllowances.DisplayMember = "TableName"
    End Sub
    Private Sub InitDatabaseCurrencies()

        ' BindingContext returns the manager already used by ComboBoxDatabases, since both are
        ' keyed on DBList.
        mCM_DatabasesCombo = Me.BindingContext(DBList)

        'Select the currency position in the list
        If sParams.Item(ThreadEnums.Entity.DatabaseTypeAttr) = ThreadEnums.DatabaseType.DEFAULT Then
            mCM_DatabasesCombo.Position = 0
        Else
            mCM_DatabasesCombo.Position = 1
        End If

        ' Explicit call so the database, tables and grids get bound even when the position did not
        ' change; in the custom case this means DatabaseSelected runs a second time.
        DatabaseSelected(New Object, New EventArgs)
        Me.ComboBoxDatabases.Refresh()

    End Sub

    ''' <summary>
    ''' After load, selects the stored thread and allowance rows by their index in the
    ''' BindingSource, which is also their grid row index because the grids show BindingSource.List.
    ''' Selecting a row raises SelectionChanged, and with the event source at Setup that runs the
    ''' matching UpdateSelected method.
    ''' </summary>
    Private Sub RunParamsSetter()

        'Select Thread if defined    
        If sParams.Item(ThreadEnums.Entity.ThreadAttr) IsNot Nothing AndAlso sParams.Item(ThreadEnums.Entity.ThreadAttr).ToString <> "" AndAlso LoadingState = False Then
            Dim idx As Integer = FindThread(sParams.Item(ThreadEnums.Entity.ThreadAttr).ToString)
            If idx <> -1 Then
                DataGridViewThreads.Rows.Item(idx).Selected = True
            End If
        End If
        'Select Allowance if defined
        If sParams.Item(ThreadEnums.Entity.AllowanceAttr) IsNot Nothing AndAlso sParams.Item(ThreadEnums.Entity.AllowanceAttr).ToString <> "" AndAlso LoadingState = False Then
            Dim idx As Integer = FindAllowance(sParams.Item(ThreadEnums.Entity.AllowanceAttr).ToString)
            If idx <> -1 Then
                DataGridViewAllowances.Rows.Item(idx).Selected = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches the thread event source to Calculation so the grid's SelectionChanged is ignored
    ''' while the table is bound and filtered by code, then back to Setup at the end.
    ''' </summary>
    Private Sub ThreadInit()
        ThreadEventSource = BRIVORIO.ThreadLayer.Data.ThreadEnums.EventSource.Calculation
        mCM_ThreadTableCombo = Me.BindingContext(Launcher.mOp.ThreadsList)

        If LoadingState Then 'Select the currency position in the list
            ' Looks for the stored table name. A match at index above 0 changes the position, and
            ' PositionChanged runs UpdateComboBoxThreads; index 0 or -1 (not found, or no name)
            ' uses the first table and calls the update directly because a position that stays 0
            ' raises no event.
            Dim idx As Integer = Launcher.mOp.ThreadsList.Find("TableName", sParams.Item(BRIVORIO.ThreadLayer.Data.ThreadEnums.Entity.ThreadTableAttr).ToString)
            If idx <> -1 AndAlso idx <> 0 Then
                mCM_ThreadTableCombo.Position = idx
            Else
                mCM_ThreadTableCombo.Position = 0
                UpdateComboBoxThreads(New Object, New EventArgs)
            End If
        Else 'reset params and temp values
            ' Outside loading, a database switch always shows the first table.
            mCM_ThreadTableCombo.Position = 0
            UpdateComboBoxThreads(New Object, New EventArgs)
        End If
        ThreadEventSource = BRIVORIO.ThreadLayer.Data.ThreadEnums.EventSource.Setup
    End Sub

    ''' <summary>
    ''' Works like ThreadInit for allowances. The event source is not set back here;
    ''' UpdateComboBoxAllowances sets it to Setup before it ends.
    ''' </summary>
    Private Sub AllowanceInit()
        AllowanceEventSource = BRIVORIO.ThreadLayer.Data.ThreadEnums.EventSource.Calculation
        mCM_AllowanceTableCombo = Me.BindingContext(Launcher.mOp.AllowancesList)

        If LoadingState Then 'Select the currency position in the list
            Dim idx As Integer = Launcher.mOp.AllowancesList.Find("TableName", sParams.Item(BRIVORIO.ThreadLayer.Data.ThreadEnums.Entity.AllowanceTableAttr).ToString)
            If idx <> -1 AndAlso idx <> 0 Then
                mCM_AllowanceTableCombo.Position = idx
            Else
                mCM_AllowanceTableCombo.Position = 0
                UpdateComboBoxAllowances(New Object, New EventArgs)
            End If
        Else 'reset params and temp values
            mCM_AllowanceTableCombo.Position = 0
            UpdateComboBoxAllowances(New Object, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Threads are set up before allowances so the selected thread's nominal diameter and lead are
    ''' known when the allowance table is filtered.
    ''' </summary>
    Private Sub InitComboCurrency()

        InitDatasources()
        ThreadInit()
        AllowanceInit()

    End Sub

    ''' <summary>
    ''' Columns whose names are keys of mOp.DataHT become Double with six decimals, e.g. 1234.5
    ''' shows as 1,234.500000 under a culture with comma grouping and point decimals. Only the inch
    ''' or the metric set of columns is shown, following mOp.UnitType. Every column named here must
    ''' exist in the table, since Columns(name) returns Nothing for an unknown name.
    ''' </summary>
    Private Sub SetAllowanceFormat()
        DataGridViewAllowances.SuspendLayout()
        'Decimal path
        For Each xColumn As DataGridViewColumn In DataGridViewAllowances.Columns
            If Launcher.mOp.DataHT.Contains(xColumn.Name) Then
                xColumn.ValueType = GetType(Double)
                xColumn.DefaultCellStyle.Format = "##,#0.000000"
            End If
        Next
        'Set column header captions
        If Launcher.mOp.UnitType = ThreadEnums.Unit.Inch Then
            With DataGridViewAllowances
                .Columns("NominalDiameterInch").Visible = True
                .Columns("LeadInch").Visible = True
                .Columns("MajorDiameterInch").Visible = True
                .Columns("MinorDiameterInch").Visible = True
                .Columns("ID").Visible = False
                .Columns("NominalDiameterMetric").Visible = False
                .Columns("LeadMetric").Visible = False
                .Columns("MajorDiameterMetric").Visible = False
                .Columns("MinorDiameterMetric").Visible = False
                .Columns("TypeOfWork").Visible = False
                .Columns("Designation").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("Designation")
                .Columns("NominalDiameterInch").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("NominalDiameter")
                .Columns("LeadInch").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("Lead")
                .Columns("MajorDiameterInch").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("MajorDiameterAllowance")
                .Columns("MinorDiameterInch").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("MinorDiameterAllowance")
            End With
        Else
            With DataGridViewAllowances
                .Columns("ID").Visible = False
                .Columns("NominalDiameterInch").Visible = False
                .Columns("LeadInch").Visible = False
                .Columns("MajorDiameterInch").Visible = False
                .Columns("MinorDiameterInch").Visible = False
                .Columns("TypeOfWork").Visible = False
                .Columns("NominalDiameterMetric").Visible = True
                .Columns("LeadMetric").Visible = True
                .Columns("MajorDiameterMetric").Visible = True
                .Columns("MinorDiameterMetric").Visible = True
                .Columns("Designation").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("Designation")
                .Columns("NominalDiameterMetric").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("NominalDiameter")
                .Columns("LeadMetric").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("Lead")
                .Columns("MajorDiameterMetric").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("MajorDiameterAllowance")
                .Columns("MinorDiameterMetric").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("MinorDiameterAllowance")
            End With
        End If

        ' Ordering comes from mOp.SortDataGrid; DisableUserSorting keeps header clicks from
        ' changing it.
        Launcher.mOp.SortDataGrid(DataGridViewAllowances)
        DataGridViewAllowances.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Same numeric formatting as SetAllowanceFormat. The table holds ET and IT diameter pairs in
    ''' both units: turning shows the ET pair under the OD captions, and any other type of work
    ''' shows the IT pair under the ID captions.
    ''' </summary>
    Private Sub SetThreadFormat()
        DataGridViewThreads.SuspendLayout()
        'Decimal path
        For Each xColumn As DataGridViewColumn In DataGridViewThreads.Columns
            If Launcher.mOp.DataHT.Contains(xColumn.Name) Then
                xColumn.ValueType = GetType(Double)
                xColumn.DefaultCellStyle.Format = "##,#0.000000"
            End If
        Next
        'Set column header captions
        If Launcher.mOp.UnitType = ThreadEnums.Unit.Inch Then
            With DataGridViewThreads
                .Columns("NominalDiameterInch").Visible = True
                .Columns("LeadInch").Visible = True
                .Columns("ETMajorDiameterInch").Visible = True
                .Columns("ETMinorDiameterInch").Visible = True
                .Columns("ITMajorDiameterInch").Visible = True
                .Columns("ITMinorDiameterInch").Visible = True
                .Columns("Designation").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("Designation")
                .Columns("NominalDiameterInch").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("NominalDiameter")
                .Columns("LeadInch").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("Lead")
                .Columns("ETMajorDiameterInch").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("MajorDiameterOD")
                .Columns("ETMinorDiameterInch").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("MinorDiameterOD")
                .Columns("ITMajorDiameterInch").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("MajorDiameterID")
                .Columns("ITMinorDiameterInch").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("MinorDiameterID")
                .Columns("ID").Visible = False
                .Columns("NominalDiameterMetric").Visible = False
                .Columns("LeadMetric").Visible = False
                .Columns("ETMajorDiameterMetric").Visible = False
                .Columns("ETMinorDiameterMetric").Visible = False
                .Columns("ITMajorDiameterMetric").Visible = False
                .Columns("ITMinorDiameterMetric").Visible = False
            End With

            ' The With block has made both pairs visible; this step hides the pair that does not
            ' apply to the type of work.
            If Launcher.mOp.ToW = ThreadEnums.TypeOfWork.TURNING Then
                Me.DataGridViewThreads.Columns("ITMajorDiameterInch").Visible = False
                Me.DataGridViewThreads.Columns("ITMinorDiameterInch").Visible = False
                Me.DataGridViewThreads.Columns("ETMajorDiameterInch").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("MajorDiameterOD")
                Me.DataGridViewThreads.Columns("ETMinorDiameterInch").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("MinorDiameterOD")
            Else
                Me.DataGridViewThreads.Columns("ETMajorDiameterInch").Visible = False
                Me.DataGridViewThreads.Columns("ETMinorDiameterInch").Visible = False
                Me.DataGridViewThreads.Columns("ITMajorDiameterInch").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("MajorDiameterID")
                Me.DataGridViewThreads.Columns("ITMinorDiameterInch").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("MinorDiameterID")

            End If
        Else
            With DataGridViewThreads
                .Columns("NominalDiameterMetric").Visible = True
                .Columns("LeadMetric").Visible = True
                .Columns("ETMajorDiameterMetric").Visible = True
                .Columns("ETMinorDiameterMetric").Visible = True
                .Columns("ITMajorDiameterMetric").Visible = True
                .Columns("ITMinorDiameterMetric").Visible = True
                .Columns("Designation").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("Designation")
                .Columns("NominalDiameterMetric").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("NominalDiameter")
                .Columns("LeadMetric").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("Lead")
                .Columns("ETMajorDiameterMetric").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("MajorDiameterOD")
                .Columns("ETMinorDiameterMetric").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("MinorDiameterOD")
                .Columns("ITMajorDiameterMetric").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("MajorDiameterID")
                .Columns("ITMinorDiameterMetric").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("MinorDiameterID")
                .Columns("ID").Visible = False
                .Columns("NominalDiameterInch").Visible = False
                .Columns("LeadInch").Visible = False
                .Columns("ETMajorDiameterInch").Visible = False
                .Columns("ETMinorDiameterInch").Visible = False
                .Columns("ITMajorDiameterInch").Visible = False
                .Columns("ITMinorDiameterInch").Visible = False
            End With
            If Launcher.mOp.ToW = ThreadEnums.TypeOfWork.TURNING Then
                Me.DataGridViewThreads.Columns("ITMajorDiameterMetric").Visible = False
                Me.DataGridViewThreads.Columns("ITMinorDiameterMetric").Visible = False
                Me.DataGridViewThreads.Columns("ETMajorDiameterMetric").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("MajorDiameterOD")
                Me.DataGridViewThreads.Columns("ETMinorDiameterMetric").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("MinorDiameterOD")
            Else
                Me.DataGridViewThreads.Columns("ETMajorDiameterMetric").Visible = False
                Me.DataGridViewThreads.Columns("ETMinorDiameterMetric").Visible = False
                Me.DataGridViewThreads.Columns("ITMajorDiameterMetric").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("MajorDiameterID")
                Me.DataGridViewThreads.Columns("ITMinorDiameterMetric").HeaderText = mGlobalThreadRes.SeylSpecRes.Item("MinorDiameterID")

            End If

        End If
        Launcher.mOp.SortDataGrid(DataGridViewThreads)
        DataGridViewThreads.ResumeLayout()
    End Sub

#Region "Threads Database Manager"

    Private WithEvents mThreadTable As DataTable
    Private WithEvents mAllowanceTable As DataTable
    ''' <summary>
    ''' A new BindingSource is made each time a table is bound; it stays Nothing until then, and the
    ''' filter methods do nothing while it is Nothing.
    ''' </summary>
    Private WithEvents ThreadSource As BindingSource
    Private WithEvents AllowanceSource As BindingSource

    ''' <summary>
    ''' Binds the thread table at the current combo position, reformats it, reports its name, and
    ''' applies or removes the filter. Runs on PositionChanged and when called directly; does
    ''' nothing when the list has no tables.
    ''' </summary>
    Private Sub UpdateComboBoxThreads(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mCM_ThreadTableCombo.PositionChanged
        If Not mCM_ThreadTableCombo.Count = 0 Then
            Dim selTable As DataTable = mCM_ThreadTableCombo.Current()

            'set types
            ThreadSource = New BindingSource
            ThreadSource.DataSource = selTable

            ' The grid shows the BindingSource's list, so Filter changes on ThreadSource change
            ' the visible rows and Find indexes match grid rows.
            DataGridViewThreads.DataSource = ThreadSource.List

            'set format
            SetThreadFormat()
            RaiseEvent ProvidedParamsChanged(ThreadEnums.Entity.ThreadTableAttr, selTable.TableName)

            ThreadEventSource = BRIVORIO.ThreadLayer.Data.ThreadEnums.EventSource.Calculation
            If ThreadFilter = ThreadEnums.Filter.ON Then
                ' Milling filters on the minor tech page diameter and every other type of work on
                ' the major one.
                If Launcher.mOp.ToW = ThreadEnums.TypeOfWork.MILLING Then
                    FilterThread(fTechPageMinorDiam)
                Else
                    FilterThread(fTechPageMajorDiam)
                End If

            Else
                UnFilterThread()
            End If
            ' Any row that SetThreadMatch selected during filtering is cleared here; after load,
            ' RunParamsSetter selects the stored row again.
            DataGridViewThreads.ClearSelection()
            ThreadEventSource = BRIVORIO.ThreadLayer.Data.ThreadEnums.EventSource.Setup
            UpdateSelectedThread()
        End If

    End Sub

    ''' <summary>
    ''' Same sequence as UpdateComboBoxThreads for allowances, filtering on the selected thread's
    ''' nominal diameter and then its lead.
    ''' </summary>
    Private Sub UpdateComboBoxAllowances(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mCM_AllowanceTableCombo.PositionChanged
        If Not mCM_AllowanceTableCombo.Count = 0 Then
            Dim selTable As DataTable = mCM_AllowanceTableCombo.Current()
            'set types
            AllowanceSource = New BindingSource
            AllowanceSource.DataSource = selTable
            DataGridViewAllowances.DataSource = AllowanceSource.List

            'set format  
            SetAllowanceFormat()

            RaiseEvent ProvidedParamsChanged(ThreadEnums.Entity.AllowanceTableAttr, selTable.TableName)

            AllowanceEventSource = BRIVORIO.ThreadLayer.Data.ThreadEnums.EventSource.Calculation

            If AllowanceFilter = ThreadEnums.Filter.ON Then
                FilterAllowance(True, fThreadNomDiamValue)
                FilterAllowance(False, fLead)
            Else
                UnFilterAllowance()
            End If
            DataGridViewAllowances.ClearSelection()
            AllowanceEventSource = BRIVORIO.ThreadLayer.Data.ThreadEnums.EventSource.Setup
            ' With the selection cleared this takes the empty branch, which echoes "" for the
            ' allowance into InputParams; sParams still holds the stored allowance for
            ' RunParamsSetter.
            UpdateSelectedAllowance()
        End If
    End Sub

#End Region

#Region "Database Manager"

    ''' <summary>
    ''' Maps position 0 to the default database, with reset and edit buttons disabled, and any other
    ''' position to the custom database with them enabled. It then loads the chosen database through
    ''' mOp and rebinds both table combos and grids.
    ''' </summary>
    Private Sub DatabaseSelected(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mCM_DatabasesCombo.PositionChanged

        ComboBoxDatabases.BeginUpdate()
        If Not mCM_DatabasesCombo.Count = 0 Then
            If mCM_DatabasesCombo.Position = 0 Then
                RaiseEvent ProvidedParamsChanged(ThreadEnums.Entity.DatabaseTypeAttr, ThreadEnums.DatabaseType.DEFAULT)
                Me.ButtonReset.Enabled = False
                Me.ButtonAddEditAllowances.Enabled = False
                Me.ButtonAddEditThreads.Enabled = False
                Launcher.mOp.DatabaseType = ThreadEnums.DatabaseType.DEFAULT

            Else
                RaiseEvent ProvidedParamsChanged(ThreadEnums.Entity.DatabaseTypeAttr, ThreadEnums.DatabaseType.CUSTOM)
                Me.ButtonReset.Enabled = True
                Me.ButtonAddEditAllowances.Enabled = True
                Me.ButtonAddEditThreads.Enabled = True
                Launcher.mOp.DatabaseType = ThreadEnums.DatabaseType.CUSTOM
            End If

            ComboBoxThreads.BeginUpdate()
            ComboBoxAllowances.BeginUpdate()
            ' On FAILURE the form disposes itself through AbortRequired.
            If Launcher.mOp.GetSelectedDatabase = ThreadEnums.OperationResult.FAILURE Then
                RaiseEvent AbortRequired()
            End If
            ComboBoxThreads.EndUpdate()
            ComboBoxAllowances.EndUpdate()
            InitComboCurrency()
        End If

        ComboBoxDatabases.EndUpdate()

    End Sub

#End Region

#Region "Threads Filter"

    ''' <summary>
    ''' Sets the thread filter to a given state, unlike SetThreadFilter which toggles it; image
    ''' index 2 marks ON and 3 marks OFF. It does not refresh the selected thread, so callers
    ''' needing that run UpdateSelectedThread themselves.
    ''' </summary>
    Private Sub ChangeThreadFilterState(ByVal vBval As Boolean)
        ThreadEventSource = BRIVORIO.ThreadLayer.Data.ThreadEnums.EventSource.Calculation
        If vBval Then 'On
            ThreadFilter = ThreadEnums.Filter.ON
            Me.ButtonFilterThreads.ImageIndex = 2
            ' Turning filters on the major tech page diameter; any other type of work, or a
            ' missing mOp, uses the minor one.
            If Not Launcher.mOp Is Nothing AndAlso Launcher.mOp.ToW = ThreadEnums.TypeOfWork.TURNING Then
                FilterThread(fTechPageMajorDiam)
            Else
                FilterThread(fTechPageMinorDiam)
            End If
            RaiseEvent ProvidedParamsChanged(ThreadEnums.Entity.ThreadFilterAttr, "1")
        Else 'Off
            ThreadFilter = ThreadEnums.Filter.OFF
            Me.ButtonFilterThreads.ImageIndex = 3
            UnFilterThread()
            RaiseEvent ProvidedParamsChanged(ThreadEnums.Entity.ThreadFilterAttr, "0")
        End If
        ThreadEventSource = BRIVORIO.ThreadLayer.Data.ThreadEnums.EventSource.Setup
    End Sub

    ''' <summary>
    ''' Toggles the thread filter, then refreshes the selected thread, which in turn refilters
    ''' allowances and refreshes the selected allowance.
    ''' </summary>
    Private Sub SetThreadFilter()
        ThreadEventSource = BRIVORIO.ThreadLayer.Data.ThreadEnums.EventSource.Calculation
        If ThreadFilter = ThreadEnums.Filter.ON Then 'Off
            ThreadFilter = ThreadEnums.Filter.OFF
            Me.ButtonFilterThreads.ImageIndex = 3
            UnFilterThread()
            RaiseEvent ProvidedParamsChanged(ThreadEnums.Entity.ThreadFilterAttr, "0")

        Else 'On
            ThreadFilter = ThreadEnums.Filter.ON
            Me.ButtonFilterThreads.ImageIndex = 2
            If Launcher.mOp.ToW = ThreadEnums.TypeOfWork.TURNING Then
                FilterThread(fTechPageMajorDiam)
            Else
                FilterThread(fTechPageMinorDiam)
            End If
            RaiseEvent ProvidedParamsChanged(ThreadEnums.Entity.ThreadFilterAttr, "1")
        End If
        ThreadEventSource = BRIVORIO.ThreadLayer.Data.ThreadEnums.EventSource.Setup
        UpdateSelectedThread()
    End Sub

    Private Sub ButtonFilterThreads_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFilterThreads.Click
        SetThreadFilter()

    End Sub

    ''' <summary>
    ''' While loading, selects and scrolls to the row whose ID equals the stored thread ID. If the
    ''' filter hid it, the filter is switched off and the search repeats over all rows; the repeat
    ''' cannot recurse again because the filter is then OFF. Outside loading, or with no stored ID,
    ''' the selection is just cleared.
    ''' </summary>
    Private Sub SetThreadMatch()
        Dim match As Boolean = False
        If LoadingState = True Then
            Dim itVal As String = sParams.Item(BRIVORIO.ThreadLayer.Data.ThreadEnums.Entity.ThreadAttr).ToString
            If itVal <> "" Then
                For Each Row As DataGridViewRow In DataGridViewThreads.Rows
                    If Row.Cells("ID").Value = itVal Then
                        DataGridViewThreads.ClearSelection()
                        Row.Selected = True 'set row state
                        match = True 'set actions
                        DataGridViewThreads.FirstDisplayedScrollingRowIndex = Row.Index 'positioning

                        UpdateSelectedThread()
                        Exit For

                    End If
                Next
                If (Not match) And (ThreadFilter = ThreadEnums.Filter.ON) Then
                    'change state filter to off
                    ChangeThreadFilterState(False)
                    SetThreadMatch()
                End If
            Else
                DataGridViewThreads.ClearSelection()
                UpdateSelectedThread()
            End If
        Else
            DataGridViewThreads.ClearSelection()
            UpdateSelectedThread()
        End If
    End Sub

    ''' <summary>
    ''' Index in ThreadSource's filtered list, or -1 when the ID is not shown; needs ThreadSource to
    ''' be bound.
    ''' </summary>
    Private Function FindThread(ByVal itVal As String) As Integer
        Return ThreadSource.Find("ID", itVal)
    End Function

    ''' <summary>
    ''' Restricts the thread grid to the filter column named by mOp. An exact match filters to that
    ''' value; otherwise mOp supplies two boundary values. When both are non-empty they are used as
    ''' row IDs; when only one is, it is parsed as a number and used as the column value. A value of
    ''' -1 leaves the filter unchanged.
    ''' </summary>
    Private Sub FilterThread(ByVal itVal As Double)
        If ThreadSource IsNot Nothing Then
            Dim res As Integer
            Dim itFilterName As String = Launcher.mOp.ParamThreadFilter()

            If itVal <> -1 Then
                res = ThreadSource.Find(itFilterName, itVal)
                Dim boundaryValues As String() = Launcher.mOp.GetThreadBoundaryValues(DataGridViewThreads, itVal)
                Dim dMinValue As Double
                Dim dMaxValue As Double
                If LoadingState = True Then
                    If res = -1 Then
                        If (boundaryValues(0) <> "" And boundaryValues(1) <> "") Then
                            ThreadSource.Filter = "ID='" & boundaryValues(0) & "'or ID='" & boundaryValues(1) & "'"
                        Else
                            If boundaryValues(0) <> "" Then
                                dMinValue = Convert.ToDouble(boundaryValues(0))
                                ' Values are written with six decimals, e.g. 12 becomes
                                ' Col='12.000000', matching the format given to numeric columns.
                                ThreadSource.Filter = itFilterName & "='" & Format(dMinValue, "##,#0.000000") & "'"
                            Else
                                dMaxValue = Convert.ToDouble(boundaryValues(1))
                                ThreadSource.Filter = itFilterName & "='" & Format(dMaxValue, "##,#0.000000") & "'"
                            End If
                        End If
                    Else
                        ThreadSource.Filter = itFilterName & "='" & Format(itVal, "##,#0.000000") & "'"
                    End If
                    ' Both LoadingState branches build the filter the same way; SetThreadMatch
                    ' restores the stored row only while loading.
                    SetThreadMatch()
                Else
                    If res = -1 Then
                        If (boundaryValues(0) <> "" And boundaryValues(1) <> "") Then
                            ThreadSource.Filter = "ID='" & boundaryValues(0) & "'or ID='" & boundaryValues(1) & "'"
                        Else
                            If boundaryValues(0) <> "" Then
                                dMinValue = Convert.ToDouble(boundaryValues(0))
                                ThreadSource.Filter = itFilterName & "='" & Format(dMinValue, "##,#0.000000") & "'"
                            Else
                                dMaxValue = Convert.ToDouble(boundaryValues(1))
                                ThreadSource.Filter = itFilterName & "='" & Format(dMaxValue, "##,#0.000000") & "'"
                            End If
                        End If

                    Else
                        ThreadSource.Filter = itFilterName & "='" & Format(itVal, "##,#0.000000") & "'"
                    End If
                    SetThreadMatch()
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows all rows again and then reapplies the row match, which outside loading clears the
    ''' selection.
    ''' </summary>
    Private Sub UnFilterThread()
        If ThreadSource IsNot Nothing Then
            ThreadSource.RemoveFilter()
            SetThreadMatch()
        End If
    End Sub

#End Region

#Region "Allowance Filter"

    ''' <summary>
    ''' Sets the allowance filter to a given state; the ON case filters by nominal diameter first
    ''' and then adds the lead condition, so the order of the two calls matters.
    ''' </summary>
    Private Sub ChangeAllowanceFilterState(ByVal vBval As Boolean)
        AllowanceEventSource = BRIVORIO.ThreadLayer.Data.ThreadEnums.EventSource.Calculation
        If vBval Then 'On
            AllowanceFilter = ThreadEnums.Filter.ON
            Me.ButtonFilterAllowances.ImageIndex = 2
            FilterAllowance(True, fThreadNomDiamValue)
            FilterAllowance(False, fLead)
            RaiseEvent ProvidedParamsChanged(ThreadEnums.Entity.AllowanceFilterAttr, "1")
        Else 'Off
            AllowanceFilter = ThreadEnums.Filter.OFF
            Me.ButtonFilterAllowances.ImageIndex = 3
            UnFilterAllowance()
            RaiseEvent ProvidedParamsChanged(ThreadEnums.Entity.AllowanceFilterAttr, "0")
        End If
        AllowanceEventSource = BRIVORIO.ThreadLayer.Data.ThreadEnums.EventSource.Setup
    End Sub

    ''' <summary>
    ''' Toggles the allowance filter and then refreshes the selected allowance.
    ''' </summary>
    Private Sub SetAllowanceFilter()
        AllowanceEventSource = BRIVORIO.ThreadLayer.Data.ThreadEnums.EventSource.Calculation
        If AllowanceFilter = ThreadEnums.Filter.ON Then 'Off
            AllowanceFilter = ThreadEnums.Filter.OFF
            Me.ButtonFilterAllowances.ImageIndex = 3
            UnFilterAllowance()
            RaiseEvent ProvidedParamsChanged(ThreadEnums.Entity.AllowanceFilterAttr, "0")
        Else 'On
            AllowanceFilter = ThreadEnums.Filter.ON
            Me.ButtonFilterAllowances.ImageIndex = 2
            FilterAllowance(True, fThreadNomDiamValue)
            FilterAllowance(False, fLead)
            RaiseEvent ProvidedParamsChanged(ThreadEnums.Entity.AllowanceFilterAttr, "1")
        End If
        AllowanceEventSource = BRIVORIO.ThreadLayer.Data.ThreadEnums.EventSource.Setup
        UpdateSelectedAllowance()
    End Sub

    Private Sub ButtonFilterAllowances_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFilterAllowances.Click
        SetAllowanceFilter()
    End Sub

    ''' <summary>
    ''' Allowance version of SetThreadMatch, with one difference: a match only selects and scrolls,
    ''' and callers such as UpdateSelectedThread and SetAllowanceFilter run UpdateSelectedAllowance
    ''' afterwards.
    ''' </summary>
    Private Sub SetAllowanceMatch()
        Dim match As Boolean = False
        If LoadingState = True Then
            Dim itVal As String = sParams.Item(BRIVORIO.ThreadLayer.Data.ThreadEnums.Entity.AllowanceAttr).ToString
            If itVal <> "" Then
                For Each Row As DataGridViewRow In DataGridViewAllowances.Rows
                    If Row.Cells("ID").Value = itVal Then
                        DataGridViewAllowances.ClearSelection()
                        Row.Selected = True 'set row state
                        match = True 'set actions
                        DataGridViewAllowances.FirstDisplayedScrollingRowIndex = Row.Index 'positioning
                        Exit For

                    End If
                Next
                If (Not match) And (AllowanceFilter = ThreadEnums.Filter.ON) Then
                    'change state filter to off
                    ChangeAllowanceFilterState(False)
                    SetAllowanceMatch()
                End If
            Else
                DataGridViewAllowances.ClearSelection()
            End If
        Else
            DataGridViewAllowances.ClearSelection()

        End If
    End Sub

    ''' <summary>
    ''' Index in AllowanceSource's filtered list, or -1; needs AllowanceSource to be bound.
    ''' </summary>
    Private Function FindAllowance(ByVal itVal As String) As Integer
        Return AllowanceSource.Find("ID", itVal)
    End Function

    ''' <summary>
    ''' bVal True sets the filter on the nominal diameter column; bVal False adds the lead condition
    ''' to the existing filter with "and". Example: nominal 10 and lead 1.5 give Nom='10.000000'
    ''' first and then Nom='10.000000' and Lead='1.500000'. When both boundary values are non-empty,
    ''' either call replaces the whole filter with the two IDs.
    ''' </summary>
    Private Sub FilterAllowance(ByVal bVal As Boolean, ByVal itVal As Double)
        If AllowanceSource IsNot Nothing Then
            Dim itFilterName As String = Launcher.mOp.ParamAllowanceFilter(bVal)
            Dim res As Integer
            If bVal = True Then
                If itVal <> -1 Then
                    res = AllowanceSource.Find(itFilterName, itVal)
                    If LoadingState = True Then
                        If res = -1 Then
                            Dim boundaryValues As String() = Launcher.mOp.GetAllowanceBoundaryValues(bVal, DataGridViewAllowances, itVal)
                            Dim dMinValue As Double
                            Dim dMaxValue As Double
                            If (boundaryValues(0) <> "" And boundaryValues(1) <> "") Then
                                AllowanceSource.Filter = "ID='" & boundaryValues(0) & "'or ID='" & boundaryValues(1) & "'"
                            Else
                                If boundaryValues(0) <> "" Then
                                    dMinValue = Convert.ToDouble(boundaryValues(0))
                                    AllowanceSource.Filter = itFilterName & "='" & Format(dMinValue, "##,#0.000000") & "'"
                                Else
                                    dMaxValue = Convert.ToDouble(boundaryValues(1))
                                    AllowanceSource.Filter = itFilterName & "='" & Format(dMaxValue, "##,#0.000000") & "'"
                                End If
                            End If
                        Else
                            AllowanceSource.Filter = itFilterName & "='" & Format(itVal, "##,#0.000000") & "'"
                        End If
                        SetAllowanceMatch()
                    Else
                        If res = -1 Then
                            Dim boundaryValues As String() = Launcher.mOp.GetAllowanceBoundaryValues(bVal, DataGridViewAllowances, itVal)
                            Dim dMinValue As Double
                            Dim dMaxValue As Double
                            If (boundaryValues(0) <> "" And boundaryValues(1) <> "") Then
                                AllowanceSource.Filter = "ID='" & boundaryValues(0) & "'or ID='" & boundaryValues(1) & "'"
                            Else
                                If boundaryValues(0) <> "" Then
                                    dMinValue = Convert.ToDouble(boundaryValues(0))
                                    AllowanceSource.Filter = itFilterName & "='" & Format(dMinValue, "##,#0.000000") & "'"
                                Else
                                    dMaxValue = Convert.ToDouble(boundaryValues(1))
                                    AllowanceSource.Filter = itFilterName & "='" & Format(dMaxValue, "##,#0.000000") & "'"
                                End If
                            End If

                        Else
                            AllowanceSource.Filter = itFilterName & "='" & Format(itVal, "##,#0.000000") & "'"
                        End If
                        SetAllowanceMatch()
                    End If
                End If
            Else
                If itVal <> -1 Then
                    res = AllowanceSource.Find(itFilterName, itVal)
                    If LoadingState = True Then
                        If res = -1 Then
                            Dim boundaryValues As String() = Launcher.mOp.GetAllowanceBoundaryValues(bVal, DataGridViewAllowances, itVal)
                            Dim dMinValue As Double
                            Dim dMaxValue As Double
                            If (boundaryValues(0) <> "" And boundaryValues(1) <> "") Then
                                AllowanceSource.Filter = "ID='" & boundaryValues(0) & "'or ID='" & boundaryValues(1) & "'"
                            Else
                                If boundaryValues(0) <> "" Then
                                    dMinValue = Convert.ToDouble(boundaryValues(0))
                                    ' Appends to the filter left by the nominal call;
                                    ' UpdateSelectedThread removes the old filter first, so
                                    ' conditions do not pile up across selections.
                                    AllowanceSource.Filter &= "and " & itFilterName & "='" & Format(dMinValue, "##,#0.000000") & "'"
                                Else
                                    dMaxValue = Convert.ToDouble(boundaryValues(1))
                                    AllowanceSource.Filter &= "and " & itFilterName & "='" & Format(dMaxValue, "##,#0.000000") & "'"
                                End If
                            End If
                        Else
                            AllowanceSource.Filter &= "and " & itFilterName & "='" & Format(itVal, "##,#0.000000") & "'"
                        End If
                        SetAllowanceMatch()
                    Else
                        If res = -1 Then
                            Dim str As String = sParams.Item(BRIVORIO.ThreadLayer.Data.ThreadEnums.Entity.AllowanceAttr).ToString
                            Dim boundaryValues As String() = Launcher.mOp.GetAllowanceBoundaryValues(bVal, DataGridViewAllowances, itVal)
                            Dim dMinValue As Double
                            Dim dMaxValue As Double
                            If (boundaryValues(0) <> "" And boundaryValues(1) <> "") Then
                                AllowanceSource.Filter = "ID='" & boundaryValues(0) & "'or ID='" & boundaryValues(1) & "'"
                            Else
                                If boundaryValues(0) <> "" Then
                                    dMinValue = Convert.ToDouble(boundaryValues(0))
                                    AllowanceSource.Filter &= " and " & itFilterName & "='" & Format(dMinValue, "##,#0.000000") & "'"
                                Else
                                    dMaxValue = Convert.ToDouble(boundaryValues(1))
                                    AllowanceSource.Filter &= " and " & itFilterName & "='" & Format(dMaxValue, "##,#0.000000") & "'"
                                End If
                            End If
                        Else
                            AllowanceSource.Filter &= " and " & itFilterName & "='" & Format(itVal, "##,#0.000000") & "'"
                        End If
                        SetAllowanceMatch()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub UnFilterAllowance()
        If AllowanceSource IsNot Nothing Then
            AllowanceSource.RemoveFilter()
            SetAllowanceMatch()

        End If
    End Sub

#End Region

#Region "Launch Expert System"

    ''' <summary>
    ''' ExpertSystemLaunch runs synchronously, so OutputValues is filled and ValueProvided raised
    ''' before DialogResult is set to OK and the form closes.
    ''' </summary>
    Private Sub ButtonImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImport.Click

        RaiseEvent ExpertSystemLaunch()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Close()

    End Sub

#End Region

#Region "Tooltips"

    ''' <summary>
    ''' Tooltip text follows the filter state at the moment of hovering.
    ''' </summary>
    Private Sub ButtonFilterThreads_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonFilterThreads.MouseHover
        If ThreadFilter = ThreadEnums.Filter.ON Then
            ToolTipThreadDatabase.SetToolTip(ButtonFilterThreads, mGlobalThreadRes.SeylSpecRes.Item("DatabaseFilterOn"))
        Else
            ToolTipThreadDatabase.SetToolTip(ButtonFilterThreads, mGlobalThreadRes.SeylSpecRes.Item("DatabaseFilterOff"))
        End If

    End Sub

    Private Sub ButtonFilterAllowances_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonFilterAllowances.MouseHover
        If AllowanceFilter = ThreadEnums.Filter.ON Then
            ToolTipThreadDatabase.SetToolTip(ButtonFilterAllowances, mGlobalThreadRes.SeylSpecRes.Item("DatabaseFilterOn"))
        Else
            ToolTipThreadDatabase.SetToolTip(ButtonFilterAllowances, mGlobalThreadRes.SeylSpecRes.Item("DatabaseFilterOff"))
        End If
    End Sub

#End Region

    ''' <summary>
    ''' pV 1 selects the thread filter and 2 the allowance filter; other values do nothing. "0"
    ''' turns the filter off, and any other text, including "" or Nothing, turns it on.
    ''' </summary>
    Private Sub SetFilterState(ByVal pV As Integer, ByVal str As String)
        Select Case pV
            Case 1 'Set Threads State
                Select Case str
                    Case "0"
                        ChangeThreadFilterState(False)

                    Case Else
                        ChangeThreadFilterState(True)

                End Select
            Case 2 'Set Allowance State
                Select Case str
                    Case "0"
                        ChangeAllowanceFilterState(False)

                    Case Else
                        ChangeAllowanceFilterState(True)

                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Programmatic mode stops header clicks from sorting, so the order set by mOp.SortDataGrid
    ''' stays.
    ''' </summary>
    Private Sub DisableUserSorting()
        For Each tc As DataGridViewColumn In DataGridViewThreads.Columns
            tc.SortMode = DataGridViewColumnSortMode.Programmatic
        Next
        For Each tc As DataGridViewColumn In DataGridViewAllowances.Columns
            tc.SortMode = DataGridViewColumnSortMode.Programmatic
        Next
    End Sub

#Region "Update Selected Rows"
    ''' <summary>
    ''' Calculation marks selection changes made by code, which GetThreadSelection and
    ''' GetAllowanceSelection ignore; Setup marks user-driven changes. Both start as Calculation, so
    ''' nothing reacts to selections until binding sets them to Setup.
    ''' </summary>
    Private ThreadEventSource As BRIVORIO.ThreadLayer.Data.ThreadEnums.EventSource = BRIVORIO.ThreadLayer.Data.ThreadEnums.EventSource.Calculation
    Private AllowanceEventSource As BRIVORIO.ThreadLayer.Data.ThreadEnums.EventSource = BRIVORIO.ThreadLayer.Data.ThreadEnums.EventSource.Calculation
    ''' <summary>
    ''' Set by SelectionChanged and read by CellClick, so a click that already moved the selection
    ''' is not treated as a second click on the same row.
    ''' </summary>
    Private ThreadIndxChanged As Boolean = False
    Private AllowanceIndxChanged As Boolean = False

    ''' <summary>
    ''' Acts only for user-driven changes, and only when the selected row differs from the last one
    ''' processed.
    ''' </summary>
    Private Sub GetThreadSelection()
        If ThreadEventSource = ThreadEnums.EventSource.Setup Then
            If Not DataGridViewThreads.SelectedRows.Count = 0 Then
                If DataGridViewThreads.SelectedRows.Item(0).Index <> CurrentThreadIndex Then
                    ThreadIndxChanged = True
                    UpdateSelectedThread()
                End If
            Else
                ThreadIndxChanged = False
            End If
        End If
    End Sub

    Private Sub GetAllowanceSelection()
        If AllowanceEventSource = ThreadEnums.EventSource.Setup Then
            If Not DataGridViewAllowances.SelectedRows.Count = 0 Then
                If DataGridViewAllowances.SelectedRows.Item(0).Index <> CurrentAllowanceIndex Then
                    AllowanceIndxChanged = True
                    UpdateSelectedAllowance()
                End If
            Else
                AllowanceIndxChanged = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads four numeric cells named by mOp for the selected thread, rounding each through
    ''' six-decimal text, e.g. 1.23456789 becomes 1.234568. The first value is kept as the nominal
    ''' diameter and the second as the lead. It then builds SelectedThreadForm, echoes the row ID,
    ''' refilters allowances, refreshes the allowance and records the row index. With nothing
    ''' selected it clears both selected items, shows all allowances and disables Import.
    ''' </summary>
    Private Sub UpdateSelectedThread()
        If Not DataGridViewThreads.SelectedRows.Count = 0 Then
            If DataGridViewThreads.SelectedRows.Item(0).Index <> -1 Then
                'enable datagrid import thread selection
                ButtonImport.Enabled = True

                'Set globals
                Dim tRow As DataGridViewRow = DataGridViewThreads.SelectedRows.Item(0)
                Dim it(3) As Double 'res
                Dim threadItemArr As String() = Launcher.mOp.EntityColumnName(ThreadEnums.Entity.ThreadTableAttr)
                it(0) = Convert.ToDouble(Format(tRow.Cells(threadItemArr(0)).Value, "##,#0.000000"))
                fThreadNomDiamValue = it(0)
                it(1) = Convert.ToDouble(Format(tRow.Cells(threadItemArr(1)).Value, "##,#0.000000"))
                fLead = it(1)
                it(2) = Convert.ToDouble(Format(tRow.Cells(threadItemArr(2)).Value, "##,#0.000000"))
                it(3) = Convert.ToDouble(Format(tRow.Cells(threadItemArr(3)).Value, "##,#0.000000"))

                SelectedThreadForm = New ThreadItem(tRow.Cells("ID").Value, it)

                'send event
                RaiseEvent ProvidedParamsChanged(ThreadEnums.Entity.ThreadAttr, tRow.Cells("ID").Value)

                'Filter allowances on the selected thread
                AllowanceEventSource = ThreadEnums.EventSource.Calculation
                ' Removing the old filter first lets the lead call add its condition to a filter
                ' that holds only the new nominal diameter.
                If AllowanceFilter = ThreadEnums.Filter.ON Then
                    UnFilterAllowance()
                    FilterAllowance(True, fThreadNomDiamValue)
                    FilterAllowance(False, fLead)
                    AllowanceEventSource = ThreadEnums.EventSource.Setup
                End If
                AllowanceEventSource = ThreadEnums.EventSource.Setup
                UpdateSelectedAllowance()
                CurrentThreadIndex = DataGridViewThreads.SelectedRows.Item(0).Index
            End If
        Else
            If AllowanceSource IsNot Nothing Then
                'Selected Items = null
                SelectedThreadForm = Nothing
                SelectedAllowanceForm = Nothing
                UnFilterAllowance()
            End If
            ButtonImport.Enabled = False
            CurrentThreadIndex = -1
        End If

    End Sub

    ''' <summary>
    ''' Builds SelectedAllowanceForm from four numeric cells rounded to six decimals and echoes the
    ''' row ID. With no selection it echoes "" so InputParams drops the allowance, and
    ''' OnExpertSystemLaunch then uses a new AllowanceItem.
    ''' </summary>
    Private Sub UpdateSelectedAllowance()
        If Not DataGridViewAllowances.SelectedRows.Count = 0 Then
            If DataGridViewAllowances.SelectedRows.Item(0).Index <> -1 Then
                'Set globals
                Dim tRow As DataGridViewRow = DataGridViewAllowances.SelectedRows.Item(0)
                Dim it(3) As Double 'res
                Dim allowanceItemArr As String() = Launcher.mOp.EntityColumnName(ThreadEnums.Entity.AllowanceTableAttr)
                it(0) = Convert.ToDouble(Format(tRow.Cells(allowanceItemArr(0)).Value, "##,#0.000000"))
                it(1) = Convert.ToDouble(Format(tRow.Cells(allowanceItemArr(1)).Value, "##,#0.000000"))
                it(2) = Convert.ToDouble(Format(tRow.Cells(allowanceItemArr(2)).Value, "##,#0.000000"))
                it(3) = Convert.ToDouble(Format(tRow.Cells(allowanceItemArr(3)).Value, "##,#0.000000"))

                SelectedAllowanceForm = New AllowanceItem(tRow.Cells("ID").Value, it)

                'send event
                RaiseEvent ProvidedParamsChanged(ThreadEnums.Entity.AllowanceAttr, tRow.Cells("ID").Value)

                CurrentAllowanceIndex = DataGridViewAllowances.SelectedRows.Item(0).Index
            End If
        Else
            SelectedAllowanceForm = Nothing
            RaiseEvent ProvidedParamsChanged(ThreadEnums.Entity.AllowanceAttr, "")
            CurrentAllowanceIndex = -1
        End If

    End Sub

    ''' <summary>
    ''' Clicking the already-selected row deselects it: SelectionChanged did not run for that click,
    ''' so the flag is False and the index equals CurrentThreadIndex. Nominal diameter and lead go
    ''' back to -1 so the allowance filter is skipped. A click that moved the selection finds the
    ''' flag True and only resets it.
    ''' </summary>
    Private Sub DataGridViewThreads_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewThreads.CellClick
        If Not DataGridViewThreads.SelectedRows.Count = 0 Then
            If Not ThreadIndxChanged Then
                If DataGridViewThreads.SelectedRows.Item(0).Index = CurrentThreadIndex Then
                    CurrentThreadIndex = -1
                    DataGridViewThreads.ClearSelection()

                    fThreadNomDiamValue = -1
                    fLead = -1
                End If
                UpdateSelectedThread()
                ThreadIndxChanged = False
            Else
                ThreadIndxChanged = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like the thread handler, but leaves the flag True after processing, so the next click
    ''' without a selection change only resets it and deselecting the same row takes a further
    ''' click.
    ''' </summary>
    Private Sub DataGridViewAllowances_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewAllowances.CellClick
        If Not DataGridViewAllowances.SelectedRows.Count = 0 Then
            If Not AllowanceIndxChanged Then
                If DataGridViewAllowances.SelectedRows.Item(0).Index = CurrentAllowanceIndex Then
                    DataGridViewAllowances.ClearSelection()
                    'allowance selected again -> keep the thread -> deselect allowance
                    CurrentAllowanceIndex = -1
                End If
                UpdateSelectedAllowance()
                AllowanceIndxChanged = True
            Else
                AllowanceIndxChanged = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles the change first, then sets the flag for the CellClick that follows a mouse click.
    ''' </summary>
    Private Sub DataGridViewThreads_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridViewThreads.SelectionChanged
        GetThreadSelection()
        ThreadIndxChanged = True
    End Sub

    Private Sub DataGridViewAllowances_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridViewAllowances.SelectionChanged
        GetAllowanceSelection()
        AllowanceIndxChanged = True
    End Sub
#End Region

    ''' <summary>
    ''' Escape closes the form without setting DialogResult here.
    ''' </summary>
    Private Sub MainThreadDatabaseForm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Convert.ToChar(Keys.Escape) Then
            Me.Close()
        End If

    End Sub

End Class
