''' <summary>
''' A Windows Forms dialog for entering or editing a list of cuts, each a grid row of parameters,
''' along with one row of nine Aic parameters and one row of cut settings. When built with no data,
''' or with a TolId and a precision, it creates unbound grid columns. On OK it then copies the grids
''' into fresh Cuts, Aic and CutSettings tables, and each cut row carries the new settings Id. When
''' built with three DataViews it binds their tables, and on OK it keeps only the changed cut rows.
''' The Edit flag set by the constructor picks between these two paths. The mySkim strings from
''' SettingsReader.Convert are indexed by cut number: they feed the strategy combo box, which stays
''' in step with the grid selection, and they supply the TolHt value for each new cut Id.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class CutsItems
    ''' <summary>
    ''' Strings from SettingsReader.Convert for the current cut count. Entry n is shown for grid row
    ''' n and is stored in TolHt for the cut numbered n, so it must have an entry for every cut
    ''' index read from it.
    ''' </summary>
    Private mySkim() As String

    Dim CurrentDv As DataView
    ''' <summary>
    ''' Holds the Id of the last cut row that UpdateViewStates created or renumbered.
    ''' </summary>
    Dim CurrentId As String = ""
    ''' <summary>
    ''' Written into NozzlePositionId of the cut settings row built on OK; stays empty with the
    ''' parameterless constructor.
    ''' </summary>
    Dim TolId As String = ""
    Dim AddedRowIndex As List(Of Integer)
    ''' <summary>
    ''' True when the dialog builds new tables from unbound grid columns (first two constructors),
    ''' False when it edits tables passed to the third constructor; UpdateViewStates branches on it.
    ''' </summary>
    Dim Edit As Boolean = False
    Dim Modified As Boolean = False
    ''' <summary>
    ''' Maps the Id of each cut row created or renumbered on OK to its mySkim string. Hashtable.Add
    ''' throws on a repeated key, and entries from a failed OK are removed again; otherwise it only
    ''' grows across OK clicks.
    ''' </summary>
    Public TolHt As New Hashtable()
    ''' <summary>
    ''' Stays -1 until a constructor or UpdateViewStates sets it. The second constructor writes it
    ''' into the Precision cell of the settings grid, and UpdateViewStates stamps it on every new
    ''' cut row in create mode.
    ''' </summary>
    Public precision As Integer = -1
    ''' <summary>
    ''' Set on OK from the Ry cell of the settings grid, or in edit mode from the Ry of the last
    ''' renumbered added row; reset to 0 when the settings grid has no row.
    ''' </summary>
    Public Ry As Double = 0
    Public AicValId As String = ""
    Public CutSettingsValId As String = ""
    ''' <summary>
    ''' In edit mode these are the bound tables, and on OK CurrentDt is replaced by its GetChanges
    ''' copy. In create mode each successful OK replaces all three with fresh tables filled from the
    ''' grids.
    ''' </summary>
    Public CurrentDt, CurrentAic, CurrentCutSettings As DataTable
    ''' <summary>
    ''' Rebuilt by SetTable on each successful OK, so its CurrentLocalDv is the DefaultView of
    ''' whatever CurrentDt holds at that moment.
    ''' </summary>
    Public Im As New ItemManager
    ''' <summary>
    ''' The 22 Cuts columns that the third constructor maps as Element so they appear in the bound
    ''' grid; Offset is set on its own there, and the key columns are hidden.
    ''' </summary>
    Private CutDisplayedColumns() As String = New String() {"ON", "OFF", "IP", "HRP", "MAO", "SV", "V", "SF", "C", "PIK", "CTRL", "WK", "WT", "WS", "WP", "PC", "SK", "Ry", "VMin", "VMax", "VLT", "AMP"}

#Region "TABLES"
    ''' <summary>
    ''' Schema of the Cuts table built on OK in create mode. Column names must match the grid column
    ''' names from CreateColums, because UpdateViewStates copies values by name. Many parameters are
    ''' String here while their grid cells are Integer or Double, so values are converted on
    ''' assignment.
    ''' </summary>
    Public Function TableCreator() As DataTable
        Dim CutTable As New DataTable("Cuts")
        CutTable.Columns.Add("Id", GetType(String))
        CutTable.Columns.Add("MCBCode", GetType(Integer))
        CutTable.Columns.Add("Precision", GetType(Integer))
        CutTable.Columns.Add("CutNumber", GetType(Integer))
        CutTable.Columns.Add("ON", GetType(String))
        CutTable.Columns.Add("OFF", GetType(String))
        CutTable.Columns.Add("IP", GetType(String))
        CutTable.Columns.Add("HRP", GetType(String))
        CutTable.Columns.Add("MAO", GetType(String)) 'MachiningAmplitudeOffset
        CutTable.Columns.Add("SV", GetType(String))
        CutTable.Columns.Add("V", GetType(String))
        CutTable.Columns.Add("SF", GetType(String))
        CutTable.Columns.Add("C", GetType(String))
        CutTable.Columns.Add("PIK", GetType(String)) 'PulseInterval
        CutTable.Columns.Add("CTRL", GetType(String))
        CutTable.Columns.Add("WK", GetType(String))
        CutTable.Columns.Add("WT", GetType(String))
        CutTable.Columns.Add("WS", GetType(String))
        CutTable.Columns.Add("WP", GetType(String))
        CutTable.Columns.Add("PC", GetType(String)) 'PulseController
        CutTable.Columns.Add("SK", GetType(String))
        CutTable.Columns.Add("Offset", GetType(Double))
        CutTable.Columns.Add("Ry", GetType(Double))
        CutTable.Columns.Add("VMin", GetType(Double))
        CutTable.Columns.Add("VMax", GetType(Double))
        CutTable.Columns.Add("VLT", GetType(Integer))
        CutTable.Columns.Add("AMP", GetType(String))
        CutTable.Columns.Add("CutSettingsId", GetType(String))
        CutTable.Columns.Add("DatasourceId", GetType(Integer))
        Return CutTable
    End Function

    ''' <summary>
    ''' Id plus Param1 to Param9: the loop runs i from 0 to 8 and names each column i + 1, matching
    ''' the names that CreateAicColumns and UpdateViewStates use.
    ''' </summary>
    Public Function AicTableCreator() As DataTable
        Dim AicTable As New DataTable("Aic")
        AicTable.Columns.Add("Id", GetType(String))
        For i As Integer = 0 To 8
            AicTable.Columns.Add("Param" + (i + 1).ToString, GetType(String))
        Next
        Return AicTable
    End Function

    ''' <summary>
    ''' Schema of the single cut settings row; CutsCount records how many cuts were saved, and
    ''' NozzlePositionId receives TolId.
    ''' </summary>
    Public Function CutSettingsTableCreator() As DataTable
        Dim cttable As New DataTable("CutSettings")
        cttable.Columns.Add("Id", GetType(String))
        cttable.Columns.Add("CutsCount", GetType(Integer))
        cttable.Columns.Add("Ry", GetType(Double))
        cttable.Columns.Add("Precision", GetType(Integer))
        cttable.Columns.Add("SFCCDigit", GetType(Integer))
        cttable.Columns.Add("UpperDice", GetType(Double))
        cttable.Columns.Add("DownDice", GetType(Double))
        cttable.Columns.Add("UpperNozzleDiameter", GetType(Double))
        cttable.Columns.Add("DownNozzleDiameter", GetType(Double))
        cttable.Columns.Add("UpperNozzleDistance", GetType(Double))
        cttable.Columns.Add("DownNozzleDistance", GetType(Double))
        cttable.Columns.Add("Ps1", GetType(Double))
        cttable.Columns.Add("Ps2", GetType(Double))
        cttable.Columns.Add("Up1", GetType(Double))
        cttable.Columns.Add("Up2", GetType(Double))
        cttable.Columns.Add("Dn1", GetType(Double))
        cttable.Columns.Add("Dn2", GetType(Double))
        cttable.Columns.Add("Resistance", GetType(Double))
        cttable.Columns.Add("TaperOffset", GetType(Double))
        cttable.Columns.Add("DatasourceId", GetType(Integer))
        cttable.Columns.Add("NozzlePositionId", GetType(String))
        Return cttable
    End Function

