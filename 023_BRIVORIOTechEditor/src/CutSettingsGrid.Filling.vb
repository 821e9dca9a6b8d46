Imports ValvaFen

''' <summary>
''' Filling the cut settings grid: one row per cut (numbered in the first column) and one column
''' per setting, each cell bound to the parameter of that cut, which the setting's run of CL codes
''' gives (the first code for the first cut, the next for the second, ...). The grid follows the
''' strategy parameter (how many cuts show), the rough cut switch and the cells' parameters.
''' </summary>
Partial Class CutSettingsGrid

    Friend Sub Initialize(ByVal Tech As Technology, ByVal StrategyCLCode As Integer, ByVal TechHandler As BaseTechHandler, ByVal SuppressRoughCLCode As Integer)
        ReleaseParameters()
        m_Tech = Tech
        m_Techhandler = TechHandler
        m_StrategyCLCode = StrategyCLCode
        m_SuppressRoughCLCode = SuppressRoughCLCode
        m_parameters = New List(Of Parameter)
        If Tech.HasClCode(StrategyCLCode) Then
            m_StrategyParameter = Tech(StrategyCLCode.ToString)
            AddHandler m_StrategyParameter.OnUpdate, AddressOf m_ParameterStrategy_OnUpdate
        End If
        If SuppressRoughCLCode > 0 AndAlso Tech.HasClCode(SuppressRoughCLCode) Then
            m_SuppressRoughParameter = Tech(SuppressRoughCLCode.ToString)
            AddHandler m_SuppressRoughParameter.OnUpdate, AddressOf m_SuppressRoughParameter_OnUpdate
        End If
        m_Settings.Clear()
        SettingsTable.Columns.Clear()
        SettingsTable.Rows.Clear()
        SettingsTable.Columns.Add(My.Resources.Cut, GetType(String))
        SetGridDefaults()
        MakeEnterActLikeTab()
    End Sub

    ''' <summary>
    ''' Adds the setting's column; cuts beyond the run of codes get a cell that holds no parameter.
    ''' </summary>
    Friend Sub AddSetting(ByVal Caption As String, ByVal FirstCLCode As Integer, ByVal LastCLCode As Integer, ByVal DataType As Type)
        m_InAddSetting = True
        Dim Count As Integer = LastCLCode - FirstCLCode + 1
        While SettingsTable.Rows.Count < Count
            SettingsTable.Rows.Add((SettingsTable.Rows.Count + 1).ToString)
        End While
        SettingsTable.Columns.Add(Caption, DataType)
        m_Settings.Add(New Integer() {FirstCLCode, Count})
        ' Binding again makes the grid take the new column; the cells are then tagged afresh.
        Me.DataSource = Nothing
        Me.DataSource = SettingsTable
        TagCells()
        m_InAddSetting = False
    End Sub

    Private ReadOnly m_Settings As New List(Of Integer())

    ''' <summary>
    ''' Tags each cell of a setting with its CL code and follows the parameter behind it.
    ''' </summary>
    Private Sub TagCells()
        For s As Integer = 0 To m_Settings.Count - 1
            For i As Integer = 0 To Math.Min(m_Settings(s)(1), Rows.Count) - 1
                Dim Code As Integer = m_Settings(s)(0) + i
                Dim Cell As Infragistics.Win.UltraWinGrid.UltraGridCell = Rows(i).Cells(s + 1)
                Cell.Tag = Code
                If m_Tech.HasClCode(Code) Then
                    Dim p As Parameter = m_Tech(Code.ToString)
                    If Not m_parameters.Contains(p) Then
                        m_parameters.Add(p)
                        AddHandler p.OnUpdate, AddressOf GridParameter_OnUpdate
                    End If
                Else
                    Cell.Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                End If
            Next
        Next
        DisplayLayout.Bands(0).Columns(0).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
    End Sub

    Private Sub ReleaseParameters()
        If m_StrategyParameter IsNot Nothing Then RemoveHandler m_StrategyParameter.OnUpdate, AddressOf m_ParameterStrategy_OnUpdate
        If m_SuppressRoughParameter IsNot Nothing Then RemoveHandler m_SuppressRoughParameter.OnUpdate, AddressOf m_SuppressRoughParameter_OnUpdate
        If m_parameters IsNot Nothing Then
            For Each p As Parameter In m_parameters
                RemoveHandler p.OnUpdate, AddressOf GridParameter_OnUpdate
            Next
        End If
        m_StrategyParameter = Nothing
        m_SuppressRoughParameter = Nothing
        m_parameters = Nothing
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then ReleaseParameters()
        MyBase.Dispose(disposing)
    End Sub
End Class
