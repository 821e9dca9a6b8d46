' Holds the operation tab's grid options as public fields and keeps them in the current user's
' registry through RegistrySettings, which is handed this object to read or fill. The constructor
' calls Reset before Reload, so any field that Reload does not overwrite keeps the value Reset
' gave it.
Imports BRIVORIO.OperationTab.IxriRia

Partial Friend Class Settings

    Public Sort1Column, Sort2Column, Sort3Column, Sort4Column As String
    Public SortSelectionOnly As Boolean
    Public ToolRowBackColor, BackgroundColor, OpRowForeColor, ToolRowForeColor, OpRowBackColor, SelectionBackColor, SelectionForeColor, DragIndicatorColor As Color
    Public DragIndicatorThickness As Integer
    Public RowHeadersVisible, ShowToolChanges, GridLines, ShowBlankGridLines As Boolean
    Public Zoom As Integer
    Public GridColor As Color
    Public ShowVisibleColumnsOnly As Boolean
    ''' <summary>
    ''' Column layouts are stored as two separate strings, one for EDM and one for milling.
    ''' </summary>
    Public ColumnSettingsEDM, ColumnSettingsMilling As String
    Public ColumnChooserSize As Size
    Public ColumnChooserLocation, AdvancedSortLocation, OptionsLocation As Point
    Public ShowEmptyRows As Boolean
    Public BackgroundColor2, SimulationRowBorderColor As Color
    Public SortOrder1, SortOrder2, SortOrder3, SortOrder4 As Integer


    Public Sub New()

        Reset()
        Reload()

    End Sub

    Public Sub Reload()
        Dim RegistrySettings As New RegistrySettings
        RegistrySettings.Load(IxriRia.RegistrySettings.RootNode.CurrentUser, "Software\CallaNia\esprit\ExtensionSettings\OperationTab", Me)
    End Sub

    Public Sub Save()
        Dim RegistrySettings As New RegistrySettings
        ' Save writes to the same key that Reload reads, so saved values come back on the next
        ' load.
        RegistrySettings.Save(IxriRia.RegistrySettings.RootNode.CurrentUser, "Software\CallaNia\esprit\ExtensionSettings\OperationTab", Me)
    End Sub

End Class
