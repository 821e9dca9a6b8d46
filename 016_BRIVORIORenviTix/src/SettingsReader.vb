Imports BRIVORIO.RenviTix.Data
Imports BRIVORIO.RenviTix.RenviTix.Methods

''' <summary>
''' Main dialog of the Norrato wire-EDM database, shown by NorratoDBManager for the CAM host. The user
''' picks unit and database, then control, machine, wire, material, process, cleaning, technology,
''' workpiece thickness and surface finish; the cuts stored for the surface finish are the strategies
''' offered (StrategyItem: how many cuts). OK hands the chosen count of cuts on through OutputValues and
''' the chosen names and ids through InputParams, then raises ValueProvided. Items are added in the
''' custom database only (DataManager), the technology of a process described there (TechnologyType),
''' and the custom database reset from the default one (DatabaseCreator).
''' </summary>
Partial Public Class SettingsReader

    Public Event ValueProvided()

    ''' <summary>The open database. Shared: the pages (EditItem, AddItem, DatabaseCreator) reach it here.</summary>
    Public Shared Op As Operations
    Public InputParams As DBParams
    Public OutputValues() As ArrayList
    ''' <summary>The names the caller's DBParams held when the dialog opened, to choose them again.</summary>
    Private ReadOnly Previous As Hashtable
    ''' <summary>The Table member of each step of the chain.</summary>
    Private Shared ReadOnly LevelParams() As SelnoLia.Table = {SelnoLia.Table.Control, SelnoLia.Table.Machines, SelnoLia.Table.Wires, SelnoLia.Table.Materials, SelnoLia.Table.Process, SelnoLia.Table.Cleaning, SelnoLia.Table.Technology, SelnoLia.Table.WorkpieceThickness, SelnoLia.Table.SurfaceFinish}

#Region " Constructors "

    Public Sub New()
        Me.New(SelnoLia.Unit.Metric, Nothing, SelnoLia.DatabaseType.NorratoDefaultDatabase)
    End Sub

    Public Sub New(ByVal dbp As DBParams)
        Me.New(dbp.myUnit, dbp, dbp.DatabaseType)
    End Sub

    Public Sub New(ByVal unit As SelnoLia.Unit, ByVal dbp As DBParams, ByVal dType As SelnoLia.DatabaseType)
        InitializeComponent()
        InputParams = If(dbp, New DBParams)
        Previous = New Hashtable(InputParams.GetParamsHashTable())
        InitLevels(cbControl, cbMachine, cbWire, cbMaterial, cbProcess, cbCleaning, cbTechnology, cbThickness, cbSurfaceFinish)
        Loading = True
        cbUnit.Items.Add(New UnitManager(SelnoLia.Unit.Inch, dType))
        cbUnit.Items.Add(New UnitManager(SelnoLia.Unit.Metric, dType))
        cbUnit.SelectedIndex = unit
        cbDatabase.Items.Add(New DatabaseManager(SelnoLia.DatabaseType.NorratoDefaultDatabase))
        cbDatabase.Items.Add(New DatabaseManager(SelnoLia.DatabaseType.UserDefinedDatabase))
        cbDatabase.SelectedIndex = dType
        cbStrategy.DisplayMember = "ItemName"
        Loading = False
    End Sub

#End Region

