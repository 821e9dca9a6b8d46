''' <summary>
''' The piece of the main dialog that the wire-EDM databases of this design share (the parts compile
''' this file in): the chain of lookup combos in InitCrHashtable order, each filled with the rows
''' stored under the item chosen one step up (InitRKHashtable names the column that holds that item's
''' id), a placeholder row where a step has none (CreateBlankTable), the cuts at the end of the chain, and
''' the strategy names of a count of cuts (Convert). The brand's own piece holds the controls (Levels: one
''' combo a step, the last step has none, and cbUnit, cbDatabase, buttonCancel), the tables
''' (InitCr/ID/RK/CD/DTHashtable), Op, OpenDatabase, SortedView, PreviousName, OnParamsChanged and ShowCuts.
''' </summary>
Partial Public Class SettingsReader

    ''' <summary>The combos of the chain; index = key in InitCrHashtable.</summary>
    Private Levels() As ComboBox
    ''' <summary>Set while a combo is being filled, so that its own events don't reload the chain.</summary>
    Private Loading As Boolean

    Private Sub InitLevels(ByVal ParamArray combos() As ComboBox)
        Levels = combos
        For Each combo As ComboBox In Levels
            AddHandler combo.SelectedIndexChanged, AddressOf Level_SelectedIndexChanged
        Next
    End Sub

    ''' <summary>
    ''' Fills step level with the rows under the item chosen one step up (the whole table at step 0 and
    ''' where InitRKHashtable names no column),
    ''' then goes on down the chain from the item it selects: the one named by PreviousName, else the
    ''' first. The last step is the cuts, handed to ShowCuts.
    ''' </summary>
    Private Sub LoadLevel(ByVal level As Integer)
        Dim table As String = CStr(InitCrHashtable()(level))
        If level = 0 OrElse Not InitRKHashtable().Contains(table) Then
            Op.LoadAllByName(table)
        Else
            Op.LoadById(table, CStr(InitRKHashtable()(table)), SelectedId(level - 1))
        End If
        Dim dt As DataTable = CType(InitDTHashtable()(table), DataTable)
        If level = Levels.Length Then
            ShowCuts(dt)
            Exit Sub
        End If
        Dim combo As ComboBox = Levels(level)
        Dim column As String = CStr(InitCDHashtable()(table))
        Loading = True
        Try
            combo.DataSource = Nothing
            combo.DisplayMember = column
            combo.ValueMember = CStr(InitIDHashtable()(table))
            If dt.Rows.Count = 0 Then
                Dim blanks As New Hashtable
                InitBKHashtable(blanks)
                combo.DataSource = CreateBlankTable(dt, blanks).DefaultView
            Else
                combo.DataSource = SortedView(dt, column)
            End If
            combo.SelectedIndex = Math.Max(0, combo.FindStringExact(PreviousName(level)))
        Finally
            Loading = False
        End Try
        LevelChanged(level)
    End Sub

    ''' <summary>Hands the chosen item on and fills the steps below it.</summary>
    Private Sub LevelChanged(ByVal level As Integer)
        OnParamsChanged(level, SelectedName(level), SelectedId(level))
        LoadLevel(level + 1)
    End Sub

    Private Sub Level_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Not Loading Then LevelChanged(Array.IndexOf(Levels, sender))
    End Sub

    ''' <summary>Set once the dialog has opened its first database (OpenDatabase, the brand's).</summary>
    Private Opened As Boolean

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        Opened = True
        OpenDatabase()
    End Sub

    ''' <summary>Another unit or database opens that database.</summary>
    Private Sub cbDatabase_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbUnit.SelectedIndexChanged, cbDatabase.SelectedIndexChanged
        If Not Loading AndAlso Opened Then OpenDatabase()
    End Sub

    Private Sub buttonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>Names every table of the chain, for which CreateBlankTable (and CreateDefaultTable) may make a table.</summary>
    Public Shared Sub InitBKHashtable(ByVal myht As Hashtable)
        For Each table As String In InitCrHashtable().Values
            myht(table) = Nothing
        Next
    End Sub

    ''' <summary>
    ''' A table of dt's columns holding one placeholder row: 0 in the number columns,
    ''' "[----- blank -----]" in the others. Only for a table named in myht; it is kept there.
    ''' </summary>
    Public Shared Function CreateBlankTable(ByVal dt As DataTable, ByVal myht As Hashtable) As DataTable
        Dim tab As New DataTable(dt.TableName)
        If myht.Contains(dt.TableName) Then
            For Each col As DataColumn In dt.Columns
                tab.Columns.Add(col.ColumnName, col.DataType)
            Next
            Dim row As DataRow = tab.NewRow()
            For Each col As DataColumn In tab.Columns
                If col.DataType Is GetType(String) Then row(col) = "[----- blank -----]" Else row(col) = 0
            Next
            tab.Rows.Add(row)
            tab.AcceptChanges()
            myht(dt.TableName) = tab
        End If
        Return tab
    End Function

    ''' <summary>
    ''' The strategy names of length cuts: "Rough" for the first, "rs_1", "rs_2", ... for the skims.
    ''' </summary>
    Public Shared Function Convert(ByVal length As Integer) As String()
        Dim names(length - 1) As String
        For i As Integer = 0 To length - 1
            If i = 0 Then names(i) = mGlobalRes.SeylSpecRes("Rough") Else names(i) = mGlobalRes.SeylSpecRes("rs_" & i.ToString())
        Next
        Return names
    End Function

    ''' <summary>The text of the item chosen at step level ("" when none).</summary>
    Friend Function SelectedName(ByVal level As Integer) As String
        Dim row As DataRowView = TryCast(Levels(level).SelectedItem, DataRowView)
        If row Is Nothing Then Return ""
        Return CStr(row(Levels(level).DisplayMember))
    End Function

    ''' <summary>The id of the item chosen at step level ("" when none).</summary>
    Friend Function SelectedId(ByVal level As Integer) As String
        Dim row As DataRowView = TryCast(Levels(level).SelectedItem, DataRowView)
        If row Is Nothing Then Return ""
        Return CStr(row(Levels(level).ValueMember))
    End Function

    ''' <summary>True when step level holds no item, only the placeholder row.</summary>
    Friend Function IsBlank(ByVal level As Integer) As Boolean
        Return SelectedName(level) = "" OrElse SelectedName(level) = "[----- blank -----]"
    End Function

End Class
