Imports BRIVORIO.AlviLia.AlviLia.Methods

''' <summary>
''' Main dialog of the Fenrilia wire-EDM database, shown by FenriliaDBManager for the CAM host. The user
''' picks unit and database, then machine, wire, material, process, taper, material thickness and
''' tolerance; the standard cuts of the tolerance show in the grid and the strategy says how many of
''' them are cut. OK hands the cuts on through OutputValues (E-pack, feedrate, offset per cut) and the
''' chosen names and ids through InputParams, then raises ValueProvided. The custom database of a unit
''' is reset from the default one with DatabaseCreator.
''' </summary>
Partial Public Class SettingsReader

    Public Event ValueProvided()

    ''' <summary>The open database. Shared: DatabaseCreator reaches its folders here.</summary>
    Public Shared Op As Operations
    Public InputParams As DBParams
    Public OutputValues() As ArrayList
    ''' <summary>The names the caller's DBParams held when the dialog opened, to choose them again.</summary>
    Private ReadOnly Previous As Hashtable
    Private Cuts As DataView

    Public Sub New(ByVal unit As FenriliaEnums.Unit)
        Me.New(unit, Nothing, FenriliaEnums.DatabaseType.FenriliaDefaultDatabase)
    End Sub

    Public Sub New(ByVal unit As FenriliaEnums.Unit, ByVal dbp As DBParams, ByVal dType As FenriliaEnums.DatabaseType)
        InitializeComponent()
        InputParams = If(dbp, New DBParams)
        Previous = New Hashtable(InputParams.GetParamsHashTable())
        InitLevels(cbMachine, cbWire, cbMaterial, cbProcess, cbTaper, cbThickness, cbTolerance)
        Loading = True
        For Each u As FenriliaEnums.Unit In {FenriliaEnums.Unit.Inch, FenriliaEnums.Unit.Metric, FenriliaEnums.Unit.MetricUSA}
            cbUnit.Items.Add(New UnitManager(u, dType))
        Next
        cbUnit.SelectedIndex = unit
        cbDatabase.Items.Add(New DatabaseManager(FenriliaEnums.DatabaseType.FenriliaDefaultDatabase))
        cbDatabase.Items.Add(New DatabaseManager(FenriliaEnums.DatabaseType.UserDefinedDatabase))
        cbDatabase.SelectedIndex = dType
        Loading = False
    End Sub

#Region " Tables of the chain "

    ''' <summary>The tables of the chain, in the order the dialog walks them.</summary>
    Public Shared Function InitCrHashtable() As Hashtable
        Dim ht As New Hashtable
        ht.Add(0, "Machines")
        ht.Add(1, "Wire Types")
        ht.Add(2, "Material Type")
        ht.Add(3, "Process")
        ht.Add(4, "Taper")
        ht.Add(5, "Material Thickness")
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
        ht.Add("Process", "ProcessID")
        ht.Add("Taper", "TaperID")
        ht.Add("Material Thickness", "MatThicknessID")
        ht.Add("Tolerance", "ToleranceID")
        ht.Add("Standard Cuts", "CutID")
        Return ht
    End Function

    ''' <summary>The column that holds the id of the item one step up.</summary>
    Public Shared Function InitRKHashtable() As Hashtable
        Dim ht As New Hashtable
        ht.Add("Wire Types", "MachineID")
        ht.Add("Material Type", "WireID")
        ht.Add("Process", "MaterialID")
        ht.Add("Taper", "ProcessID")
        ht.Add("Material Thickness", "TaperID")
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
        ht.Add("Process", "ProcessDescription")
        ht.Add("Taper", "TaperAngle")
        ht.Add("Material Thickness", "MatThicknessDescription")
        ht.Add("Tolerance", "Tolerance")
        ht.Add("Standard Cuts", "CutNumber")
        Return ht
    End Function

    ''' <summary>The rows of each table under the items chosen now.</summary>
    Public Shared Function InitDTHashtable() As Hashtable
        Dim ht As New Hashtable
        ht.Add("Machines", Op.MachineKey)
        ht.Add("Wire Types", Op.WireKey)
        ht.Add("Material Type", Op.WorkpieceKey)
        ht.Add("Process", Op.ProcessKey)
        ht.Add("Taper", Op.TaperKey)
        ht.Add("Material Thickness", Op.MaterialThicknessKey)
        ht.Add("Tolerance", Op.ToleranceKey)
        ht.Add("Standard Cuts", Op.CutsKey)
        Return ht
    End Function

#End Region

#Region " The chain "

    Private Function SortedView(ByVal dt As DataTable, ByVal column As String) As DataView
        Return NaturalSort(dt, column)
    End Function

    Private Function PreviousName(ByVal level As Integer) As String
        Return CStr(Previous(level))
    End Function

    ''' <summary>The steps are numbered as the Table members Machines to Tolerance.</summary>
    Private Sub OnParamsChanged(ByVal level As Integer, ByVal name As String, ByVal id As String)
        InputParams.Add(CType(level, FenriliaEnums.Table), name, id)
    End Sub

    ''' <summary>Shows the cuts of the tolerance and offers one strategy per count of cuts.</summary>
    Private Sub ShowCuts(ByVal dt As DataTable)
        Cuts = New DataView(dt.Copy(), "", "CutNumber", DataViewRowState.CurrentRows)
        DataGridViewCuts.DataSource = Cuts
        For Each column As DataGridViewColumn In DataGridViewCuts.Columns
            column.Visible = (column.Name = "EPAC" OrElse column.Name = "Feedrate" OrElse column.Name = "Offset")
        Next
        cbStrategy.DataSource = Convert(Cuts.Count)
        If Cuts.Count > 0 Then
            Dim index As Integer = cbStrategy.FindStringExact(CStr(Previous(CInt(FenriliaEnums.Table.Strategy))))
            cbStrategy.SelectedIndex = If(index < 0, Cuts.Count - 1, index)
        End If
    End Sub

#End Region

#Region " Database "

    Private ReadOnly Property SelectedUnit() As FenriliaEnums.Unit
        Get
            Return CType(cbUnit.SelectedItem, UnitManager).SelectedUnit
        End Get
    End Property

    Private ReadOnly Property SelectedDatabase() As FenriliaEnums.DatabaseType
        Get
            Return CType(CInt(CType(cbDatabase.SelectedItem, DatabaseManager).Index), FenriliaEnums.DatabaseType)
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
            MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess4"), mGlobalRes.SeylSpecRes("FenriliaDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        InputParams.Add(FenriliaEnums.Table.Unit, SelectedUnit)
        InputParams.Add(FenriliaEnums.Table.Database, SelectedDatabase)
        LoadLevel(0)
    End Sub

    ''' <summary>Resets a custom database from the default one (DatabaseCreator), then opens the chosen one again.</summary>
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
            OutputValues(i) = New ArrayList From {CDbl(Cuts(i)("EPAC")), CDbl(Cuts(i)("Feedrate")), If(IsDBNull(offset), 0.0, CDbl(offset))}
        Next
        InputParams.Add(FenriliaEnums.Table.Strategy, cbStrategy.Text, count.ToString())
        RaiseEvent ValueProvided()
    End Sub

    Private Sub buttonOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonOk.Click
        If Cuts Is Nothing OrElse Cuts.Count = 0 Then
            MessageBox.Show(mGlobalRes.SeylSpecRes("SettingsReaderCutMess"), mGlobalRes.SeylSpecRes("FenriliaDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        OnExpertSystemLaunch()
        DialogResult = DialogResult.OK
    End Sub

#End Region

End Class
