Imports BRIVORIO.VallaNix.VallaNix.Data
Imports BRIVORIO.VallaNix.VallaNix.Methods

''' <summary>
''' Main dialog of the Selvotro wire-EDM database, shown by SelvotroDBManager for the CAM host or on its
''' own by SelvotroDatabaseStartUp. The user picks unit and database, then machine, wire, material,
''' machining method, workpiece thickness, angle and tolerance; the standard cuts of the tolerance show
''' in the grid and the strategy says how many of them are cut. OK hands the cuts on through
''' OutputValues (E-pack, feedrate, offset per cut; this database keeps no feedrate) and the chosen
''' names and ids through InputParams, then raises ValueProvided. Items are added in the custom
''' database only (DataManager), cuts edited there (CutsItems), and the custom database reset from
''' the default one (DatabaseCreator).
''' </summary>
Partial Public Class SettingsReader

    Public Event ValueProvided()

    ''' <summary>The open database. Shared: the pages (AddItem, EditItem, DatabaseCreator) reach it here.</summary>
    Public Shared Op As Operations
    Public InputParams As DBParams
    Public OutputValues() As ArrayList
    ''' <summary>The names the caller's DBParams held when the dialog opened, to choose them again.</summary>
    Private ReadOnly Previous As Hashtable
    Private Cuts As DataView

#Region " Constructors "

    Public Sub New()
        Me.New(SelvotroEnums.Unit.Inch)
    End Sub

    Public Sub New(ByVal unit As SelvotroEnums.Unit)
        Me.New(unit, Nothing, SelvotroEnums.DatabaseType.SelvotroDefaultDatabase)
    End Sub

    Public Sub New(ByVal unit As SelvotroEnums.Unit, ByVal dbp As DBParams, ByVal dType As SelvotroEnums.DatabaseType)
        InitializeComponent()
        InputParams = If(dbp, New DBParams)
        Previous = New Hashtable(InputParams.GetParamsHashTable())
        InitLevels(cbMachine, cbWire, cbMaterial, cbMachiningMethod, cbThickness, cbAngle, cbTolerance)
        Loading = True
        cbUnit.Items.Add(New UnitManager(SelvotroEnums.Unit.Inch, dType))
        cbUnit.Items.Add(New UnitManager(SelvotroEnums.Unit.Metric, dType))
        cbUnit.SelectedIndex = unit
        cbDatabase.Items.Add(New DatabaseManager(SelvotroEnums.DatabaseType.SelvotroDefaultDatabase))
        cbDatabase.Items.Add(New DatabaseManager(SelvotroEnums.DatabaseType.UserDefinedDatabase))
        cbDatabase.SelectedIndex = dType
        Loading = False
    End Sub

#End Region

