' Plots a set of speed/feed records as a line chart, one point per record, ordered by tool
' diameter or cut depth in inch or metric units, and shows the hovered record's values in the
' status bar. DrawChart copies the records into m_AllData, sorts its default view, and turns each
' sorted row into one column of a single-row table that the chart binds to. The hover and
' double-click handlers map a chart column back to a record through that same sorted view, so they
' depend on the last DrawChart. Window bounds, unit and plot type are read from the settings
' manager on construction and written back when the form closes.
Imports Infragistics.Win.UltraWinChart
Imports Infragistics.UltraChart.Shared.Events
Imports BRIVORIO.KBMDAL.CYBERIOSettings
Imports BRIVORIO.KBMDAL.Database
Imports Collections = BRIVORIO.KBMDAL.Collections
Imports BRIVORIO.CYBERIOManagerUI.UIManager

Friend Class frmSpeedFeedDatagraph

  ''' <summary>
  ''' Records being plotted; the same collection the caller passed in, so edits saved here change
  ''' the caller's data too.
  ''' </summary>
  Private m_SpeedfeedDatas As Collections.SpeedsFeeds.SpeedFeedDatas
  Private m_GraphDataTable As System.Data.DataTable
  ''' <summary>
  ''' Created with the form; its Graph* values restore the window and the combo choices, and
  ''' FormClosing writes them back.
  ''' </summary>
  Private m_CYBERIOSettings As CYBERIOSpeedFeedManager = New CYBERIOSpeedFeedManager

  Private m_AllData As DataTable
  Private m_GraphStyles As List(Of GraphStyle)
  ''' <summary>
  ''' Ids of the plotted records in chart column order, rebuilt on every DrawChart.
  ''' </summary>
  Private m_DBIds As List(Of System.Guid)
  Private m_EditUnit As InputUnit
  ''' <summary>
  ''' Pairs a numeric id with a display name; ToString returns the name so an instance can be shown
  ''' directly as a list item.
  ''' </summary>
  Private Class GraphStyle
    Private m_Id As Integer
    Private m_Name As String

    Public Sub New(ByVal Id As Integer, ByVal Name As String)
      m_Id = Id
      m_Name = Name
    End Sub

    Friend ReadOnly Property Id() As Integer
      Get
        Return m_Id
      End Get
    End Property

    Friend ReadOnly Property Name() As String
      Get
        Return m_Name
      End Get
    End Property

    Public Overrides Function ToString() As String

      Return m_Name

    End Function
  End Class
  ''' <summary>
  ''' Chooses captions for the calculation style, restores the saved bounds and selections, then
  ''' draws once. InInitialize stays True until the end, so the selection changes made here do not
  ''' each redraw the chart.
  ''' </summary>
  Friend Sub New(ByVal CalcStyle As SpeedFeedCalculationStyle, ByRef SpeedfeedDatas As Collections.SpeedsFeeds.SpeedFeedDatas, ByVal EditUnit As InputUnit)

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    Me.ToolStripStatusLabelData.Text = ""
    Me.ToolStripStatusLabelfeed.Text = ""
    Me.ToolStripStatusLabelSpeed.Text = ""

    ' A style with no cut-depth value gets an empty caption, which later leaves only the diameter
    ' entry in the plot-type list.
    Select Case CalcStyle
      Case SpeedFeedCalculationStyle.Milling, SpeedFeedCalculationStyle.Drilling
        m_ToolDiameterCaption = My.Resources.String393
        m_CutDepthCaption = My.Resources.String394
      Case SpeedFeedCalculationStyle.Turning, SpeedFeedCalculationStyle.TurningThreading
        m_ToolDiameterCaption = My.Resources.String395
        m_CutDepthCaption = My.Resources.String396
      Case SpeedFeedCalculationStyle.TapDieThreading
        m_ToolDiameterCaption = My.Resources.String397
        m_CutDepthCaption = ""
      Case SpeedFeedCalculationStyle.TurningGroovingCutoff
        m_ToolDiameterCaption = My.Resources.String398
        m_CutDepthCaption = My.Resources.String399
      Case SpeedFeedCalculationStyle.ThreadMilling
        m_ToolDiameterCaption = My.Resources.String400
        m_CutDepthCaption = ""
      Case SpeedFeedCalculationStyle.Boring
        m_ToolDiameterCaption = My.Resources.String401
        m_CutDepthCaption = My.Resources.String402
    End Select

        m_DBIds = New List(Of System.Guid)

    m_CalcStyle = CalcStyle

    Top = m_CYBERIOSettings.GraphTop
    Left = m_CYBERIOSettings.GraphLeft
    Width = m_CYBERIOSettings.GraphWidth
    Height = m_CYBERIOSettings.GraphHeight

        m_EditUnit = EditUnit

    m_SpeedfeedDatas = SpeedfeedDatas
    ' Cut depth is added first, so with both captions present index 0 is cut depth and index 1 is
    ' tool diameter; with no cut-depth caption the single entry at index 0 is tool diameter.
    If (m_CutDepthCaption <> "") Then ComboBoxPlottype.Items.Add(m_CutDepthCaption)
    If (m_ToolDiameterCaption <> "") Then ComboBoxPlottype.Items.Add(m_ToolDiameterCaption)
    ' A saved index outside the list, such as 1 when only one entry exists, throws and falls back
    ' to 0.
    Try
      ComboBoxPlottype.SelectedIndex = m_CYBERIOSettings.GraphStyle
    Catch ex As Exception
      ComboBoxPlottype.SelectedIndex = 0
    End Try


    ComboBoxUnit.Items.Add(My.Resources.String73)
    ComboBoxUnit.Items.Add(My.Resources.String74)
    ComboBoxUnit.SelectedIndex = 0

    m_GraphStyles = New List(Of GraphStyle)

    ' Index 0 is inch and 1 is metric; only a neutral edit unit lets the saved choice apply.
    Select Case EditUnit
      Case InputUnit.Inch
        ComboBoxUnit.SelectedIndex = 0
      Case InputUnit.Metric
        ComboBoxUnit.SelectedIndex = 1
      Case InputUnit.Neutral
        Try
          ComboBoxUnit.SelectedIndex = m_CYBERIOSettings.GraphUnit
        Catch ex As Exception
          ComboBoxUnit.SelectedIndex = 0
        End Try
    End Select
    ' Clearing the flag before the call is required, because DrawChart returns immediately while
    ' it is set.
    InInitialize = False
    DrawChart()

  End Sub
  Private m_ToolDiameterCaption As String
  Private m_CutDepthCaption As String
  Private m_CalcStyle As SpeedFeedCalculationStyle
  Private InInitialize As Boolean = True
  ''' <summary>
  ''' Rebuilds both tables and rebinds the chart from scratch on every call, so it can be called
  ''' from any selection change or after an edit.
  ''' </summary>
  Private Sub DrawChart()


    If (InInitialize) Then Return

    UltraChart3.ChartType = Infragistics.UltraChart.Shared.Styles.ChartType.LineChart

    Dim CutDepthName As String = "", StrValueText As String = ""
    Dim ToolDiameterName As String = "", StrFeedText As String = ""
    Dim ValueName As String = "", StrSpeedText As String = ""
    Dim UseToolDiameter As Boolean = False

    ' Matches the plot-type list layout built in the constructor: index 1, or a style without cut
    ' depth, plots against tool diameter.
    If (ComboBoxPlottype.SelectedIndex = 1 OrElse m_CutDepthCaption = "") Then
      UseToolDiameter = True
    End If

    Dim UseInch As Boolean = False

    If (ComboBoxUnit.SelectedIndex = 0) Then
      UseInch = True
    End If

    ' Picks the column names used for the point labels and the plotted feed value in the selected
    ' unit system.
    If (UseInch = True) Then
      CutDepthName = "CutDepthInch"
      ToolDiameterName = "ToolDiameterInch"
      StrValueText = My.Resources.String403
            StrFeedText = My.Resources.String406
      ValueName = "Feed"
      StrSpeedText = My.Resources.String407
    Else
      CutDepthName = "CutDepthMetric"
      ToolDiameterName = "ToolDiameterMetric"
      StrValueText = My.Resources.String404
      StrFeedText = "Tool Diameter Metric"
      ValueName = "FeedMetric"
      StrSpeedText = My.Resources.String405
    End If

    m_AllData = New DataTable()

    m_AllData.Columns.Add("CutDepthInch", GetType(Double))
    m_AllData.Columns.Add("CutDepthMetric", GetType(Double))
    m_AllData.Columns.Add("ToolDiameterInch", GetType(Double))
    m_AllData.Columns.Add("ToolDiameterMetric", GetType(Double))
    m_AllData.Columns.Add("Feed", GetType(Double))
    m_AllData.Columns.Add("FeedMetric", GetType(Double))
    m_AllData.Columns.Add("Id", GetType(System.Guid))


    Dim dr As DataRow
    ' Copies each record's values and id into a row so the DataView can sort them.
    For Each SpeedfeedData As Collections.SpeedsFeeds.SpeedFeedData In m_SpeedfeedDatas

      dr = m_AllData.NewRow
      dr("CutDepthInch") = SpeedfeedData.CutDepthInch
      dr("CutDepthMetric") = SpeedfeedData.CutDepthMetric
      dr("ToolDiameterInch") = SpeedfeedData.ToolDiameterInch
      dr("ToolDiameterMetric") = SpeedfeedData.ToolDiameterMetric
      dr("Feed") = SpeedfeedData.Feed
      dr("FeedMetric") = SpeedfeedData.FeedMetric
      dr("Id") = SpeedfeedData.Id
      m_AllData.Rows.Add(dr)

    Next

    ' Sorts by the chosen dimension ascending, with feed breaking ties between records that share
    ' the same dimension.
    If (UseToolDiameter = True) Then
      If (UseInch = True) Then
        m_AllData.DefaultView.Sort = "ToolDiameterInch, Feed ASC"
      Else
        m_AllData.DefaultView.Sort = "ToolDiameterMetric, FeedMetric ASC"
      End If
    Else
      If (UseInch = True) Then
        m_AllData.DefaultView.Sort = "CutDepthInch, Feed ASC"
      Else
        m_AllData.DefaultView.Sort = "CutDepthMetric, FeedMetric ASC"
      End If
    End If

    ' The chart table has one row; each record becomes its own column after the leading Feed and
    ' Name columns.
    m_GraphDataTable = New DataTable

    m_GraphDataTable.Columns.Add("Feed", GetType(Double))

    Dim row As DataRow = m_GraphDataTable.NewRow()
    Dim I As Integer = 1
    ' A copy of the current culture with six decimals and no group separator, so 0.5 formats as
    ' 0.500000 and 1250 as 1250.000000.
    Dim NFI As System.Globalization.CultureInfo = Application.CurrentCulture.Clone
    NFI.NumberFormat.NumberDecimalDigits = 6
    NFI.NumberFormat.NumberGroupSeparator = ""

    m_GraphDataTable.Columns.Add("Name")

    m_DBIds.Clear()
    Dim ColumnName As String = ""
    ' Walks the rows in sorted order, so column order on the chart follows the sort.
    For Each drw As DataRowView In m_AllData.DefaultView
      Try
        If (UseToolDiameter = True) Then
          ' The running number prefix keeps names unique when two records share a value, e.g.
          ' "(1)0.500000" and "(2)0.500000".
          ColumnName = "(" & I.ToString & ")" & (CDbl(drw(ToolDiameterName))).ToString("n", NFI)
        Else
          ColumnName = "(" & I.ToString & ")" & (CDbl(drw(CutDepthName))).ToString("n", NFI)
        End If

        m_GraphDataTable.Columns.Add(ColumnName, GetType(Double))
        ' A row that throws anywhere in this block adds no id and does not advance the counter.
        m_DBIds.Add(New System.Guid(drw("Id").ToString()))
        row.Item(ColumnName) = drw(ValueName)
        I += 1
      Catch ex As Exception

      End Try
    Next

    ' The single row holding every record's feed is added only after all columns exist.
    m_GraphDataTable.Rows.Add(row)

    UltraChart3.DataSource = m_GraphDataTable
    UltraChart3.DataBind()

    ' Y labels show seven decimals; Extent reserves room for those long labels.
    UltraChart3.Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:0.0000000>"
    UltraChart3.Axis.Y.Extent = 50
    UltraChart3.Tooltips.FormatString = My.Resources.String408
  End Sub
  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Me.Close()
  End Sub

  Private Sub ComboBoxUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxUnit.SelectedIndexChanged
    DrawChart()

  End Sub

  Private Sub UltraChart3_ChartDataDoubleClicked(ByVal sender As Object, ByVal e As Infragistics.UltraChart.Shared.Events.ChartDataEventArgs) Handles UltraChart3.ChartDataDoubleClicked
    ' Users without update permission can view the chart but cannot edit from it.
    If (SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.SpeedFeedsKBManager, SecurityUtilities.DBOperation.Update) = False) Then Return

    ' Subtracting 2 skips the Feed and Name columns that precede the record columns, so chart
    ' column 2 maps to the first row of the sorted view, as long as the view still has the order
    ' DrawChart built.
    Dim id As Object = Me.m_AllData.DefaultView.Item(e.DataColumn - 2).Item("Id")
    Dim deleteId As System.Guid = CType(id, System.Guid)
    Dim ProcessToEdit As Collections.SpeedsFeeds.SpeedFeedData
    ProcessToEdit = Me.m_SpeedfeedDatas.Find(deleteId)
    If ProcessToEdit Is Nothing Then Return

    Dim FP As SpeedsFeedsUI = New SpeedsFeedsUI
    ' Changes are saved and the chart rebuilt only when the edit dialog reports True.
    If (FP.EditSpeedFeedData(m_CalcStyle, m_EditUnit, ProcessToEdit, Me) = True) Then
      m_SpeedfeedDatas.SaveChanges()
      DrawChart()
    End If

  End Sub

  Private Sub UltraChart3_InvalidDataReceived(ByVal sender As Object, ByVal e As Infragistics.UltraChart.Shared.Events.ChartDataInvalidEventArgs) Handles UltraChart3.InvalidDataReceived
    ' Blanks the text the chart would otherwise show when its bound data can't be plotted.
    e.Text = ""
  End Sub

  Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Me.Close()
  End Sub

  Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    UltraChart3.PrintChart()

  End Sub
  Private Sub SetDefault3dView()

    ' Restores a fixed 3D rotation; DoEvents then lets pending messages run so the chart repaints
    ' at once.
    UltraChart3.Transform3D.XRotation = 144
    UltraChart3.Transform3D.YRotation = 12
    UltraChart3.Transform3D.ZRotation = 0

    System.Windows.Forms.Application.DoEvents()

  End Sub
  Private Sub frmSpeedFeedDatagraph_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ' Stores the combo indexes and window bounds that the constructor reads back next time.
    m_CYBERIOSettings.GraphUnit = ComboBoxUnit.SelectedIndex
    m_CYBERIOSettings.GraphStyle = ComboBoxPlottype.SelectedIndex

    m_CYBERIOSettings.GraphWidth = Me.Width
    m_CYBERIOSettings.GraphHeight = Me.Height
    m_CYBERIOSettings.GraphTop = Me.Top
    m_CYBERIOSettings.GraphLeft = Me.Left

    m_CYBERIOSettings.Save()
  End Sub

  Private Sub UltraChart3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles UltraChart3.DoubleClick
    Me.SetDefault3dView()

  End Sub

  Private Sub ButtonDefaultView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Me.SetDefault3dView()

  End Sub


  Private Sub ComboBoxSortData_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    DrawChart()
  End Sub

  Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ' Shrinks the chart control to half its width and height each time it runs.
    CType(UltraChart3, Control).Scale(New System.Drawing.SizeF(0.5, 0.5))
  End Sub

  Private Sub ComboBoxPlottype_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxPlottype.SelectedIndexChanged
    DrawChart()
  End Sub

  Private Sub UltraChart3_DataItemOver(ByVal sender As Object, ByVal e As Infragistics.UltraChart.Shared.Events.ChartDataEventArgs) Handles UltraChart3.DataItemOver

    ' Uses the same column-to-row mapping as the double-click handler, then reads the full record,
    ' including speed, from the collection.
    Dim id As Object = Me.m_AllData.DefaultView.Item(e.DataColumn - 2).Item("Id")
    Dim ItemId As System.Guid = CType(id, System.Guid)
    Dim SpeedFeedData As Collections.SpeedsFeeds.SpeedFeedData
    SpeedFeedData = Me.m_SpeedfeedDatas.Find(ItemId)
    If SpeedFeedData Is Nothing Then Return

    Dim UseInch As Boolean = False
    Dim NFI As System.Globalization.CultureInfo = Application.CurrentCulture.Clone
    NFI.NumberFormat.NumberDecimalDigits = 6
    NFI.NumberFormat.NumberGroupSeparator = ""

    If (ComboBoxUnit.SelectedIndex = 0) Then
      UseInch = True
    End If
    Dim UseToolDiameter As Boolean = False
    If (ComboBoxPlottype.SelectedIndex = 1 OrElse m_CutDepthCaption = "") Then
      UseToolDiameter = True
    End If

    Dim DepthCaption As String = ""
    Dim dDepth As Double
    Dim dFeed As Double = 0
    Dim nSpeed As Integer = 0

    If (UseToolDiameter = True) Then
      DepthCaption = m_ToolDiameterCaption & ":"
      ' IIf returns Object, so each value is converted on assignment; speed goes to an Integer.
      dDepth = IIf(UseInch, SpeedFeedData.ToolDiameterInch, SpeedFeedData.ToolDiameterMetric)
      dFeed = IIf(UseInch, SpeedFeedData.Feed, SpeedFeedData.FeedMetric)
      nSpeed = IIf(UseInch, SpeedFeedData.Speed, SpeedFeedData.SpeedMetric)
    Else
      DepthCaption = m_CutDepthCaption & ":"
      dDepth = IIf(UseInch, SpeedFeedData.CutDepthInch, SpeedFeedData.CutDepthMetric)
      dFeed = IIf(UseInch, SpeedFeedData.Feed, SpeedFeedData.FeedMetric)
      nSpeed = IIf(UseInch, SpeedFeedData.Speed, SpeedFeedData.SpeedMetric)
    End If

    Me.ToolStripStatusLabelData.Text = DepthCaption & " " & dDepth.ToString("n", NFI)
    Me.ToolStripStatusLabelfeed.Text = My.Resources.String409 & " " & dFeed.ToString("n", NFI)

    ' Speed is shown with no decimals, while dimension and feed keep six.
    NFI.NumberFormat.NumberDecimalDigits = 0

    Me.ToolStripStatusLabelSpeed.Text = My.Resources.String410 & " " & nSpeed.ToString("n", NFI)
  End Sub

  ''' <summary>
  ''' Clears the status bar when the pointer leaves a point, so no stale values remain.
  ''' </summary>
  Private Sub UltraChart3_DataItemOut(ByVal sender As Object, ByVal e As Infragistics.UltraChart.Shared.Events.ChartDataEventArgs) Handles UltraChart3.DataItemOut
    Me.ToolStripStatusLabelData.Text = ""
    Me.ToolStripStatusLabelfeed.Text = ""
    Me.ToolStripStatusLabelSpeed.Text = ""
  End Sub
  Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
    UIManager.HTMLHelp.OpenHelpTopic(Me, "10541")
  End Sub
End Class
