' Edits the add-in's auto-save settings in a dialog. On load, each control is filled from
' AddInApp.Settings. The change handlers call UpdateGUI so that only the fields relevant to the
' current choices are enabled. On OK, the chosen backup folder is checked or created first, and
' only then are all values written back to AddInApp.Settings.
Imports System.Text
Friend Class frmOptions
#Region "EventHandler"
    Private Sub frmMain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' When this setting is off, the tab with the key "commandstab" is removed from the form,
        ' so its grid is never shown.
        If AddInApp.Settings.ShowCommandsInOptions = False Then
            TabControl1.TabPages.RemoveByKey("commandstab")
        End If

        CheckBoxbackupenabled.Checked = AddInApp.Settings.AutoSaveEnabled
        CheckBoxSaveBackupOnFileload.Checked = AddInApp.Settings.BackUpOnFileLoad
        CheckBoxBackupToFileFolder.Checked = AddInApp.Settings.BackUpToFileFolder
        TextBoxBackupFolder.Text = AddInApp.Settings.BackUpFolder
        ' Both radio buttons are set from the same flag, so exactly one of them ends up checked.
        RadioButtonBackupByCommands.Checked = AddInApp.Settings.BackUpByCommands
        RadioButtonBackupByTime.Checked = Not AddInApp.Settings.BackUpByCommands
        ' NumericUpDown rejects a stored value outside its Minimum and Maximum by throwing, so the
        ' stored settings must lie within the control ranges.
        NumericUpDownBackUpInterval.Value = AddInApp.Settings.TimeInterval
        NumericUpDownIntervalCommands.Value = AddInApp.Settings.CommandInterval
        NumericUpDownVersions.Value = AddInApp.Settings.NumberOfBackUpFiles
        CheckBoxDeleteOlderBackups.Checked = AddInApp.Settings.DeleteOlderFiles
        NumericUpDownDeleteOlderFiles.Value = AddInApp.Settings.DeleteOlderDays
        ' CheckedChanged fires only when a value actually changes, so a setting equal to the
        ' control's default raises no event; this final call makes the enable state match every
        ' loaded value.
        UpdateGUI()
    End Sub

    Private Sub ButtonOK_Click(sender As System.Object, e As System.EventArgs) Handles ButtonOK.Click
        ' The folder is validated only when backups go to a separate folder; otherwise the stored
        ' BackUpFolder is left as it was.
        If CheckBoxBackupToFileFolder.Checked = False Then
            If System.IO.Directory.Exists(TextBoxBackupFolder.Text) Then
                'The directory exists
                AddInApp.Settings.BackUpFolder = TextBoxBackupFolder.Text
            Else
                'The directory does not exist, so we try to create it
                If AddInApp.AutoSave.CreateFolder(TextBoxBackupFolder.Text) = True Then
                    'the directory can be created
                    AddInApp.Settings.BackUpFolder = TextBoxBackupFolder.Text
                Else
                    'the directory cannot be created, so abort the DialogResult
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            End If
        End If

        AddInApp.Settings.BackUpOnFileLoad = CheckBoxSaveBackupOnFileload.Checked
        AddInApp.Settings.BackUpToFileFolder = CheckBoxBackupToFileFolder.Checked
        AddInApp.Settings.BackUpByCommands = RadioButtonBackupByCommands.Checked
        ' Convert.ToInt64 rounds a fractional Decimal to the nearest whole number, with halves
        ' going to even: 2.5 becomes 2 and 3.5 becomes 4.
        AddInApp.Settings.TimeInterval = CInt(Convert.ToInt64(NumericUpDownBackUpInterval.Value))
        AddInApp.Settings.CommandInterval = CInt(Convert.ToInt64(NumericUpDownIntervalCommands.Value))
        AddInApp.Settings.NumberOfBackUpFiles = CInt(Convert.ToInt64(NumericUpDownVersions.Value))
        AddInApp.Settings.DeleteOlderFiles = CheckBoxDeleteOlderBackups.Checked
        AddInApp.Settings.DeleteOlderDays = CInt(Convert.ToInt64(NumericUpDownDeleteOlderFiles.Value))
        AddInApp.Settings.AutoSaveEnabled = CheckBoxbackupenabled.Checked
    End Sub

    Private Sub CheckBoxBackupToFileFolder_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxBackupToFileFolder.CheckedChanged
        UpdateGUI()
    End Sub

    Private Sub ButtonGetFolder_Click(sender As System.Object, e As System.EventArgs) Handles ButtonGetFolder.Click
        Using FileDialog As New FolderBrowserDialog
        ' This local variable hides the form's own DialogResult property, so the enum below is
        ' written with its full name.
        Dim DialogResult As DialogResult

        With FileDialog
            .Description = My.Resources.IDS_2
            .ShowNewFolderButton = True
        End With

        DialogResult = FileDialog.ShowDialog(Me)

        If DialogResult = Windows.Forms.DialogResult.OK Then
            ' Only an existing path is accepted; otherwise the text box keeps its previous folder.
            If System.IO.Directory.Exists(FileDialog.SelectedPath) Then
                TextBoxBackupFolder.Text = FileDialog.SelectedPath
            End If
        End If
        End Using
    End Sub

    Private Sub ButtonCRemoveAllBackupFiles_Click(sender As System.Object, e As System.EventArgs)
        MessageBox.Show("Not Implemented", AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub CheckBoxDeleteOlderBackups_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxDeleteOlderBackups.CheckedChanged
        UpdateGUI()
    End Sub

    Private Sub UpdateGUI()
        ' When backups are saved next to the file, the folder text box, its label and the browse
        ' button are all disabled together.
        Dim enablebackupfolder As Boolean = Not CheckBoxBackupToFileFolder.Checked
        TextBoxBackupFolder.Enabled = enablebackupfolder
        LabelBackupFolder.Enabled = enablebackupfolder
        ButtonGetFolder.Enabled = enablebackupfolder

        ' Each numeric field is enabled only while the option that uses it is selected.
        NumericUpDownDeleteOlderFiles.Enabled = CheckBoxDeleteOlderBackups.Checked
        NumericUpDownIntervalCommands.Enabled = RadioButtonBackupByCommands.Checked
        NumericUpDownBackUpInterval.Enabled = RadioButtonBackupByTime.Checked
    End Sub

    Private Sub CheckBoxLimitBackupStorageSize_CheckedChanged(sender As System.Object, e As System.EventArgs)
        UpdateGUI()
    End Sub

    Private Sub CheckBoxMinimumSpace_CheckedChanged(sender As System.Object, e As System.EventArgs)
        UpdateGUI()
    End Sub

    Private Sub RadioButtonBackupByTime_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonBackupByTime.CheckedChanged
        UpdateGUI()
    End Sub

    Private Sub RadioButtonBackupByCommands_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonBackupByCommands.CheckedChanged
        UpdateGUI()
    End Sub

    Private Sub CheckBoxbackupenabled_CheckedChanged_1(sender As System.Object, e As System.EventArgs) Handles CheckBoxbackupenabled.CheckedChanged
        UpdateGUI()
    End Sub

    Private Sub CheckBoxDeleteOnSpaceError_CheckedChanged(sender As System.Object, e As System.EventArgs)
        UpdateGUI()
    End Sub

    Private Sub DataGridViewCommands_DataError(sender As System.Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridViewCommands.DataError
        ' The edit is handled here, and the user sees the message below instead of the grid's
        ' default error dialog.
        e.Cancel = True
        Dim builder As New StringBuilder

        ' For row 3, column 1, the text reads "A data error occured on row 3 , column 1", followed
        ' by a blank line and then the exception message.
        builder.Append("A data error occured on row").Append(" ")
        builder.Append(e.RowIndex.ToString).Append(" , ")
        builder.Append("column").Append(" ")
        builder.Append(e.ColumnIndex.ToString)

        builder.AppendLine()
        builder.AppendLine()
        builder.AppendLine(e.Exception.Message)

        MessageBox.Show(builder.ToString, AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub Buttonhelp_Click(sender As System.Object, e As System.EventArgs) Handles Buttonhelp.Click
        AddInApp.HTMLHelp.OpenHelpTopic(Me, "10542")
    End Sub

#End Region


End Class
