''' <summary>
''' Lets the user edit the add-in's display colours and grid options, working on ColorSetting copies
''' rather than on the live settings. Initialize fills the list with one ColorSetting per display
''' item, seeded from Commands.AddInApp.Settings, and selects the first entry. Selecting an entry
''' copies its colours into the buttons, sample box and transparency check box. The colour buttons
''' and the check box write only to the selected ColorSetting. Settings change only when OK copies
''' every entry back by key and calls Save; Reset overwrites the settings first and then rebuilds
''' the list.
''' </summary>
Class FrmOptions

    ''' <summary>
    ''' True while the selection handler sets the controls, so the CheckedChanged handler it fires
    ''' does not overwrite the item's back colour with Transparent or White.
    ''' </summary>
    Private inSelect As Boolean

    Private Sub FrmOptions_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub FrmOptions_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Initialize()
    End Sub

    Private Sub Initialize()

        ' Initialize also runs after a reset, so the list is cleared first to avoid a second set
        ' of entries.
        ListBoxDisplayItems.Items.Clear()
        
        Dim cs As ColorSetting
        ' The key strings given here must match the Case labels in ButtonOK_Click, or the item's
        ' edits are never written back.
        cs = New ColorSetting("SelectionRow", My.Resources.SelectionRow, Commands.AddInApp.Settings.SelectionBackColor, Commands.AddInApp.Settings.SelectionForeColor)
        ListBoxDisplayItems.Items.Add(cs)

        ' Built from only a back colour; the selection handler hides the foreground group for
        ' items whose HasForeColor is false.
        cs = New ColorSetting("GridBackground1", My.Resources.GridWhitespace, Commands.AddInApp.Settings.BackgroundColor)
        ListBoxDisplayItems.Items.Add(cs)

        cs = New ColorSetting("GridBackground2", My.Resources.GridWhitespace2, Commands.AddInApp.Settings.BackgroundColor2)
        ListBoxDisplayItems.Items.Add(cs)


        cs = New ColorSetting("AlternatingTurretColor", My.Resources.AlternatingTurretColor, Commands.AddInApp.Settings.AlternatingTurretColorBackColor, Commands.AddInApp.Settings.AlternatingTurretColorForeColor)
        ListBoxDisplayItems.Items.Add(cs)

        cs = New ColorSetting("DragIndicator", My.Resources.DragIndicator, Commands.AddInApp.Settings.DragIndicatorColor)
        ListBoxDisplayItems.Items.Add(cs)

        cs = New ColorSetting("SimulationIndicator", My.Resources.SimulationRowBorderColor, Commands.AddInApp.Settings.SimulationRowBorderColor)
        ListBoxDisplayItems.Items.Add(cs)

        cs = New ColorSetting("ToolRow", My.Resources.ToolRow, Commands.AddInApp.Settings.ToolRowBackColor, Commands.AddInApp.Settings.ToolRowForeColor)
        ListBoxDisplayItems.Items.Add(cs)

        ' Setting the index raises the selection events, which fill the buttons, sample box and
        ' transparency box for the first item.
        ListBoxDisplayItems.SelectedIndex = 0

        CheckBoxGridLines.Checked = Commands.AddInApp.Settings.ShowGridLines
        CheckBoxShowEmptyRows.Checked = Commands.AddInApp.Settings.ShowEmptyRows
        CheckBoxShowEmptyToolStations.Checked = Commands.AddInApp.Settings.ShowEmptyToolStations
    End Sub

    Private Sub ListBoxDisplayItems_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ListBoxDisplayItems.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Returns True only for alpha 0 with R, G and B all 255, the ARGB value of Color.Transparent;
    ''' fully transparent black (0,0,0,0) gives False.
    ''' </summary>
    Private Function ColorIsTransparent(C As Color) As Boolean
        If C.R <> 255 OrElse C.G <> 255 OrElse C.B <> 255 OrElse C.A <> 0 Then
            Return False
        End If
        Return True
    End Function

    Private Sub ButtonReset_Click(sender As System.Object, e As System.EventArgs) Handles ButtonReset.Click
        Dim dr As DialogResult = Utilities.ShowYesNoQuestion(My.Resources.ResetDefaults2 & vbCrLf & vbCrLf & _
                                                             My.Resources.ResetDefaults1 & vbCrLf & vbCrLf & _
                                                             My.Resources.AreYouSure)
        ' Reset changes the stored settings, and Initialize then builds fresh ColorSetting items
        ' from them, so any unsaved edits in the list are lost.
        If dr = Windows.Forms.DialogResult.Yes Then
            'Reset
            Commands.AddInApp.Settings.Reset()
            'Reinitialize
            Initialize()
        End If
    End Sub

    Private Sub ButtonCancel_Click(sender As System.Object, e As System.EventArgs) Handles ButtonCancel.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Copies each list item back to the setting named by its key, then the three check boxes, and
    ''' saves everything at once.
    ''' </summary>
    Private Sub ButtonOK_Click(sender As System.Object, e As System.EventArgs) Handles ButtonOK.Click
        'Write back any changes

        For lC As Integer = 0 To ListBoxDisplayItems.Items.Count - 1
            Dim cs As ColorSetting = Nothing
            Try
                cs = CType(ListBoxDisplayItems.Items(lC), ColorSetting)
            Catch ex As Exception
            End Try
            ' Each key fills only the colours its item uses; a key with no Case here is skipped
            ' without error.
            Select Case cs.Key
                Case "SelectionRow"
                    Commands.AddInApp.Settings.SelectionForeColor = cs.ForeColor
                    Commands.AddInApp.Settings.SelectionBackColor = cs.BackColor
                    Exit Select

                Case "AlternatingTurretColor"
                    Commands.AddInApp.Settings.AlternatingTurretColorBackColor = cs.BackColor
                    Commands.AddInApp.Settings.AlternatingTurretColorForeColor = cs.ForeColor
                    Exit Select

                Case "GridBackground1"
                    Commands.AddInApp.Settings.BackgroundColor = cs.BackColor
                    Exit Select

                Case "GridBackground2"
                    Commands.AddInApp.Settings.BackgroundColor2 = cs.BackColor
                    Exit Select

                Case "DragIndicator"
                    Commands.AddInApp.Settings.DragIndicatorColor = cs.BackColor
                    Exit Select

                Case "SimulationIndicator"
                    Commands.AddInApp.Settings.SimulationRowBorderColor = cs.BackColor
                    Exit Select

                Case "ToolRow"
                    Commands.AddInApp.Settings.ToolRowBackColor = cs.BackColor
                    Commands.AddInApp.Settings.ToolRowForeColor = cs.ForeColor
                    Exit Select

            End Select
        Next lC
        Commands.AddInApp.Settings.ShowGridLines = CheckBoxGridLines.Checked
        Commands.AddInApp.Settings.ShowEmptyRows = CheckBoxShowEmptyRows.Checked
        Commands.AddInApp.Settings.ShowEmptyToolStations = CheckBoxShowEmptyToolStations.Checked

        ' Nothing reaches the stored settings before this call; the colour buttons only change the
        ' ColorSetting objects.
        Commands.AddInApp.Settings.Save()
    End Sub

    Private Sub GroupBoxSettings_Enter(sender As System.Object, e As System.EventArgs) Handles GroupBoxGridSettings.Enter

    End Sub
    ''' <summary>
    ''' Opens the colour dialog on the selected item's current back colour and updates the item, the
    ''' button and the sample only if a colour was chosen.
    ''' </summary>
    Private Sub ButtonBackColor_Click(sender As System.Object, e As System.EventArgs) Handles ButtonBackColor.Click
        Dim cs As ColorSetting = Nothing
        Try
            cs = CType(ListBoxDisplayItems.SelectedItem, ColorSetting)
        Catch ex As Exception
        End Try
        Dim c As Color = Color.Empty
        c = GetColor(cs.BackColor)
        ' GetColor returns Color.Empty on cancel, so a cancelled dialog leaves everything as it
        ' was.
        If Not c.Equals(Color.Empty) Then
            ButtonBackColor.BackColor = c
            cs.BackColor = c
            Try
                TextBoxSample.BackColor = c
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns the chosen colour on OK and Color.Empty otherwise; the dialog opens on clr in its
    ''' short form, with the custom colour section available.
    ''' </summary>
    Private Function GetColor(clr As Color) As Color
        Dim c As Color = Color.Empty
        Dim cd As New ColorDialog
        Dim dr As DialogResult = DialogResult.Cancel
        cd.AllowFullOpen = True
        cd.AnyColor = True
        cd.Color = clr
        cd.FullOpen = False
        cd.ShowHelp = False
        cd.SolidColorOnly = False
        'Open dialog
        dr = cd.ShowDialog(Me)
        If dr = Windows.Forms.DialogResult.OK Then
            c = cd.Color
        End If
        ' The dialog is created for each call, so it is disposed here after its colour has been
        ' read.
        cd.Dispose()
        Return c
    End Function

    ''' <summary>
    ''' Same flow as ButtonBackColor_Click, applied to the item's fore colour and the sample text.
    ''' </summary>
    Private Sub ButtonForeColor_Click(sender As System.Object, e As System.EventArgs) Handles ButtonForeColor.Click
        Dim cs As ColorSetting = Nothing
        Try
            cs = CType(ListBoxDisplayItems.SelectedItem, ColorSetting)
        Catch ex As Exception
        End Try
        Dim c As Color = Color.Empty
        c = GetColor(cs.ForeColor)
        If Not c.Equals(Color.Empty) Then
            ButtonForeColor.BackColor = c
            cs.ForeColor = c
            Try
                TextBoxSample.ForeColor = c
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub CheckBoxTransparent_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxTransparent.CheckedChanged
        If inSelect Then
            Return
        End If
        Dim cs As ColorSetting = Nothing
        Try
            cs = CType(ListBoxDisplayItems.SelectedItem, ColorSetting)
        Catch ex As Exception
        End Try

        If CheckBoxTransparent.Checked Then
            ' Color.Transparent is the value ColorIsTransparent recognises, so reselecting this
            ' item checks the box again.
            cs.BackColor = Color.FromKnownColor(KnownColor.Transparent)
            ButtonBackColor.Enabled = False
            ButtonBackColor.BackColor = cs.BackColor
            ' The sample shows the form's own back colour to stand for transparency.
            TextBoxSample.BackColor = Me.BackColor

        Else
            ButtonBackColor.Enabled = True
            ' Unchecking does not restore the earlier colour; the back colour always becomes
            ' White.
            cs.BackColor = Color.White
            ButtonBackColor.BackColor = cs.BackColor
            TextBoxSample.BackColor = cs.BackColor
        End If

    End Sub

    ''' <summary>
    ''' Copies the selected item's colours into the editing controls; inSelect is held True for the
    ''' whole body so the check box change below does not alter the item.
    ''' </summary>
    Private Sub ListBoxDisplayItems_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles ListBoxDisplayItems.SelectedValueChanged
        inSelect = True

        Dim cs As ColorSetting = Nothing
        Try
            cs = CType(ListBoxDisplayItems.SelectedItem, ColorSetting)
        Catch ex As Exception
        End Try
        ' If setting the sample's back colour throws, the sample falls back to White, while the
        ' button still shows the item's real colour.
        Try
            TextBoxSample.BackColor = cs.BackColor
        Catch ex As Exception
            TextBoxSample.BackColor = Color.White
        End Try
        ButtonBackColor.BackColor = cs.BackColor

        GroupBoxForegroundColor.Text = cs.Name & " " & My.Resources.ForegroundColor
        ' For example, an item saved as Color.Transparent checks the box and locks the back colour
        ' button.
        If ColorIsTransparent(cs.BackColor) Then
            CheckBoxTransparent.Checked = True
            ButtonBackColor.Enabled = False
        Else
            CheckBoxTransparent.Checked = False
            ButtonBackColor.Enabled = True
        End If
        ' Items with a fore colour show sample text in that colour and label the background group
        ' separately; other items blank the sample text and use the plain name.
        If cs.HasForeColor Then
            GroupBoxForegroundColor.Visible = True
            TextBoxSample.Text = "Sample"
            Try
                TextBoxSample.ForeColor = cs.ForeColor
            Catch ex As Exception
                TextBoxSample.ForeColor = Color.Black
            End Try
            ButtonForeColor.BackColor = cs.ForeColor
            GroupBoxBackgroundColor.Text = cs.Name & " " & My.Resources.BackgroundColor
        Else
            GroupBoxForegroundColor.Visible = False
            TextBoxSample.Text = ""
            ButtonForeColor.BackColor = Color.White
            GroupBoxBackgroundColor.Text = cs.Name
        End If
        ' Cleared only at the end, after every programmatic control change has fired its events.
        inSelect = False

    End Sub
End Class
