''' <summary>
''' The defaults of the Operations tab's settings, which Reload then overrides with what the
''' registry holds.
''' </summary>
Partial Friend Class Settings

    Public Sub Reset()
        ' Each of the four sort levels is cleared together to an empty column name and order 0, so
        ' no later level is left over from before the reset.
        Sort1Column = "" : Sort2Column = "" : Sort3Column = "" : Sort4Column = ""
        SortOrder1 = 0 : SortOrder2 = 0 : SortOrder3 = 0 : SortOrder4 = 0
        SortSelectionOnly = False
        BackgroundColor = Color.White
        BackgroundColor2 = Color.White
        OpRowBackColor = Color.White
        OpRowForeColor = Color.Black
        ToolRowBackColor = Color.FromArgb(230, 236, 245)
        ToolRowForeColor = Color.Navy
        ' Selection colors come from the Windows system colors, so they follow the user's theme
        ' instead of a fixed value.
        SelectionBackColor = SystemColors.Highlight
        SelectionForeColor = SystemColors.HighlightText
        DragIndicatorColor = Color.Red
        DragIndicatorThickness = 2
        SimulationRowBorderColor = Color.Red
        GridColor = Color.LightGray
        RowHeadersVisible = False
        ShowToolChanges = True
        GridLines = True
        ShowBlankGridLines = False
        ShowEmptyRows = False
        ShowVisibleColumnsOnly = False
        Zoom = 100
        ColumnSettingsEDM = ""
        ColumnSettingsMilling = ""
        ' The column chooser's size and the three dialog locations all start as empty, all-zero
        ' values.
        ColumnChooserSize = Size.Empty
        ColumnChooserLocation = Point.Empty
        AdvancedSortLocation = Point.Empty
        OptionsLocation = Point.Empty
    End Sub

End Class