#Region " Tables of the chain "

    ''' <summary>The tables of the chain, in the order the dialog walks them.</summary>
    Public Shared Function InitCrHashtable() As Hashtable
        Dim ht As New Hashtable
        ht.Add(0, "Machines")
        ht.Add(1, "Wire Types")
        ht.Add(2, "Material Type")
        ht.Add(3, "Machining Method")
        ht.Add(4, "Workpiece Thickness")
        ht.Add(5, "Angle")
        ht.Add(6, "Tolerance")
        ht.Add(7, "Standard Cuts")
        Return ht
    End Function

    ''' <summary>Each table's own key column.</summary>
    Public Shared Function InitIDHashtable() As Hashtable
        Dim ht As New Hashtable
        ht.Add("Machines", "MachineID")
        ht.Add("Wire Types", "WireID")
        ht.Add("Material Type", "MaterialID")
        ht.Add("Machining Method", "MachiningMethodID")
        ht.Add("Workpiece Thickness", "WorkpieceThicknessID")
        ht.Add("Angle", "AngleID")
        ht.Add("Tolerance", "ToleranceID")
        ht.Add("Standard Cuts", "CutID")
        Return ht
    End Function

    ''' <summary>The key column a new row must hold before it is saved.</summary>
    Public Shared Function InitIDHashtable2() As Hashtable
        Return InitIDHashtable()
    End Function

    ''' <summary>The column that holds the id of the item one step up (Tolerance: the angle's).</summary>
    Public Shared Function InitRKHashtable() As Hashtable
        Dim ht As New Hashtable
        ht.Add("Wire Types", "MachineID")
        ht.Add("Material Type", "WireID")
        ht.Add("Machining Method", "MaterialID")
        ht.Add("Workpiece Thickness", "MachiningMethodID")
        ht.Add("Angle", "WorkpieceThicknessID")
        ht.Add("Tolerance", "MatThicknessID")
        ht.Add("Standard Cuts", "ToleranceID")
        Return ht
    End Function

    ''' <summary>The column that names each row.</summary>
    Public Shared Function InitCDHashtable() As Hashtable
        Dim ht As New Hashtable
        ht.Add("Machines", "MachineDescription")
        ht.Add("Wire Types", "WireDescription")
        ht.Add("Material Type", "MaterialDescription")
        ht.Add("Machining Method", "MachiningMethodDescription")
        ht.Add("Workpiece Thickness", "WorkpieceThicknessDescription")
        ht.Add("Angle", "AngleDescription")
        ht.Add("Tolerance", "Tolerance")
        ht.Add("Standard Cuts", "CutNumber")
        Return ht
    End Function

    ''' <summary>The rows of each table under the items chosen now (full columns).</summary>
    Public Shared Function InitDTHashtable() As Hashtable
        Dim ht As New Hashtable
        ht.Add("Machines", Op.MachineKey)
        ht.Add("Wire Types", Op.WireKey)
        ht.Add("Material Type", Op.WorkpieceKey)
        ht.Add("Machining Method", Op.MachiningMethodKey)
        ht.Add("Workpiece Thickness", Op.ThicknessKey)
        ht.Add("Angle", Op.AngleKey)
        ht.Add("Tolerance", Op.FinishKey)
        ht.Add("Standard Cuts", Op.CutsKey)
        Return ht
    End Function

    ''' <summary>The different names each table holds.</summary>
    Public Shared Function InitDVHashtable() As Hashtable
        Dim ht As New Hashtable
        Dim cd As Hashtable = InitCDHashtable()
        For Each table As String In cd.Keys
            ht.Add(table, Op.LoadByName(table, CStr(cd(table))))
        Next
        Return ht
    End Function

    ''' <summary>An empty table of dt's columns, for a table named in myht; it is kept there.</summary>
    Public Shared Function CreateDefaultTable(ByVal dt As DataTable, ByVal myht As Hashtable) As DataTable
        Dim tab As New DataTable(dt.TableName)
        If myht.Contains(dt.TableName) Then
            For Each col As DataColumn In dt.Columns
                tab.Columns.Add(col.ColumnName, col.DataType)
            Next
            myht(dt.TableName) = tab
        End If
        Return tab
    End Function

#End Region

#Region " The chain "

    Private Function SortedView(ByVal dt As DataTable, ByVal column As String) As DataView
        Return dt.NaturalSort(column)
    End Function

    Private Function PreviousName(ByVal level As Integer) As String
        Return CStr(Previous(level))
    End Function

    ''' <summary>The steps are numbered as the Table members Machines to Tolerance.</summary>
    Private Sub OnParamsChanged(ByVal level As Integer, ByVal name As String, ByVal id As String)
        InputParams.Add(CType(level, SelvotroEnums.Table), name, id)
    End Sub

    ''' <summary>Shows the cuts of the tolerance and offers one strategy per count of cuts.</summary>
    Private Sub ShowCuts(ByVal dt As DataTable)
        Cuts = dt.Copy().DefaultView
        Cuts.Sort = "CutNumber"
        DataGridViewCuts.DataSource = Cuts
        For Each column As DataGridViewColumn In DataGridViewCuts.Columns
            column.Visible = (column.Name = "EPAC" OrElse column.Name = "Offset")
        Next
        Dim count As Integer = 0
        If Not IsBlank(Levels.Length - 1) Then count = Op.GetCutsCountByToleranceId("Standard Cuts", "ToleranceID", SelectedId(Levels.Length - 1))
        cbStrategy.DataSource = Convert(count)
        If count > 0 Then
            Dim index As Integer = cbStrategy.FindStringExact(CStr(Previous(CInt(SelvotroEnums.Table.Strategy))))
            cbStrategy.SelectedIndex = If(index < 0, count - 1, index)
        End If
    End Sub

#End Region

#Region " Database "

    Private ReadOnly Property SelectedUnit() As SelvotroEnums.Unit
        Get
            Return CType(cbUnit.SelectedItem, UnitManager).SelectedUnit
        End Get
    End Property

    Private ReadOnly Property SelectedDatabase() As SelvotroEnums.DatabaseType
        Get
            Return CType(CInt(CType(cbDatabase.SelectedItem, DatabaseManager).Index), SelvotroEnums.DatabaseType)
        End Get
    End Property

    ''' <summary>Opens the database of the chosen unit and type and fills the chain from its machines.</summary>
    Private Sub OpenDatabase()
        If Operations.conn IsNot Nothing Then Operations.conn.Close()
        Op = New Operations(SelectedUnit, SelectedDatabase)
        If Operations.conn Is Nothing Then Exit Sub
        Try
            Operations.conn.Open()
        Catch ex As Exception
            MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess4"), mGlobalRes.SeylSpecRes("SelvotroDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        InputParams.Add(SelvotroEnums.Table.Unit, SelectedUnit)
        InputParams.Add(SelvotroEnums.Table.Database, SelectedDatabase)
        LoadLevel(0)
    End Sub

    ''' <summary>Items and cuts are changed in the custom database only.</summary>
    Private Function CanEdit() As Boolean
        If SelectedDatabase = SelvotroEnums.DatabaseType.UserDefinedDatabase Then Return True
        MessageBox.Show(mGlobalRes.SeylSpecRes("SettingsReader_MessageBoxMess1"), mGlobalRes.SeylSpecRes("SelvotroDatabaseWarning"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return False
    End Function

    ''' <summary>
    ''' Opens DataManager on the table of step level, for the item chosen one step up, then fills the
    ''' step again.
    ''' </summary>
    Private Sub AddItems(ByVal level As Integer)
        If Not CanEdit() Then Exit Sub
        If level > 0 AndAlso IsBlank(level - 1) Then
            MessageBox.Show(mGlobalRes.SeylSpecRes("SettingsReaderFillMess" & (level - 1).ToString()), mGlobalRes.SeylSpecRes("SelvotroDatabaseWarning"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim manager As DataManager = Nothing
        Select Case level
            Case 0 : manager = New DataManager(ItemData(New MachineData, level))
            Case 1 : manager = New DataManager(ItemData(New WireSpecData, level))
            Case 2 : manager = New DataManager(ItemData(New WorkPieceMaterialData, level))
            Case 3 : manager = New DataManager(ItemData(New MachiningMethodData, level))
            Case 4 : manager = New DataManager(ItemData(New WorkpieceThicknessData, level))
            Case 5 : manager = New DataManager(ItemData(New AngleData, level))
            Case 6 : manager = New DataManager(ItemData(New ToleranceData, level))
        End Select
        If manager.ShowDialog(Me) = DialogResult.OK Then LoadLevel(level)
    End Sub

    ''' <summary>The table's rows under the chosen item (local) and all its names (global).</summary>
    Private Function ItemData(Of T As DatabaseData)(ByVal data As T, ByVal level As Integer) As T
        data.LocalTable = CType(InitDTHashtable()(data.TableName), DataTable)
        data.LocalDv = Operations.mainDs.DefaultViewManager.CreateDataView(data.LocalTable.Copy())
        data.GlobalDv = Op.LoadByName(data.TableName, data.ColumnDescription)
        data.GlobalTable = data.GlobalDv.Table
        If level > 0 Then
            data.ItemName = SelectedName(level - 1)
            data.ItemID = SelectedId(level - 1)
        End If
        Return data
    End Function

    Private Sub ButtonAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddMachine.Click, btnAddWire.Click, btnAddMaterial.Click, btnAddMachiningMethod.Click, btnAddThickness.Click, btnAddAngle.Click, btnAddTolerance.Click
        AddItems(Array.IndexOf(New Button() {btnAddMachine, btnAddWire, btnAddMaterial, btnAddMachiningMethod, btnAddThickness, btnAddAngle, btnAddTolerance}, sender))
    End Sub

    ''' <summary>Edits the standard cuts of the chosen tolerance (CutsItems) and saves them.</summary>
    Private Sub ButtonCuts_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCuts.Click
        If Not CanEdit() Then Exit Sub
        If IsBlank(Levels.Length - 1) Then
            MessageBox.Show(mGlobalRes.SeylSpecRes("SettingsReaderFillMess6"), mGlobalRes.SeylSpecRes("SelvotroDatabaseWarning"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim toleranceId As String = SelectedId(Levels.Length - 1)
        Dim edit As Boolean = Op.CutsKey.Rows.Count > 0
        Dim form As CutsItems
        If edit Then form = New CutsItems(Op.CutsKey.Copy().DefaultView, toleranceId) Else form = New CutsItems(toleranceId)
        If form.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        If MessageBox.Show(mGlobalRes.SeylSpecRes("SettingsReaderDatabaseMess"), mGlobalRes.SeylSpecRes("SelvotroDatabaseWarning"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        Try
            If edit Then
                Dim allCuts As DataTable = Operations.LoadTableByName("Standard Cuts", "CutNumber").Table
                allCuts.Merge(form.CurrentDt)
                Operations.UpdateDatabase(allCuts)
            Else
                Operations.UpdateDatabase(form.CurrentDt)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, mGlobalRes.SeylSpecRes("SelvotroDatabaseWarning"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        LoadLevel(Levels.Length)
    End Sub

    ''' <summary>Resets a custom database from the default one (DatabaseCreator), then opens it again.</summary>
    Private Sub ButtonReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonReset.Click
        Dim creator As New DatabaseCreator(CType(cbUnit.SelectedItem, UnitManager))
        If Operations.conn IsNot Nothing Then Operations.conn.Close()
        creator.ShowDialog(Me)
        OpenDatabase()
    End Sub

#End Region

#Region " OK and Cancel "

    ''' <summary>One list of E-pack, feedrate and offset for each cut of the strategy.</summary>
    Private Sub OnExpertSystemLaunch()
        Dim count As Integer = cbStrategy.SelectedIndex + 1
        ReDim OutputValues(count - 1)
        For i As Integer = 0 To count - 1
            Dim offset As Object = Cuts(i)("Offset")
            OutputValues(i) = New ArrayList From {CDbl(Cuts(i)("EPAC")), 0.0, If(IsDBNull(offset), 0.0, CDbl(offset))}
        Next
        InputParams.Add(SelvotroEnums.Table.Strategy, cbStrategy.Text, count.ToString())
        RaiseEvent ValueProvided()
    End Sub

    Private Sub buttonOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonOk.Click
        If Cuts Is Nothing OrElse Cuts.Count = 0 Then
            MessageBox.Show(mGlobalRes.SeylSpecRes("SettingsReaderCutMess"), mGlobalRes.SeylSpecRes("SelvotroDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        OnExpertSystemLaunch()
        DialogResult = DialogResult.OK
        ' Started as a program (Application.Run) the window is not modal and DialogResult does not close it.
        Close()
    End Sub

#End Region

End Class
