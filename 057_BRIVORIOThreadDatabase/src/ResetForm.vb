' Dialog that records which reset the user picked. The three radio buttons set ResetDataType, and
' OK or Cancel closes the dialog by setting DialogResult. ResetDataType starts at resetbothtable
' and ResetUnitType at none, and none of these handlers changes ResetUnitType, so callers read
' both fields after ShowDialog returns.
Imports BRIVORIO.ThreadLayer
Imports BRIVORIO.ThreadLayer.Data

Public Class ResetForm

    Public ResetUnitType As Data.ThreadEnums.ResetUnit = Data.ThreadEnums.ResetUnit.none
    Public ResetDataType As Data.ThreadEnums.ResetData = Data.ThreadEnums.ResetData.resetbothtable

    ''' <summary>
    ''' Setting DialogResult on a modal form closes it and makes ShowDialog return this value.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' The button being unchecked also raises CheckedChanged, so the Checked test lets only the
    ''' newly checked button write the field and keeps the new choice from being overwritten.
    ''' </summary>
    Private Sub RadioButtonResetThread_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonResetThread.CheckedChanged
        If RadioButtonResetThread.Checked Then
            ResetDataType = Data.ThreadEnums.ResetData.resetthread
        End If
    End Sub

    Private Sub RadioButtonResetAllowance_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonResetAllowance.CheckedChanged
        If RadioButtonResetAllowance.Checked Then
            ResetDataType = Data.ThreadEnums.ResetData.resetAllowance
        End If
    End Sub

    Private Sub RadioButtonResetBoth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonResetTableBoth.CheckedChanged
        If RadioButtonResetTableBoth.Checked Then
            ResetDataType = Data.ThreadEnums.ResetData.resetbothtable

        End If
    End Sub
End Class
