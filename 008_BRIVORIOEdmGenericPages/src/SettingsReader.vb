Imports BRIVORIO.EdmGeneric_Pages.EdmGeneric_Pages.Methods

''' <summary>
''' Main window of the Generic EDM database program (EdmGenericDatabaseStartUp): the user picks unit and
''' database, then machine, wire, material, process, taper, material thickness and tolerance; the
''' standard cuts of the tolerance (E-pack, feedrate, offset) show in the grid. In the custom database
''' the cuts of the tolerance are edited with CutsItems and saved.
''' </summary>
Partial Public Class SettingsReader

    ''' <summary>The open database. Shared: Operations' save reaches the tables' keys here.</summary>
    Public Shared Op As Operations

    Public Sub New()
        InitializeComponent()
        InitLevels(cbMachine, cbWire, cbMaterial, cbProcess, cbTaper, cbThickness, cbTolerance)
        Loading = True
        cbUnit.Items.AddRange({mGlobalRes.SeylSpecRes("Inch"), mGlobalRes.SeylSpecRes("Metric")})
        cbUnit.SelectedIndex = EdmGenericEnums.Unit.Metric
        cbDatabase.Items.AddRange({mGlobalRes.SeylSpecRes("DefaultText"), mGlobalRes.SeylSpecRes("CustomText")})
        cbDatabase.SelectedIndex = EdmGenericEnums.DatabaseType.EdmGenericDefaultDatabase
        Loading = False
    End Sub

#Region " Tables of the chain "

    ''' <summary>The tables of the chain, in the order the window walks them.</summary>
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

    ''' <summary>The key column a new row must hold before it is saved.</summary>
    Public Shared Function InitIDHashtable2() As Hashtable
        Return InitIDHashtable()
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
        ht.Add("Tolerance", Op.FinishKey)
        ht.Add("Standard Cuts", Op.CutsKey)
        Return ht
    End Function

#End Region

#Region " The chain "

    Private Function SortedView(ByVal dt As DataTable, ByVal column As String) As DataView
        Return New DataView(dt.Copy(), "", column, DataViewRowState.CurrentRows)
    End Function

    Private Function PreviousName(ByVal level As Integer) As String
        Return ""
    End Function

    Private Sub OnParamsChanged(ByVal level As Integer, ByVal name As String, ByVal id As String)
    End Sub

    ''' <summary>Shows the standard cuts of the tolerance in cut order.</summary>
    Private Sub ShowCuts(ByVal dt As DataTable)
        DataGridViewCuts.DataSource = New DataView(dt.Copy(), "", "CutNumber", DataViewRowState.CurrentRows)
        For Each column As DataGridViewColumn In DataGridViewCuts.Columns
            column.Visible = (column.Name = "EPAC" OrElse column.Name = "Feedrate" OrElse column.Name = "Offset")
        Next
    End Sub

#End Region

#Region " Database "

    ''' <summary>Opens the database of the chosen unit and type and fills the chain from its machines.</summary>
    Private Sub OpenDatabase()
        If Operations.conn IsNot Nothing Then Operations.conn.Close()
        Op = New Operations(CType(cbUnit.SelectedIndex, EdmGenericEnums.Unit), CType(cbDatabase.SelectedIndex, EdmGenericEnums.DatabaseType))
        If Operations.conn Is Nothing Then Exit Sub
        Try
            Operations.conn.Open()
        Catch ex As Exception
            MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess4"), mGlobalRes.SeylSpecRes("EdmGenericDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        LoadLevel(0)
    End Sub

    ''' <summary>Edits the standard cuts of the chosen tolerance (CutsItems) and saves them, in the custom database only.</summary>
    Private Sub ButtonCuts_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCuts.Click
        If cbDatabase.SelectedIndex <> EdmGenericEnums.DatabaseType.UserDefinedDatabase Then
            MessageBox.Show(mGlobalRes.SeylSpecRes("SettingsReaderEditMess"), mGlobalRes.SeylSpecRes("EdmGenericDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If IsBlank(Levels.Length - 1) Then
            MessageBox.Show(mGlobalRes.SeylSpecRes("SettingsReaderFillMess"), mGlobalRes.SeylSpecRes("EdmGenericDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim toleranceId As String = SelectedId(Levels.Length - 1)
        Dim edit As Boolean = Op.CutsKey.Rows.Count > 0
        Dim form As CutsItems
        If edit Then form = New CutsItems(Op.CutsKey.Copy().DefaultView, toleranceId) Else form = New CutsItems(toleranceId)
        If form.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        If edit Then
            Dim allCuts As DataTable = Operations.LoadTableByName("Standard Cuts", "CutNumber").Table
            allCuts.Merge(form.CurrentDt)
            Operations.UpdateDatabase(allCuts)
        Else
            Operations.UpdateDatabase(form.CurrentDt)
        End If
        LoadLevel(Levels.Length)
    End Sub

    Private Sub buttonOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonOk.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

#End Region

End Class
