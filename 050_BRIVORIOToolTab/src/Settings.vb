Imports BRIVORIO.ToolTab.IxriRia

''' <summary>
''' The Tools tab's settings: grid colours, column layouts per machining type, zoom, sort,
''' renumbering and the last tool type added. Kept under the current user's extension settings.
''' </summary>
Friend Class Settings

    ''' <summary>
    ''' Every field here is given a value in Reset, and Load and Save are handed the whole object,
    ''' so a new field needs both a default there and a place in the stored key.
    ''' </summary>
    Public AlternatingTurretColorBackColor, AlternatingTurretColorForeColor As Color
    Public BackgroundColor, BackgroundColor2 As Color
    Public SelectionBackColor, SelectionForeColor As Color
    Public ToolRowBackColor, ToolRowForeColor As Color
    Public DragIndicatorColor, SimulationRowBorderColor, GridColor As Color
    Public DragIndicatorThickness As Integer
    Public ShowEmptyRows, ShowEmptyToolStations, ShowGridLines As Boolean
    Public ColumnSettingsLathe, ColumnSettingsMilling As String
    Public ColumnChooserSize As Size
    Public ColumnChooserLocation As Point
    Public SortColumn As String
    Public SortDescending As Boolean
    Public Zoom As Integer
    Public RenumberStartNumber, RenumberIncrement As Integer
    Public RenumberUpdateToolLengthComp As Boolean
    Public MillModeAddDefaultTechType, LatheModeAddDefaultTechType As Integer

    Public Sub New()
        ' Reload runs second, so stored values override the defaults.
        Reset()
        Reload()
    End Sub

    ''' <summary>
    ''' This only assigns defaults in memory; it neither reads nor writes the registry, so a reset
    ''' is lost unless Save follows.
    ''' </summary>
    Public Sub Reset()
        AlternatingTurretColorBackColor = Color.FromArgb(230, 236, 245)
        AlternatingTurretColorForeColor = Color.Black
        BackgroundColor = Color.White
        BackgroundColor2 = Color.White
        SelectionBackColor = SystemColors.Highlight
        SelectionForeColor = SystemColors.HighlightText
        ToolRowBackColor = Color.White
        ToolRowForeColor = Color.Black
        DragIndicatorColor = Color.Red
        DragIndicatorThickness = 2
        SimulationRowBorderColor = Color.Red
        GridColor = Color.LightGray
        ShowEmptyRows = False
        ShowEmptyToolStations = True
        ShowGridLines = True
        ColumnSettingsLathe = ""
        ColumnSettingsMilling = ""
        ColumnChooserSize = Size.Empty
        ColumnChooserLocation = Point.Empty
        SortColumn = ""
        SortDescending = False
        ' Zoom is a percent: ToolGrid.Zoom divides it by 100, so 100 keeps the original font size
        ' and 75 turns 8 points into 6.
        Zoom = 100
        RenumberStartNumber = 1
        RenumberIncrement = 1
        RenumberUpdateToolLengthComp = True
        ' The enum values are stored as Integers. SetAddToolButton overwrites both fields with the
        ' last type chosen per machining type, so they hold the remembered add-tool type and not a
        ' fixed default.
        MillModeAddDefaultTechType = EspritConstants.espTechnologyType.espToolMillEndMill
        LatheModeAddDefaultTechType = EspritConstants.espTechnologyType.espToolLatheTurning
    End Sub

    Public Sub Reload()
        Dim RegistrySettings As New RegistrySettings
        ' Reload and Save use the same root and key, so what Save writes is what Reload reads
        ' back.
        RegistrySettings.Load(IxriRia.RegistrySettings.RootNode.CurrentUser, "Software\CallaNia\esprit\ExtensionSettings\ToolTab", Me)
    End Sub

    ''' <summary>
    ''' Changes made elsewhere, such as Zoom, SortColumn or the add-tool types, stay in memory only
    ''' until this is called.
    ''' </summary>
    Public Sub Save()
        Dim RegistrySettings As New RegistrySettings
        RegistrySettings.Save(IxriRia.RegistrySettings.RootNode.CurrentUser, "Software\CallaNia\esprit\ExtensionSettings\ToolTab", Me)
    End Sub

End Class
