''' <summary>
''' The grid's colours and lines. The colours are edited on copies in the list and written to the
''' settings on OK only.
''' </summary>
Friend Class FrmOptions

    Friend Sub New()
        InitializeComponent()
        ' As in the sort dialog, a saved location is used only when both coordinates are positive.
        If AddInApp.Settings.OptionsLocation.X > 0 AndAlso AddInApp.Settings.OptionsLocation.Y > 0 Then
            StartPosition = FormStartPosition.Manual
            Location = AddInApp.Settings.OptionsLocation
        End If
        Initialize()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the current settings, and is called both on opening and after a
    ''' reset. Color is a structure, so each ColorSetting gets its own copy of the values, and edits
    ''' stay out of the settings until OK.
    ''' </summary>
    Private Sub Initialize()
        ' Clearing first keeps a reset from adding a second set of entries.
        ListBoxDisplayItems.Items.Clear()
        With AddInApp.Settings
            ListBoxDisplayItems.Items.Add(New ColorSetting("SelectionRow", My.Resources.Options_SelectionRow, .SelectionBackColor, .SelectionForeColor))
            ListBoxDisplayItems.Items.Add(New ColorSetting("OperationRow", My.Resources.Options_OperationRow, .OpRowBackColor, .OpRowForeColor))
            ListBoxDisplayItems.Items.Add(New ColorSetting("ToolRow", My.Resources.Options_ToolRow, .ToolRowBackColor, .ToolRowForeColor))
            ' The entries from here on are built with a background colour only.
            ListBoxDisplayItems.Items.Add(New ColorSetting("GridBackground1", My.Resources.Options_GridBackground, .BackgroundColor))
            ListBoxDisplayItems.Items.Add(New ColorSetting("GridBackground2", My.Resources.Options_GridBackground2, .BackgroundColor2))
            ListBoxDisplayItems.Items.Add(New ColorSetting("GridLines", My.Resources.Options_GridLines, .GridColor))
            ListBoxDisplayItems.Items.Add(New ColorSetting("DragIndicator", My.Resources.Options_DragIndicator, .DragIndicatorColor))
            ListBoxDisplayItems.Items.Add(New ColorSetting("SimulationIndicator", My.Resources.Options_SimulationIndicator, .SimulationRowBorderColor))
            CheckBoxGridLines.Checked = .GridLines
            CheckBoxShowEmptyRows.Checked = .ShowEmptyRows
            CheckBoxRowHeaders.Checked = .RowHeadersVisible
        End With
        ' After Clear there is no selection, so setting index 0 raises SelectedIndexChanged. That
        ' handler fills the colour buttons and the sample for the first entry.
        ListBoxDisplayItems.SelectedIndex = 0
    End Sub

    Private ReadOnly Property SelectedSetting() As ColorSetting
        Get
            ' This gives Nothing when no item is selected, and every caller checks for that.
            Return TryCast(ListBoxDisplayItems.SelectedItem, ColorSetting)
        End Get
    End Property

    Private Sub ListBoxDisplayItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListBoxDisplayItems.SelectedIndexChanged
        Dim cs As ColorSetting = SelectedSetting
        If cs Is Nothing Then Exit Sub
        ButtonBackColor.BackColor = cs.BackColor
        TextBoxSample.BackColor = cs.BackColor
        ' For an entry with no text colour, the fore-colour button is disabled and greyed, and the
        ' sample shows no text, only the background.
        ButtonForeColor.Enabled = cs.HasForeColor
        ButtonForeColor.BackColor = If(cs.HasForeColor, cs.ForeColor, SystemColors.Control)
        TextBoxSample.ForeColor = If(cs.HasForeColor, cs.ForeColor, Color.Black)
        TextBoxSample.Text = If(cs.HasForeColor, cs.Name, "")
    End Sub

    ''' <summary>
    ''' Returns Color.Empty when the dialog is cancelled. Both callers treat an empty colour as "no
    ''' change".
    ''' </summary>
    Private Function GetColor(ByVal Current As Color) As Color
        Using Dlg As New ColorDialog With {.Color = Current, .AnyColor = True, .AllowFullOpen = True}
            If Dlg.ShowDialog(Me) = DialogResult.OK Then Return Dlg.Color
        End Using
        Return Color.Empty
    End Function

    Private Sub ButtonBackColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonBackColor.Click
        Dim cs As ColorSetting = SelectedSetting
        If cs Is Nothing Then Exit Sub
        Dim c As Color = GetColor(cs.BackColor)
        If Not c.IsEmpty Then
            cs.BackColor = c
            ' The handler is called directly to repaint the buttons and the sample with the new
            ' colour.
            ListBoxDisplayItems_SelectedIndexChanged(sender, e)
        End If
    End Sub

    Private Sub ButtonForeColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonForeColor.Click
        Dim cs As ColorSetting = SelectedSetting
        ' The fore-colour button is disabled for entries without a text colour, and this check
        ' guards the same case in code.
        If cs Is Nothing OrElse Not cs.HasForeColor Then Exit Sub
        Dim c As Color = GetColor(cs.ForeColor)
        If Not c.IsEmpty Then
            cs.ForeColor = c
            ListBoxDisplayItems_SelectedIndexChanged(sender, e)
        End If
    End Sub

    Private Sub ButtonReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonReset.Click
        ' Reset writes the defaults into the settings at once, without waiting for OK. Initialize
        ' then reloads the list, so any unsaved colour edits are lost.
        If MessageBox.Show(My.Resources.Options_ResetDefaults & vbCrLf & vbCrLf & My.Resources.AreYouSure, AddInApp.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            AddInApp.Settings.Reset()
            Initialize()
        End If
    End Sub

    ''' <summary>
    ''' Each entry is written back by its key. Entries with only a background colour write only
    ''' BackColor. Save then persists all values, including the three check boxes.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonOK.Click
        With AddInApp.Settings
            For Each cs As ColorSetting In ListBoxDisplayItems.Items
                Select Case cs.Key
                    Case "SelectionRow"
                        .SelectionBackColor = cs.BackColor
                        .SelectionForeColor = cs.ForeColor
                    Case "OperationRow"
                        .OpRowBackColor = cs.BackColor
                        .OpRowForeColor = cs.ForeColor
                    Case "ToolRow"
                        .ToolRowBackColor = cs.BackColor
                        .ToolRowForeColor = cs.ForeColor
                    Case "GridBackground1"
                        .BackgroundColor = cs.BackColor
                    Case "GridBackground2"
                        .BackgroundColor2 = cs.BackColor
                    Case "GridLines"
                        .GridColor = cs.BackColor
                    Case "DragIndicator"
                        .DragIndicatorColor = cs.BackColor
                    Case "SimulationIndicator"
                        .SimulationRowBorderColor = cs.BackColor
                End Select
            Next
            .GridLines = CheckBoxGridLines.Checked
            .ShowEmptyRows = CheckBoxShowEmptyRows.Checked
            .RowHeadersVisible = CheckBoxRowHeaders.Checked
            .Save()
        End With
    End Sub

    Private Sub FrmOptions_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' As in the sort dialog, the location is kept on any close, including Cancel.
        AddInApp.Settings.OptionsLocation = Location
    End Sub

End Class
