' Entry point: loads the resource strings, waits while a process named esprit is running, then
' shows FrmMain modally when no command-line arguments were given.
Imports System.Windows.Forms
Imports BRIVORIO.SettingsManager.IxriRia

Module StartUp
    Public Strings As ResourceHelper

    <STAThread()> _
    Public Sub Main(ByVal Commands() As String)
        Strings = New ResourceHelper(ResourceHelper.CultureSource.CurrentEspritCulture, "Resources")
        Dim dr As DialogResult = DialogResult.Retry
        ' Repeats while the user picks Retry and the process still runs; once it has stopped, dr
        ' stays Retry and startup continues.
        Do While dr = Windows.Forms.DialogResult.Retry And Processes.ProcessIsRunning("esprit")
            dr = MessageBox.Show(Strings("IDS_20"), Strings("IDS_1"), MessageBoxButtons.RetryCancel, MessageBoxIcon.Information)
        Loop
        If dr = Windows.Forms.DialogResult.Cancel Then Exit Sub
        If Commands.GetUpperBound(0) = -1 Then
            Dim fm As New FrmMain
            fm.ShowDialog()
            Strings.Dispose()
            Exit Sub
        End If

        Strings.Dispose()

    End Sub
End Module