#Region " Tables of the chain "

    ''' <summary>The tables of the chain, in the order the dialog walks them.</summary>
    Public Shared Function InitCrHashtable() As Hashtable
        Dim ht As New Hashtable
        ht.Add(0, "Control")
        ht.Add(1, "Machine Type")
        ht.Add(2, "Wire Type")
        ht.Add(3, "Material Type")
        ht.Add(4, "Process Type")
        ht.Add(5, "Cleaning Type")
        ht.Add(6, "Technology Type")
        ht.Add(7, "Workpiece Thickness")
        ht.Add(8, "Surface Finish")
        ht.Add(9, "Cuts")
        Return ht
    End Function

    ''' <summary>Each table's own key column.</summary>
    Public Shared Function InitIDHashtable() As Hashtable
        Dim ht As New Hashtable
        ht.Add("Control", "ControlID")
        ht.Add("Machine Type", "MachineID")
        ht.Add("Wire Type", "WireID")
        ht.Add("Material Type", "MaterialID")
        ht.Add("Process Type", "ProcessID")
        ht.Add("Cleaning Type", "CleaningID")
        ht.Add("Technology Type", "TechnologyID")
        ht.Add("Workpiece Thickness", "WorkpieceThicknessID")
        ht.Add("Surface Finish", "SurfaceFinishID")
        ht.Add("Cuts", "CutID")
        Return ht
    End Function

    ''' <summary>The key column a new row must hold before it is saved.</summary>
    Public Shared Function InitIDHashtable2() As Hashtable
        Return InitIDHashtable()
    End Function

    ''' <summary>
    ''' The column that holds the id of the item one step up. The wires stand on their own (no
    ''' entry): every machine offers all of them.
    ''' </summary>
    Public Shared Function InitRKHashtable() As Hashtable
        Dim ht As New Hashtable
        ht.Add("Machine Type", "ControlID")
        ht.Add("Material Type", "WireID")
        ht.Add("Process Type", "MaterialID")
        ht.Add("Cleaning Type", "ProcessID")
        ht.Add("Technology Type", "CleaningID")
        ht.Add("Workpiece Thickness", "TechnologyID")
        ht.Add("Surface Finish", "WorkpieceThicknessID")
        ht.Add("Cuts", "SurfaceFinishID")
        Return ht
    End Function

    ''' <summary>The column that names each row.</summary>
    Public Shared Function InitCDHashtable() As Hashtable
        Dim ht As New Hashtable
        ht.Add("Control", "ControlDescription")
        ht.Add("Machine Type", "MachineDescription")
        ht.Add("Wire Type", "WireDescription")
        ht.Add("Material Type", "MaterialDescription")
        ht.Add("Process Type", "ProcessDescription")
        ht.Add("Cleaning Type", "CleaningDescription")
        ht.Add("Technology Type", "TechnologyDescription")
        ht.Add("Workpiece Thickness", "WorkpieceThicknessDescription")
        ht.Add("Surface Finish", "SurfaceFinishDescription")
        ht.Add("Cuts", "Cuts")
        Return ht
    End Function

    ''' <summary>How EditItem reads and shows each table's names.</summary>
    Public Shared Function InitTPHashtable() As Hashtable
        Dim ht As New Hashtable
        For Each table As String In InitCrHashtable().Values
            ht.Add(table, SelnoLia.EntityType.eString)
        Next
        ht("Workpiece Thickness") = SelnoLia.EntityType.eDouble
        ht("Cuts") = SelnoLia.EntityType.eInteger
        Return ht
    End Function

    ''' <summary>The rows of each table under the items chosen now (full columns).</summary>
    Public Shared Function InitDTHashtable() As Hashtable
        Dim ht As New Hashtable
        ht.Add("Control", Op.ControlKey)
        ht.Add("Machine Type", Op.MachineKey)
        ht.Add("Wire Type", Op.WireKey)
        ht.Add("Material Type", Op.MaterialKey)
        ht.Add("Process Type", Op.ProcessKey)
        ht.Add("Cleaning Type", Op.CleaningKey)
        ht.Add("Technology Type", Op.TechnologyKey)
        ht.Add("Workpiece Thickness", Op.WorkpieceThicknessKey)
        ht.Add("Surface Finish", Op.SurfaceFinshKey)
        ht.Add("Cuts", Op.CutsKey)
        Return ht
    End Function

#End Region