#End Region

    ''' <summary>
    ''' Create mode with only the cut grid set up. No Aic or settings columns are created here, and
    ''' if those grids have no rows on OK, UpdateViewStates writes rows of zeros for them.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        CreateColums()
        Edit = True
    End Sub

    ''' <summary>
    ''' Create mode with all three grids. The precision is stored before CreateCutSettingsColumns
    ''' runs, because that method writes it into the Precision cell of the single settings row.
    ''' </summary>
    Public Sub New(ByVal tolIdValue As String, ByVal prVal As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        TolId = tolIdValue
        precision = prVal
        ' Add any initialization after the InitializeComponent() call.
        CreateColums()
        CreateAicColumns()
        CreateCutSettingsColumns()
        Edit = True
    End Sub

    ''' <summary>
    ''' Edit mode: binds the tables behind the three views, so grid edits land in those tables and
    ''' their row states tell UpdateViewStates what changed. SurfFinish becomes the Ry row filter of
    ''' the settings view.
    ''' </summary>
    Public Sub New(ByVal dgvCuts As DataView, ByVal dgvaic As DataView, ByVal dgvCutSettings As DataView, ByVal tolIdValue As String, ByVal SurfFinish As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        TolId = tolIdValue
        CurrentDt = dgvCuts.Table
        ' A assaurer systematiquement sinon les param?tres provenant du post ne sont pas inseres dans le nomenclature de destination.
        CurrentDt.Columns("Offset").ColumnMapping = MappingType.Element
        ' Besides its effect on XML, a Hidden mapping keeps a column out of data binding, so the
        ' bound grid generates no column for these keys.
        CurrentDt.Columns("Id").ColumnMapping = MappingType.Hidden
        CurrentDt.Columns("CutSettingsId").ColumnMapping = MappingType.Hidden
        CurrentDt.Columns("DataSourceId").ColumnMapping = MappingType.Hidden
        CurrentDt.Columns("CutNumber").ColumnMapping = MappingType.Hidden
        CurrentDt.Columns("MCBCode").ColumnMapping = MappingType.Hidden
        ' Forces every displayed parameter column to Element, so a table that arrives with other
        ' mappings still shows them and InitCutGrid finds them by name.
        For Each col As String In CutDisplayedColumns
            CurrentDt.Columns(col).ColumnMapping = MappingType.Element
        Next
        ' Binding must come before InitCutGrid, which styles the columns that the grid generates
        ' from the table.
        DataGridViewCuts.DataSource = CurrentDt
        InitCutGrid()
        InitAic(dgvaic)
        InitCutSettings(dgvCutSettings, SurfFinish)

        ' Runs after binding so that Rows.Count includes the table rows. For example, 3 cuts plus
        ' the new row give Convert(3), and the last string is selected.
        ComboboxSourceSetting()

        ' Set last; False sends UpdateViewStates down the GetChanges path.
        Edit = False
    End Sub

    ''' <summary>
    ''' Sets headers from resources and formats on the columns that binding generated. It does
    ''' nothing before CurrentDt is set, and every column named here must be present in the grid.
    ''' </summary>
    Public Sub InitCutGrid()
        If CurrentDt IsNot Nothing Then
            ' For numeric values, #000 pads to at least three digits, so 7 shows as 007, and #0000
            ' pads to four.
            DataGridViewCuts.Columns("ON").HeaderText = My.Resources.rON
            DataGridViewCuts.Columns("ON").DefaultCellStyle.Format = "#000"

            DataGridViewCuts.Columns("OFF").HeaderText = My.Resources.rOFF
            DataGridViewCuts.Columns("OFF").DefaultCellStyle.Format = "#000"

            DataGridViewCuts.Columns("IP").HeaderText = My.Resources.IP
            DataGridViewCuts.Columns("IP").DefaultCellStyle.Format = "#0000"

            DataGridViewCuts.Columns("HRP").HeaderText = My.Resources.HRP
            DataGridViewCuts.Columns("HRP").DefaultCellStyle.Format = "#000"

            DataGridViewCuts.Columns("MAO").HeaderText = My.Resources.MAO
            DataGridViewCuts.Columns("MAO").DefaultCellStyle.Format = "#000"

            DataGridViewCuts.Columns("SV").HeaderText = My.Resources.SV
            DataGridViewCuts.Columns("SV").DefaultCellStyle.Format = "#000"

            DataGridViewCuts.Columns("V").HeaderText = My.Resources.V
            DataGridViewCuts.Columns("V").DefaultCellStyle.Format = "#0"

            DataGridViewCuts.Columns("SF").HeaderText = My.Resources.SF
            DataGridViewCuts.Columns("SF").DefaultCellStyle.Format = "#0000"

            DataGridViewCuts.Columns("C").HeaderText = My.Resources.C
            DataGridViewCuts.Columns("C").DefaultCellStyle.Format = "#0"

            DataGridViewCuts.Columns("PIK").HeaderText = My.Resources.PIK
            DataGridViewCuts.Columns("PIK").DefaultCellStyle.Format = "#000"

            DataGridViewCuts.Columns("CTRL").HeaderText = My.Resources.CTRL
            DataGridViewCuts.Columns("CTRL").DefaultCellStyle.Format = "#0000"

            DataGridViewCuts.Columns("WK").HeaderText = My.Resources.WK
            DataGridViewCuts.Columns("WK").DefaultCellStyle.Format = "#000"

            DataGridViewCuts.Columns("WT").HeaderText = My.Resources.WT
            DataGridViewCuts.Columns("WT").DefaultCellStyle.Format = "#000"

            DataGridViewCuts.Columns("WS").HeaderText = My.Resources.WS
            DataGridViewCuts.Columns("WS").DefaultCellStyle.Format = "#000"

            DataGridViewCuts.Columns("WP").HeaderText = My.Resources.WP
            DataGridViewCuts.Columns("WP").DefaultCellStyle.Format = "#000"

            DataGridViewCuts.Columns("PC").HeaderText = My.Resources.PC
            DataGridViewCuts.Columns("PC").DefaultCellStyle.Format = "#0000"

            DataGridViewCuts.Columns("SK").HeaderText = My.Resources.SK
            DataGridViewCuts.Columns("SK").DefaultCellStyle.Format = "#00"

            DataGridViewCuts.Columns("Ry").HeaderText = My.Resources.Ry

            DataGridViewCuts.Columns("VMin").HeaderText = My.Resources.VMin

            DataGridViewCuts.Columns("VMax").HeaderText = My.Resources.VMax

            DataGridViewCuts.Columns("VLT").HeaderText = My.Resources.VLT

            DataGridViewCuts.Columns("AMP").HeaderText = My.Resources.AMP

        End If
    End Sub

    ''' <summary>
    ''' Binds the Aic table with its Id hidden and titles Param1 to Param9 from resources of the
    ''' same names. A view with no table gets the unbound columns instead, but the view itself must
    ''' not be Nothing.
    ''' </summary>
    Private Sub InitAic(ByVal dgv As DataView)
        CurrentAic = dgv.Table
        If CurrentAic IsNot Nothing Then
            CurrentAic.Columns("Id").ColumnMapping = MappingType.Hidden
            DataGridViewAic.DataSource = CurrentAic

            If DataGridViewAic IsNot Nothing Then
                For i As Integer = 1 To 9
                    DataGridViewAic.Columns("Param" + i.ToString).HeaderText = My.Resources.ResourceManager.GetString("Param" + i.ToString)
                Next
            End If
        Else
            ' With no table, falls back to the unbound nine-column grid with one empty row, as in
            ' create mode.
            CreateAicColumns()
        End If
    End Sub

    ''' <summary>
    ''' Binds the cut settings table through its DefaultView so that a Ry filter can limit the rows
    ''' shown; the four key columns are hidden as in the cuts table.
    ''' </summary>
    Private Sub InitCutSettings(ByVal dgv As DataView, ByVal mRy As String)
        CurrentCutSettings = dgv.Table
        CurrentCutSettings.Columns("Id").ColumnMapping = MappingType.Hidden
        CurrentCutSettings.Columns("DatasourceId").ColumnMapping = MappingType.Hidden
        CurrentCutSettings.Columns("CutsCount").ColumnMapping = MappingType.Hidden
        CurrentCutSettings.Columns("NozzlePositionId").ColumnMapping = MappingType.Hidden

        Dim view As DataView = CurrentCutSettings.DefaultView

        ' The string is inserted into the filter expression unchanged, so it must read as a number
        ' in DataView filter syntax: "0.8" gives "Ry = 0.8". An empty string or Nothing shows all
        ' rows.
        If Not String.IsNullOrEmpty(mRy) Then
            view.RowFilter = "Ry = " & mRy
        End If
        DataGridViewCutSettings.DataSource = view

        ' Cells of Double columns take their format provider from mGlobalRes.mCi; columns of other
        ' types keep the default.
        For Each column As DataGridViewColumn In DataGridViewCutSettings.Columns
            If column.ValueType Is GetType(System.Double) Then
                column.DefaultCellStyle.FormatProvider = mGlobalRes.mCi
            End If
        Next
    End Sub

    Private Sub RowNames()
        Dim cpt As Integer = 0
        For Each row As DataRowView In DataGridViewCuts.Rows
        Next
    End Sub

    ''' <summary>
    ''' Builds nine unbound string columns, Param1 to Param9, whose empty cells show "0". It then
    ''' leaves the grid with exactly one row, which UpdateViewStates reads as Rows(0).
    ''' </summary>
    Private Sub CreateAicColumns()
        Dim columns(8) As DataGridViewColumn
        Dim cellTemplate As New DataGridViewTextBoxCell
        cellTemplate.ValueType = GetType(String)

        For i As Integer = 0 To 8
            columns(i) = New DataGridViewColumn
            columns(i).Name = "Param" + (i + 1).ToString
            columns(i).DefaultCellStyle.NullValue = "0"
            columns(i).HeaderText = My.Resources.ResourceManager.GetString("Param" + (i + 1).ToString)
            columns(i).CellTemplate = cellTemplate
        Next

        For Each col As DataGridViewColumn In columns
            DataGridViewAic.Columns.Add(col)
        Next

        ' Clear followed by Add guarantees a single row even if rows were present before.
        DataGridViewAic.Rows.Clear()
        DataGridViewAic.Rows.Add()
    End Sub

    ''' <summary>
    ''' Seventeen unbound Double columns named after the cut settings fields, plus one row with
    ''' Precision pre-filled. The array upper bound of 16 gives the 17 slots the names need.
    ''' </summary>
    Private Sub CreateCutSettingsColumns()
        Dim columns(16) As DataGridViewColumn
        Dim cellTemplate As New DataGridViewTextBoxCell
        cellTemplate.ValueType = GetType(Double)

        Dim FieldNames() As String = New String() {"Ry", "Precision", "SFCCDigit", "UpperDice", "DownDice", "UpperNozzleDiameter", "DownNozzleDiameter", "UpperNozzleDistance", "DownNozzleDistance", "Ps1", "Ps2", "Up1", "Up2", "Dn1", "Dn2", "Resistance", "TaperOffset"}

        For i As Integer = 0 To 16
            columns(i) = New DataGridViewColumn
            columns(i).Name = FieldNames(i)
            ' NullValue only changes what an empty cell shows (-1 here, 0 elsewhere); on OK,
            ' CellValue still stores an empty cell as 0.
            If FieldNames(i) = "SFCCDigit" Then
                columns(i).DefaultCellStyle.NullValue = "-1"
            Else
                columns(i).DefaultCellStyle.NullValue = "0"
            End If
            columns(i).HeaderText = My.Resources.ResourceManager.GetString(FieldNames(i))
            columns(i).CellTemplate = cellTemplate
        Next

        For Each col As DataGridViewColumn In columns
            DataGridViewCutSettings.Columns.Add(col)
        Next

        DataGridViewCutSettings.Rows.Clear()
        DataGridViewCutSettings.Rows.Add()

        ' Relies on precision being set before this call, which the second constructor does.
        DataGridViewCutSettings.Rows(0).Cells("Precision").Value = precision
    End Sub

    ''' <summary>
    ''' Builds the 23 unbound cut columns. ON through SK, and VLT, use the Integer template; Offset,
    ''' Ry, VMin, VMax and AMP use the Double one. Names match the Cuts table columns so
    ''' UpdateViewStates can copy values by name.
    ''' </summary>
    Private Sub CreateColums()
        Dim columns(22) As DataGridViewColumn
        Dim cellTemplate0 As New DataGridViewTextBoxCell
        cellTemplate0.ValueType = GetType(Integer)

        Dim cellTemplate As New DataGridViewTextBoxCell
        cellTemplate.ValueType = GetType(Double)

        ' ON must stay first: UpdateViewStates skips any row whose cell 0 is Nothing, and that is
        ' how the grid's empty new row is left out.
        columns(0) = New DataGridViewColumn()
        columns(0).Name = "ON"
        columns(0).HeaderText = My.Resources.rON
        columns(0).CellTemplate = cellTemplate0
        columns(0).DefaultCellStyle.NullValue = "0"
        columns(0).DefaultCellStyle.Format = "#000"

        columns(1) = New DataGridViewColumn()
        columns(1).Name = "OFF"
        columns(1).HeaderText = My.Resources.rOFF
        columns(1).CellTemplate = cellTemplate0
        columns(1).DefaultCellStyle.Format = "#000"
        columns(1).DefaultCellStyle.NullValue = "0"

        columns(2) = New DataGridViewColumn()
        columns(2).Name = "IP"
        columns(2).DefaultCellStyle.Format = "#0000"
        columns(2).DefaultCellStyle.NullValue = "0"
        columns(2).HeaderText = My.Resources.IP
        columns(2).CellTemplate = cellTemplate0

        columns(3) = New DataGridViewColumn()
        columns(3).Name = "HRP"
        columns(3).DefaultCellStyle.Format = "#000"
        columns(3).DefaultCellStyle.NullValue = "0"
        columns(3).HeaderText = My.Resources.HRP
        columns(3).CellTemplate = cellTemplate0

        columns(4) = New DataGridViewColumn()
        columns(4).Name = "MAO"
        columns(4).DefaultCellStyle.Format = "#000"
        columns(4).DefaultCellStyle.NullValue = "0"
        columns(4).HeaderText = My.Resources.MAO
        columns(4).CellTemplate = cellTemplate0

        columns(5) = New DataGridViewColumn()
        columns(5).Name = "SV"
        columns(5).DefaultCellStyle.Format = "#000"
        columns(5).DefaultCellStyle.NullValue = "0"
        columns(5).HeaderText = My.Resources.SV
        columns(5).CellTemplate = cellTemplate0

        columns(6) = New DataGridViewColumn()
        columns(6).Name = "V"
        columns(6).DefaultCellStyle.Format = "#0"
        columns(6).DefaultCellStyle.NullValue = "0"
        columns(6).HeaderText = My.Resources.V
        columns(6).CellTemplate = cellTemplate0

        columns(7) = New DataGridViewColumn()
        columns(7).Name = "SF"
        columns(7).DefaultCellStyle.Format = "#0000"
        columns(7).DefaultCellStyle.NullValue = "0"
        columns(7).HeaderText = My.Resources.SF
        columns(7).CellTemplate = cellTemplate0

        columns(8) = New DataGridViewColumn()
        columns(8).Name = "C"
        columns(8).DefaultCellStyle.Format = "#0"
        columns(8).DefaultCellStyle.NullValue = "0"
        columns(8).HeaderText = My.Resources.C
        columns(8).CellTemplate = cellTemplate0

        columns(9) = New DataGridViewColumn()
        columns(9).Name = "PIK"
        columns(9).DefaultCellStyle.Format = "#000"
        columns(9).DefaultCellStyle.NullValue = "0"
        columns(9).HeaderText = My.Resources.PIK
        columns(9).CellTemplate = cellTemplate0

        columns(10) = New DataGridViewColumn()
        columns(10).Name = "CTRL"
        columns(10).DefaultCellStyle.Format = "#0000"
        columns(10).DefaultCellStyle.NullValue = "0"
        columns(10).HeaderText = My.Resources.CTRL
        columns(10).CellTemplate = cellTemplate0

        columns(11) = New DataGridViewColumn()
        columns(11).Name = "WK"
        columns(11).DefaultCellStyle.Format = "#000"
        columns(11).DefaultCellStyle.NullValue = "0"
        columns(11).HeaderText = My.Resources.WK
        columns(11).CellTemplate = cellTemplate0

        columns(12) = New DataGridViewColumn()
        columns(12).Name = "WT"
        columns(12).DefaultCellStyle.Format = "#000"
        columns(12).DefaultCellStyle.NullValue = "0"
        columns(12).HeaderText = My.Resources.WT
        columns(12).CellTemplate = cellTemplate0

        columns(13) = New DataGridViewColumn()
        columns(13).Name = "WS"
        columns(13).DefaultCellStyle.Format = "#000"
        columns(13).DefaultCellStyle.NullValue = "0"
        columns(13).HeaderText = My.Resources.WS
        columns(13).CellTemplate = cellTemplate0

        columns(14) = New DataGridViewColumn()
        columns(14).Name = "WP"
        columns(14).DefaultCellStyle.Format = "#000"
        columns(14).DefaultCellStyle.NullValue = "0"
        columns(14).HeaderText = My.Resources.WP
        columns(14).CellTemplate = cellTemplate0

        columns(15) = New DataGridViewColumn()
        columns(15).Name = "PC"
        columns(15).DefaultCellStyle.Format = "#0.000000"
        columns(15).DefaultCellStyle.NullValue = "0"
        columns(15).HeaderText = My.Resources.PC
        columns(15).CellTemplate = cellTemplate0

        columns(16) = New DataGridViewColumn()
        columns(16).Name = "SK"
        columns(16).DefaultCellStyle.Format = "#0.000000"
        columns(16).DefaultCellStyle.NullValue = "0"
        columns(16).HeaderText = My.Resources.SK
        columns(16).CellTemplate = cellTemplate0

        columns(17) = New DataGridViewColumn()
        columns(17).Name = "Offset"
        columns(17).DefaultCellStyle.Format = "#0.000000"
        columns(17).DefaultCellStyle.NullValue = "0"
        columns(17).HeaderText = My.Resources.Offset
        columns(17).CellTemplate = cellTemplate

        columns(18) = New DataGridViewColumn()
        columns(18).Name = "Ry"
        columns(18).DefaultCellStyle.Format = "#0.000000"
        columns(18).DefaultCellStyle.NullValue = "0"
        columns(18).HeaderText = My.Resources.Ry
        columns(18).CellTemplate = cellTemplate

        columns(19) = New DataGridViewColumn()
        columns(19).Name = "VMin"
        columns(19).DefaultCellStyle.Format = "#0.000000"
        columns(19).DefaultCellStyle.NullValue = "0"
        columns(19).HeaderText = My.Resources.VMin
        columns(19).CellTemplate = cellTemplate

        columns(20) = New DataGridViewColumn()
        columns(20).Name = "VMax"
        columns(20).DefaultCellStyle.Format = "#0.000000"
        columns(20).DefaultCellStyle.NullValue = "0"
        columns(20).HeaderText = My.Resources.VMax
        columns(20).CellTemplate = cellTemplate

        columns(21) = New DataGridViewColumn()
        columns(21).Name = "VLT"
        columns(21).DefaultCellStyle.Format = "#0.000000"
        columns(21).DefaultCellStyle.NullValue = "0"
        columns(21).HeaderText = My.Resources.VLT
        columns(21).CellTemplate = cellTemplate0
        columns(22) = New DataGridViewColumn()
        columns(22).Name = "AMP"
        columns(22).DefaultCellStyle.Format = "#0.000000"
        columns(22).DefaultCellStyle.NullValue = "0"
        columns(22).HeaderText = My.Resources.AMP
        columns(22).CellTemplate = cellTemplate

        For Each col As DataGridViewColumn In columns
            DataGridViewCuts.Columns.Add(col)
        Next

        ' When only the grid's new row remains, Rows.Count - 1 is 0, so the call below leaves the
        ' combo box unchanged.
        DataGridViewCuts.Rows.Clear()

        ComboboxSourceSetting()
    End Sub

    ''' <summary>
    ''' Rebinds the strategy combo box to SettingsReader.Convert of the cut count and selects the
    ''' last string. The count is Rows.Count - 1, which leaves out the new row, and a count of 0
    ''' leaves mySkim and the combo box as they were. It is called after every added row and after
    ''' most removals, so mySkim tracks the grid.
    ''' </summary>
    Private Sub ComboboxSourceSetting()
        Dim cpt As Integer = DataGridViewCuts.Rows.Count - 1
        If cpt <> 0 Then
            mySkim = SettingsReader.Convert(cpt)

            ComboBoxStrategy.DataSource = mySkim
            ' Selecting the last item also raises SelectedIndexChanged, which selects the grid row
            ' at that index.
            ComboBoxStrategy.SelectedItem = ComboBoxStrategy.Items(mySkim.Length - 1)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the label and the combo box on the selected row's string. It acts only when exactly
    ''' one row is selected, the grid holds more than one row, and that row is not the last. For
    ''' example, with 4 rows, selecting row 2 shows mySkim(2). Any exception is swallowed.
    ''' </summary>
    Private Sub DataGridViewCuts_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridViewCuts.SelectionChanged
        Try

            If DataGridViewCuts.SelectedRows.Count <> 0 And DataGridViewCuts.Rows.Count <> 1 Then
                If DataGridViewCuts.SelectedRows.Count = 1 And DataGridViewCuts.SelectedRows(0).Index <> (DataGridViewCuts.Rows.Count - 1) Then
                    LabelColumText.Text = mySkim(DataGridViewCuts.SelectedRows(0).Index)
                    ComboBoxStrategy.SelectedItem = ComboBoxStrategy.Items(DataGridViewCuts.SelectedRows(0).Index)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each added row, including rows that arrive from binding a table, recomputes mySkim for the
    ''' new count.
    ''' </summary>
    Private Sub DataGridViewCuts_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridViewCuts.RowsAdded
        ComboboxSourceSetting()
    End Sub

    Private Sub DataGridViewCuts_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DataGridViewCuts.RowsRemoved
        ' A deleted cut shortens the list. When the grid drops its own new row, the last one,
        ' Count - 1 would miss a cut, so the list is kept then.
        If e.RowIndex < DataGridViewCuts.Rows.Count Then
            ComboboxSourceSetting()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the selection handler: picking index n clears all row selections and selects grid
    ''' row n. The selection handler then sets the same item again, which leaves the index
    ''' unchanged, so the two handlers do not keep triggering each other.
    ''' </summary>
    Private Sub ComboBoxStrategy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxStrategy.SelectedIndexChanged
        Try
            If ComboBoxStrategy.SelectedItem IsNot Nothing Then
                ComboBoxStrategy.Enabled = True

                For Each row As DataGridViewRow In DataGridViewCuts.Rows
                    row.Selected = False
                Next
                ' An index past the last grid row throws, and the Catch ignores it.
                DataGridViewCuts.Rows(ComboBoxStrategy.SelectedIndex).Selected = True
            Else
                ComboBoxStrategy.Enabled = False
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The combo box stays disabled until it has items, that is, until mySkim was bound for at
    ''' least one cut.
    ''' </summary>
    Private Sub CutsItems_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' DESACTIVER LA COMBO BOX TANT QU'IL N'Y AUCUNE DONNEE
        If ComboBoxStrategy.Items.Count = 0 Then

            ComboBoxStrategy.Enabled = False
        Else

            ComboBoxStrategy.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Maps DBNull and Nothing to the Integer 0 and passes any other value through; every settings
    ''' cell copied on OK goes through it.
    ''' </summary>
    Private Function CellValue(ByVal val As Object) As Object
        If val Is DBNull.Value Or val Is Nothing Then
            Return 0
        Else
            Return val
        End If
    End Function

    ''' <summary>
    ''' Body of OK. Setting DialogResult closes the modal dialog: OK when data was gathered, Cancel
    ''' when there is nothing to return. An error is shown and keeps the dialog open.
    ''' </summary>
    Private Sub UpdateViewStates()
        ' The keys added to TolHt during this call and the table held before it; the Catch uses
        ' both to undo a failed OK.
        Dim addedKeys As New List(Of Object)
        Dim sourceDt As DataTable = CurrentDt
        Try
            ' Create mode with at least one row besides the new row: all three tables are rebuilt
            ' from the grids.
            If DataGridViewCuts.Rows.Count > 1 And Edit Then
                ' Fresh tables on each OK, so an earlier result is replaced rather than appended
                ' to.
                CurrentDt = TableCreator()
                CurrentAic = AicTableCreator()
                CurrentCutSettings = CutSettingsTableCreator()

                Dim cpt As Integer = 0
                Dim CurrentAicId As String = "", CurrentCutSettingsId As String = ""

                ' Grid row 0 holds the Aic values, and an empty cell becomes "0". With no row, an
                ' all-zero Aic row is written, so this branch always yields exactly one Aic row.
                If DataGridViewAic.Rows.Count <> 0 Then
                    Dim myAic = CurrentAic.NewRow()
                    CurrentAicId = Guid.NewGuid().ToString()
                    myAic("Id") = CurrentAicId
                    For i As Integer = 1 To (9)
                        If (DataGridViewAic.Rows(0).Cells("Param" + i.ToString).Value Is DBNull.Value) Or (DataGridViewAic.Rows(0).Cells("Param" + i.ToString).Value Is Nothing) Then
                            myAic("Param" + i.ToString) = "0"
                        Else
                            myAic("Param" + i.ToString) = DataGridViewAic.Rows(0).Cells("Param" + i.ToString).Value
                        End If
                    Next

                    CurrentAic.Rows.Add(myAic)
                Else
                    Dim myAic = CurrentAic.NewRow()
                    CurrentAicId = Guid.NewGuid().ToString()
                    myAic("Id") = CurrentAicId
                    For i As Integer = 1 To (9)
                        myAic("Param" + i.ToString) = "0"
                    Next
                    CurrentAic.Rows.Add(myAic)
                End If

                If DataGridViewCutSettings.Rows.Count <> 0 Then
                    Dim myCutSettings = CurrentCutSettings.NewRow()
                    CurrentCutSettingsId = Guid.NewGuid().ToString()
                    myCutSettings("Id") = CurrentCutSettingsId
                    ' The cut count leaves out the grid's new row, so 4 grid rows give 3.
                    myCutSettings("CutsCount") = DataGridViewCuts.Rows.Count - 1
                    myCutSettings("Ry") = CellValue(DataGridViewCutSettings.Rows(0).Cells("Ry").Value)
                    myCutSettings("Precision") = CellValue(DataGridViewCutSettings.Rows(0).Cells("Precision").Value)
                    myCutSettings("SFCCDigit") = CellValue(DataGridViewCutSettings.Rows(0).Cells("SFCCDigit").Value)
                    myCutSettings("UpperDice") = CellValue(DataGridViewCutSettings.Rows(0).Cells("UpperDice").Value)
                    myCutSettings("DownDice") = CellValue(DataGridViewCutSettings.Rows(0).Cells("DownDice").Value)
                    myCutSettings("UpperNozzleDiameter") = CellValue(DataGridViewCutSettings.Rows(0).Cells("UpperNozzleDiameter").Value)
                    myCutSettings("DownNozzleDiameter") = CellValue(DataGridViewCutSettings.Rows(0).Cells("DownNozzleDiameter").Value)
                    myCutSettings("UpperNozzleDistance") = CellValue(DataGridViewCutSettings.Rows(0).Cells("UpperNozzleDistance").Value)
                    myCutSettings("DownNozzleDistance") = CellValue(DataGridViewCutSettings.Rows(0).Cells("DownNozzleDistance").Value)
                    myCutSettings("Ps1") = CellValue(DataGridViewCutSettings.Rows(0).Cells("Ps1").Value)
                    myCutSettings("Ps2") = CellValue(DataGridViewCutSettings.Rows(0).Cells("Ps2").Value)
                    myCutSettings("Up1") = CellValue(DataGridViewCutSettings.Rows(0).Cells("Up1").Value)
                    myCutSettings("Up2") = CellValue(DataGridViewCutSettings.Rows(0).Cells("Up2").Value)
                    myCutSettings("Dn1") = CellValue(DataGridViewCutSettings.Rows(0).Cells("Dn1").Value)
                    myCutSettings("Dn2") = CellValue(DataGridViewCutSettings.Rows(0).Cells("Dn2").Value)
                    myCutSettings("Resistance") = CellValue(DataGridViewCutSettings.Rows(0).Cells("Resistance").Value)
                    myCutSettings("TaperOffset") = CellValue(DataGridViewCutSettings.Rows(0).Cells("TaperOffset").Value)
                    ' Ties the settings row to TolId; the value 2 in DatasourceId is written on
                    ' every row this dialog creates.
                    myCutSettings("NozzlePositionId") = TolId
                    myCutSettings("DatasourceId") = 2
                    ' The public precision and Ry follow the settings grid, and precision is then
                    ' stamped on every cut row below.
                    precision = CInt(CellValue(DataGridViewCutSettings.Rows(0).Cells("Precision").Value))
                    Ry = CDbl(CellValue(DataGridViewCutSettings.Rows(0).Cells("Ry").Value))

                    CurrentCutSettings.Rows.Add(myCutSettings)
                Else
                    ' With no settings row, zeros are written and precision and Ry are reset to 0,
                    ' so this branch still yields one settings row with its CutsCount.
                    Dim myCutSettings = CurrentCutSettings.NewRow()
                    CurrentCutSettingsId = Guid.NewGuid().ToString()
                    myCutSettings("Id") = CurrentCutSettingsId
                    myCutSettings("Ry") = 0
                    myCutSettings("CutsCount") = DataGridViewCuts.Rows.Count - 1
                    myCutSettings("Precision") = 0
                    myCutSettings("SFCCDigit") = 0
                    myCutSettings("UpperDice") = 0
                    myCutSettings("DownDice") = 0
                    myCutSettings("UpperNozzleDiameter") = 0
                    myCutSettings("DownNozzleDiameter") = 0
                    myCutSettings("UpperNozzleDistance") = 0
                    myCutSettings("DownNozzleDistance") = 0
                    myCutSettings("Ps1") = 0
                    myCutSettings("Ps2") = 0
                    myCutSettings("Up1") = 0
                    myCutSettings("Up2") = 0
                    myCutSettings("Dn1") = 0
                    myCutSettings("Dn2") = 0
                    myCutSettings("Resistance") = 0
                    myCutSettings("TaperOffset") = 0
                    myCutSettings("NozzlePositionId") = TolId
                    myCutSettings("DatasourceId") = 2
                    precision = 0
                    Ry = 0
                    CurrentCutSettings.Rows.Add(myCutSettings)
                End If

                ' Each copied cut gets a new GUID, a 0-based CutNumber that counts only copied
                ' rows, the shared precision, and the Id of the settings row just built.
                If CurrentCutSettingsId <> "" Then
                    For Each row As DataGridViewRow In DataGridViewCuts.Rows
                        ' Rows whose ON cell is empty, including the new row, are skipped and do
                        ' not advance the CutNumber.
                        If row.Cells(0).Value IsNot Nothing Then
                            Dim rw = CurrentDt.NewRow()
                            rw("Id") = Guid.NewGuid()
                            rw("Precision") = precision
                            rw("CutNumber") = cpt
                            rw("MCBCode") = 0
                            rw("ON") = row.Cells("ON").Value
                            rw("OFF") = row.Cells("OFF").Value
                            rw("IP") = row.Cells("IP").Value
                            rw("HRP") = row.Cells("HRP").Value
                            rw("MAO") = row.Cells("MAO").Value
                            rw("SV") = row.Cells("SV").Value
                            rw("V") = row.Cells("V").Value
                            rw("SF") = row.Cells("SF").Value
                            rw("C") = row.Cells("C").Value
                            rw("PIK") = row.Cells("PIK").Value
                            rw("CTRL") = row.Cells("CTRL").Value
                            rw("WK") = row.Cells("WK").Value
                            rw("WT") = row.Cells("WT").Value
                            rw("WS") = row.Cells("WS").Value
                            rw("WP") = row.Cells("WP").Value
                            rw("PC") = row.Cells("PC").Value
                            rw("SK") = row.Cells("SK").Value
                            rw("Ry") = row.Cells("Ry").Value
                            rw("VMin") = row.Cells("VMin").Value
                            rw("VMax") = row.Cells("VMax").Value
                            rw("VLT") = row.Cells("VLT").Value
                            rw("AMP") = row.Cells("AMP").Value
                            rw("Offset") = row.Cells("Offset").Value
                            rw("CutSettingsId") = CurrentCutSettingsId
                            rw("DataSourceId") = 2

                            CurrentDt.Rows.Add(rw)

                            CurrentId = CStr(rw("Id"))
                            ' Cut n is paired with mySkim(n), so three cuts get mySkim(0),
                            ' mySkim(1) and mySkim(2). An index past the end of mySkim throws, and
                            ' the Catch rolls TolHt back.
                            TolHt.Add(rw("Id"), mySkim(cpt))
                            addedKeys.Add(rw("Id"))
                            cpt = cpt + 1
                            ' Stops once every mySkim string has been used, so no more cuts are
                            ' saved than mySkim has entries.
                            If mySkim.Length = cpt Then
                                Exit For
                            End If
                        End If
                    Next
                End If

                ' SetTable must follow the table rebuild so Im sees the new Cuts table; setting
                ' DialogResult then closes the dialog.
                Im = SetTable()
                DialogResult = DialogResult.OK
            Else
                ' Edit mode: only the rows changed in the bound table are returned.
                If DataGridViewCuts.Rows.Count > 1 And Edit = False Then

                    ' Added rows are numbered as the last cuts. With 5 strings and 2 added rows,
                    ' startI is 3, so they become cuts 3 and 4 and take mySkim(3) and mySkim(4).
                    Dim startI As Integer = 0
                    If CurrentDt.GetChanges(DataRowState.Added) IsNot Nothing Then
                        startI = mySkim.Length - CurrentDt.GetChanges(DataRowState.Added).Rows.Count
                    End If

                    ' GetChanges returns a new table holding only the added, modified and deleted
                    ' rows, or Nothing when nothing changed; the grid stays bound to the original
                    ' table.
                    CurrentDt = CurrentDt.GetChanges()

                    If CurrentDt IsNot Nothing Then
                        For Each row As DataRow In CurrentDt.Rows

                            Select Case row.RowState
                                Case DataRowState.Added
                                    ' Added rows with a non-empty Id get a new GUID, the next cut
                                    ' number, the CutSettingsId of the first changed row, and a
                                    ' TolHt entry. Ry and precision end up with the values of the
                                    ' last such row.
                                    If row("Id").ToString() <> "" Then
                                        row("Id") = Guid.NewGuid()
                                        row("CutNumber") = startI
                                        row("CutSettingsId") = CurrentDt.Rows(0)("CutSettingsId")
                                        row("DataSourceId") = 2
                                        CurrentId = CStr(row("Id"))
                                        TolHt.Add(row("Id"), mySkim(startI))
                                        addedKeys.Add(row("Id"))
                                        Ry = CDbl(row("Ry"))
                                        precision = CInt(row("Precision"))
                                        startI = startI + 1
                                    End If

                                Case DataRowState.Modified

                                Case DataRowState.Unchanged

                                Case DataRowState.Unchanged Or DataRowState.Detached
                            End Select
                        Next

                        ' Im now refers to the change table, not the full bound table.
                        Im = SetTable()
                        DialogResult = DialogResult.OK
                    Else
                        ' With no changed cuts, OK still succeeds when CurrentAic is set or the
                        ' settings table has changes; GetChanges gives Nothing when it has none.
                        CurrentCutSettings = CurrentCutSettings.GetChanges()

                        If CurrentAic IsNot Nothing Or CurrentCutSettings IsNot Nothing Then
                            DialogResult = DialogResult.OK
                        Else
                            DialogResult = DialogResult.Cancel
                        End If
                    End If
                Else
                    ' No row besides the new row, in either mode: nothing to return.
                    DialogResult = DialogResult.Cancel
                End If
            End If
        Catch ex As Exception
            ' Entries added to TolHt before the failure are taken back out, and the dialog stays open.
            For Each key As Object In addedKeys
                TolHt.Remove(key)
            Next
            ' Restores the table held before this call, so in edit mode CurrentDt is the bound
            ' table again rather than a partial change copy.
            CurrentDt = sourceDt
            MessageBox.Show(ex.Message, My.Resources.Resources.DordatraDatabaseMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' None keeps the dialog open so the user can correct the data.
            DialogResult = DialogResult.None
        End Try
    End Sub

    ''' <summary>
    ''' The dialog closes only if UpdateViewStates sets a DialogResult other than None.
    ''' </summary>
    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        UpdateViewStates()
    End Sub

    ''' <summary>
    ''' Close on a modal form yields DialogResult Cancel. UpdateViewStates does not run, so TolHt,
    ''' Im, Ry and precision keep their previous values.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Wraps the current Cuts table: table name Cuts, key column Id, description column CutNumber,
    ''' and CurrentDt.DefaultView as the view, so CurrentDt must not be Nothing.
    ''' </summary>
    Private Function SetTable() As ItemManager
        Dim NewIm As New ItemManager
        With NewIm
            .CurrentTableName = "Cuts"
            .CurrentColumnID = "Id"
            .CurrentColumnDescription = "CutNumber"
            .CurrentLocalDv = CurrentDt.DefaultView
        End With

        Return NewIm
    End Function

    Private Sub DataGridView1_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewCuts.CellClick
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Handling DataError suppresses the grid's default error dialog, and CancelEdit drops the
    ''' invalid entry, such as text typed into an Integer cell, restoring the previous value.
    ''' </summary>
    Private Sub dataGridView1_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles DataGridViewCuts.DataError
        ' Ignore this exception.
        DataGridViewCuts.CancelEdit()
    End Sub

    ''' <summary>
    ''' Shared by the cut and Aic grids: after any cell in a data row changes, every other empty
    ''' cell in that row is set to 0, so a row once touched has no nulls left for UpdateViewStates
    ''' to copy. Header changes, which have row index -1, are ignored.
    ''' </summary>
    Private Sub DataGridViewCuts_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewCuts.CellValueChanged, DataGridViewAic.CellValueChanged
        Dim grid As DataGridView = CType(sender, DataGridView)
        If grid IsNot Nothing Then
            If e.RowIndex <> -1 Then
                For Each cell As DataGridViewCell In grid.Rows(e.RowIndex).Cells
                    If cell.ColumnIndex <> e.ColumnIndex Then
                        If cell.Value Is Nothing Or cell.Value Is DBNull.Value Then
                            ' Each assignment raises this handler again for that cell. The nesting
                            ' ends because every call fills at least one more empty cell and
                            ' leaves filled cells alone.
                            cell.Value = 0
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens a topic page of the brivorio.chm help file: the HTML Help viewer hh receives the file
    ''' path, then "::/" and the page name. Any failure is ignored, so nothing is shown if the
    ''' viewer or file cannot be opened.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            Dim temp As IxriRia.EspritHelp = New IxriRia.EspritHelp("brivorio.chm")
            Dim myarg As String = temp.FullHelpPath + "::/proc_Wire_Contouring_Dordatra.htm"
            Dim psi As ProcessStartInfo = New ProcessStartInfo("hh", myarg)
            Process.Start(psi)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The settings grid is handled the same way: a value that cannot be converted to the cell type
    ''' is discarded, and the earlier value returns.
    ''' </summary>
    Private Sub DataGridViewCutSettings_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles DataGridViewCutSettings.DataError
        ' Ignore this exception.
        DataGridViewCutSettings.CancelEdit()
    End Sub
End Class
