''' <summary>
''' Asks for the first tool number, the increment and whether length compensation follows the tool
''' number; OK keeps them in the settings, which Renumber then reads.
''' </summary>
Public Class frmRenumber

    Private Sub frmRenumber_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = My.Resources.RenumberTools
        NumericUpDownStart.Value = Math.Max(NumericUpDownStart.Minimum, Math.Min(NumericUpDownStart.Maximum, Commands.AddInApp.Settings.RenumberStartNumber))
        NumericUpDownIncrement.Value = Math.Max(NumericUpDownIncrement.Minimum, Math.Min(NumericUpDownIncrement.Maximum, Commands.AddInApp.Settings.RenumberIncrement))
        CheckBoxToolLengthComp.Checked = Commands.AddInApp.Settings.RenumberUpdateToolLengthComp
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Commands.AddInApp.Settings.RenumberStartNumber = CInt(NumericUpDownStart.Value)
        Commands.AddInApp.Settings.RenumberIncrement = CInt(NumericUpDownIncrement.Value)
        Commands.AddInApp.Settings.RenumberUpdateToolLengthComp = CheckBoxToolLengthComp.Checked
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