#Region " The chain "

    Private Function SortedView(ByVal dt As DataTable, ByVal column As String) As DataView
        Return New DataView(dt.Copy(), "", column, DataViewRowState.CurrentRows)
    End Function

    Private Function PreviousName(ByVal level As Integer) As String
        Return CStr(Previous(CInt(LevelParams(level))))
    End Function

    Private Sub OnParamsChanged(ByVal level As Integer, ByVal name As String, ByVal id As String)
        InputParams.Add(LevelParams(level), name, id)
    End Sub

    ''' <summary>The cuts stored for the surface finish, each a strategy of that many cuts.</summary>
    Private Sub ShowCuts(ByVal dt As DataTable)
        Dim cuts As DataView = SortedView(dt, "Cuts")
        DataGridViewCuts.DataSource = cuts
        For Each column As DataGridViewColumn In DataGridViewCuts.Columns
            column.Visible = (column.Name = "Cuts")
        Next
        Dim strategies As New List(Of StrategyItem)
        For i As Integer = 0 To cuts.Count - 1
            strategies.Add(New StrategyItem With {.ItemIndex = i, .ItemName = mGlobalRes.SeylSpecRes("Cuts") & " " & CStr(cuts(i)("Cuts")), .CutsCount = CStr(cuts(i)("Cuts"))})
        Next
        cbStrategy.DataSource = strategies
        Dim index As Integer = cbStrategy.FindStringExact(CStr(Previous(CInt(SelnoLia.Table.Strategy))))
        If index >= 0 Then cbStrategy.SelectedIndex = index
    End Sub

#End Region

#Region " Database "

    Private ReadOnly Property SelectedDatabase() As SelnoLia.DatabaseType
        Get
            Return CType(CInt(CType(cbDatabase.SelectedItem, DatabaseManager).Index), SelnoLia.DatabaseType)
        End Get
    End Property

    ''' <summary>Opens the database of the chosen type and fills the chain from its controls.</summary>
    Private Sub OpenDatabase()
        If Operations.conn IsNot Nothing Then Operations.conn.Close()
        Op = New Operations(SelectedDatabase)
        If Operations.conn Is Nothing Then Exit Sub
        Try
            Operations.conn.Open()
        Catch ex As Exception
            MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess4"), mGlobalRes.SeylSpecRes("NorratoDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ExpertSystem.MainDocUnit = CType(cbUnit.SelectedItem, UnitManager).SelectedUnit
        InputParams.myUnit = ExpertSystem.MainDocUnit
        InputParams.Add(SelnoLia.Table.Unit, CType(cbUnit.SelectedItem, UnitManager).SelectedUnitName)
        InputParams.Add(SelnoLia.Table.Database, SelectedDatabase)
        LoadLevel(0)
    End Sub

    ''' <summary>Items are changed in the custom database only.</summary>
    Private Function CanEdit() As Boolean
        If SelectedDatabase = SelnoLia.DatabaseType.UserDefinedDatabase Then Return True
        MessageBox.Show(mGlobalRes.SeylSpecRes("SettingsReaderEditMess"), mGlobalRes.SeylSpecRes("NorratoDatabaseWarning"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return False
    End Function

    ''' <summary>
    ''' Opens DataManager on the table of step level, for the item chosen one step up, then fills the
    ''' step again.
    ''' </summary>
    Private Sub AddItems(ByVal level As Integer)
        If Not CanEdit() Then Exit Sub
        If level > 0 AndAlso InitRKHashtable().Contains(InitCrHashtable()(level)) AndAlso IsBlank(level - 1) Then
            MessageBox.Show(mGlobalRes.SeylSpecRes("SettingsReaderFillMess"), mGlobalRes.SeylSpecRes("NorratoDatabaseWarning"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim data As DatabaseData
        Select Case level
            Case 0 : data = New ControlData
            Case 1 : data = New MachineData
            Case 2 : data = New WireData
            Case 3 : data = New WorkPieceMaterialData
            Case 4 : data = New ProcessData
            Case 5 : data = New CleaningData
            Case 6 : data = New TechnologyData
            Case 7 : data = New WorkpieceThicknessData
            Case Else : data = New SurfaceFinishData
        End Select
        data.LocalTable = CType(InitDTHashtable()(data.TableName), DataTable)
        data.LocalDv = Operations.mainDs.DefaultViewManager.CreateDataView(data.LocalTable.Copy())
        data.GlobalDv = Op.LoadByName(data.TableName, data.ColumnDescription)
        data.GlobalTable = data.GlobalDv.Table
        If data.ColumnRelKeyID <> "" Then
            data.ItemName = SelectedName(level - 1)
            data.ItemID = SelectedId(level - 1)
        End If
        If New DataManager(data).ShowDialog(Me) = DialogResult.OK Then LoadLevel(level)
    End Sub

    Private Sub ButtonAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddControl.Click, btnAddMachine.Click, btnAddWire.Click, btnAddMaterial.Click, btnAddProcess.Click, btnAddCleaning.Click, btnAddTechnology.Click, btnAddThickness.Click, btnAddSurfaceFinish.Click
        AddItems(Array.IndexOf(New Button() {btnAddControl, btnAddMachine, btnAddWire, btnAddMaterial, btnAddProcess, btnAddCleaning, btnAddTechnology, btnAddThickness, btnAddSurfaceFinish}, sender))
    End Sub

    ''' <summary>
    ''' Describes the technology of the chosen process (TechnologyType): edits the chosen technology's
    ''' text, or makes a new one under the chosen cleaning, and saves it.
    ''' </summary>
    Private Sub ButtonTechnology_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonTechnology.Click
        If Not CanEdit() Then Exit Sub
        If IsBlank(5) Then
            MessageBox.Show(mGlobalRes.SeylSpecRes("SettingsReaderFillMess"), mGlobalRes.SeylSpecRes("NorratoDatabaseWarning"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim form As TechnologyType
        If IsBlank(6) Then
            form = New TechnologyType(SelectedId(4))
        Else
            ' The chosen row as stored, in a table of the stored table's name, so the save updates it.
            Dim chosen As DataTable = Op.TechnologyKey.Clone()
            chosen.ImportRow(Op.TechnologyKey.Select("TechnologyID = '" & SelectedId(6).Replace("'", "''") & "'")(0))
            form = New TechnologyType(SelectedId(4), SelectedName(6), chosen)
        End If
        If form.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim table As DataTable = form.CurrentDt
        If Not table.Columns.Contains("CleaningID") Then table.Columns.Add("CleaningID", GetType(String))
        For Each row As DataRow In table.Select("", "", DataViewRowState.Added)
            row("CleaningID") = SelectedId(5)
        Next
        Operations.UpdateDatabase(table)
        LoadLevel(6)
    End Sub

    ''' <summary>Resets the custom database from the default one (DatabaseCreator), then opens it again.</summary>
    Private Sub ButtonReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonReset.Click
        Dim creator As New DatabaseCreator()
        If Operations.conn IsNot Nothing Then Operations.conn.Close()
        creator.ShowDialog(Me)
        OpenDatabase()
    End Sub

#End Region

#Region " OK and Cancel "

    ''' <summary>One list holding the count of cuts of the chosen strategy.</summary>
    Private Sub OnExpertSystemLaunch()
        Dim strategy As StrategyItem = CType(cbStrategy.SelectedItem, StrategyItem)
        OutputValues = {New ArrayList From {CDbl(strategy.CutsCount)}}
        InputParams.Add(SelnoLia.Table.Strategy, strategy.ItemName, strategy.ItemIndex.ToString())
        InputParams.Add(SelnoLia.Table.NumberOfCuts, strategy.CutsCount, CStr(CType(DataGridViewCuts.DataSource, DataView)(strategy.ItemIndex)("CutID")))
        RaiseEvent ValueProvided()
    End Sub

    Private Sub buttonOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonOk.Click
        If cbStrategy.SelectedItem Is Nothing Then
            MessageBox.Show(mGlobalRes.SeylSpecRes("SettingsReaderCutMess"), mGlobalRes.SeylSpecRes("NorratoDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        OnExpertSystemLaunch()
        DialogResult = DialogResult.OK
    End Sub

#End Region

End Class
