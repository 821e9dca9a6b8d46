Imports BRIVORIO.Fanuc_Pages.Fanuc_Pages.Methods

''' <summary>
''' Main window of the Fanuc EDM database program (FanucDatabaseStartUp): the user picks unit and
''' database, then wire, material, material thickness, number of cuts and cutting conditions; the
''' standard cuts of the conditions (E-pack numbers) show in the grid. In the custom database the cuts
''' of the conditions are edited with CutsItems (as many as the number of cuts) and saved.
''' </summary>
Partial Public Class SettingsReader

    ''' <summary>The open database. Shared: Operations' save reaches the tables' keys here.</summary>
    Public Shared Op As Operations

    Public Sub New()
        InitializeComponent()
        InitLevels(cbWire, cbMaterial, cbThickness, cbNumberOfCuts, cbCuttingConditions)
        Loading = True
        cbUnit.Items.AddRange({mGlobalRes.SeylSpecRes("Inch"), mGlobalRes.SeylSpecRes("Metric")})
        cbUnit.SelectedIndex = FanucEnums.Unit.Metric
        cbDatabase.Items.AddRange({mGlobalRes.SeylSpecRes("DefaultText"), mGlobalRes.SeylSpecRes("CustomText")})
        cbDatabase.SelectedIndex = FanucEnums.DatabaseType.FanucDefaultDatabase
        Loading = False
    End Sub

#Region " Tables of the chain "

    ''' <summary>The tables of the chain, in the order the window walks them.</summary>
    Public Shared Function InitCrHashtable() As Hashtable
        Dim ht As New Hashtable
        ht.Add(0, "Wire Types")
        ht.Add(1, "Material Type")
        ht.Add(2, "Material Thickness")
        ht.Add(3, "Number Of Cuts")
        ht.Add(4, "Cutting Conditions")
        ht.Add(5, "Standard Cuts")
        Return ht
    End Function

    ''' <summary>Each table's own key column.</summary>
    Public Shared Function InitIDHashtable() As Hashtable
        Dim ht As New Hashtable
        ht.Add("Wire Types", "WireID")
        ht.Add("Material Type", "MaterialID")
        ht.Add("Material Thickness", "MatThicknessID")
        ht.Add("Number Of Cuts", "NumberOfCutsID")
        ht.Add("Cutting Conditions", "CuttingConditionsID")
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
        ht.Add("Material Type", "WireID")
        ht.Add("Material Thickness", "MaterialID")
        ht.Add("Number Of Cuts", "MatThicknessID")
        ht.Add("Cutting Conditions", "NumberOfCutsID")
        ht.Add("Standard Cuts", "CuttingConditionsID")
        Return ht
    End Function

    ''' <summary>The column that names each row.</summary>
    Public Shared Function InitCDHashtable() As Hashtable
        Dim ht As New Hashtable
        ht.Add("Wire Types", "WireDescription")
        ht.Add("Material Type", "MaterialDescription")
        ht.Add("Material Thickness", "MatThicknessDescription")
        ht.Add("Number Of Cuts", "NumberOfCuts")
        ht.Add("Cutting Conditions", "CuttingConditionsDescription")
        ht.Add("Standard Cuts", "CutNumber")
        Return ht
    End Function

    ''' <summary>The rows of each table under the items chosen now.</summary>
    Public Shared Function InitDTHashtable() As Hashtable
        Dim ht As New Hashtable
        ht.Add("Wire Types", Op.WireKey)
        ht.Add("Material Type", Op.WorkpieceKey)
        ht.Add("Material Thickness", Op.MaterialThicknessKey)
        ht.Add("Number Of Cuts", Op.NumberOfCutsKey)
        ht.Add("Cutting Conditions", Op.CuttingConditionsKey)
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

    ''' <summary>Shows the standard cuts of the conditions in cut order.</summary>
    Private Sub ShowCuts(ByVal dt As DataTable)
        DataGridViewCuts.DataSource = New DataView(dt.Copy(), "", "CutNumber", DataViewRowState.CurrentRows)
        For Each column As DataGridViewColumn In DataGridViewCuts.Columns
            column.Visible = (column.Name = "CutNumber" OrElse column.Name = "EPAC")
        Next
    End Sub

#End Region

#Region " Database "

    ''' <summary>Opens the database of the chosen unit and type and fills the chain from its wires.</summary>
    Private Sub OpenDatabase()
        If Operations.conn IsNot Nothing Then Operations.conn.Close()
        Op = New Operations(CType(cbUnit.SelectedIndex, FanucEnums.Unit), CType(cbDatabase.SelectedIndex, FanucEnums.DatabaseType))
        If Operations.conn Is Nothing Then Exit Sub
        Try
            Operations.conn.Open()
        Catch ex As Exception
            MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess4"), mGlobalRes.SeylSpecRes("FanucDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        LoadLevel(0)
    End Sub

    ''' <summary>
    ''' Edits the standard cuts of the chosen cutting conditions (CutsItems, as many as the number of
    ''' cuts) and saves them, in the custom database only.
    ''' </summary>
    Private Sub ButtonCuts_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCuts.Click
        If cbDatabase.SelectedIndex <> FanucEnums.DatabaseType.UserDefinedDatabase Then
            MessageBox.Show(mGlobalRes.SeylSpecRes("SettingsReaderEditMess"), mGlobalRes.SeylSpecRes("FanucDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If IsBlank(Levels.Length - 1) Then
            MessageBox.Show(mGlobalRes.SeylSpecRes("SettingsReaderFillMess"), mGlobalRes.SeylSpecRes("FanucDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim conditionsId As String = SelectedId(Levels.Length - 1)
        Dim cutsCount As Integer = CInt(SelectedName(Levels.Length - 2))
        Dim edit As Boolean = Op.CutsKey.Rows.Count > 0
        Dim form As CutsItems
        If edit Then form = New CutsItems(Op.CutsKey.Copy().DefaultView, conditionsId, cutsCount) Else form = New CutsItems(conditionsId, cutsCount)
        If form.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        If edit Then
            Dim allCuts As DataTable = Operations.LoadTableByName("Standard Cuts", "CutNumber", "").Table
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
