' Provides the dialog for three actions on the stored settings, all carried out by eRegistry.
' Export asks for a target name, defaulting to the user name plus ".EspritSettings", and passes it
' to eRegistry.Save. Import checks that the chosen file exists and ends in .espritsettings, then
' calls eRegistry.Open only when eRegistry.CanWriteKeys succeeds. Reset asks for confirmation,
' applies the same write check, calls eRegistry.Reset, and then restores user file locations
' through RunOnceSetup.UserSetup. Tooltips and messages come from StartUp.Strings, which
' StartUp.Main fills before it shows the form.
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Windows.Forms
Imports System.Text
Imports BRIVORIO.SettingsManager.IxriRia

Public Class FrmMain
    Inherits System.Windows.Forms.Form
    Private TT As New ToolTip
    Private Sub ButtonExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        Me.Dispose()
    End Sub

    Private Sub FrmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetStrings()
    End Sub

    Private Sub SetStrings()
        TT.SetToolTip(Me.ButtonExport, StartUp.Strings("IDS_3"))
        TT.SetToolTip(Me.ButtonImport, StartUp.Strings("IDS_2"))
        TT.SetToolTip(Me.ButtonReset, StartUp.Strings("IDS_4"))
    End Sub

    Private Sub ButtonImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImport.Click
        Dim sFilename As String = Utilities.GetImportFileName()

        ' An empty name ends the import silently, before any file or registry check.
        If sFilename = "" Then Exit Sub
        Dim fi As New FileInfo(sFilename)
        If fi.Exists = False Then
            MessageBox.Show(StartUp.Strings("IDS_18"), StartUp.Strings("IDS_1"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' FileInfo.Extension includes the dot and is lowercased before the comparison, so
        ' "a.EspritSettings" passes while "a.xml" shows an error.
        If LCase(fi.Extension) <> ".espritsettings" Then
            MessageBox.Show(StartUp.Strings("IDS_6"), StartUp.Strings("IDS_1"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim s As New StringBuilder

        ' Write access is probed before Open deletes any keys; when the probe fails, only a
        ' message is shown and nothing is changed.
        If eRegistry.CanWriteKeys Then
            eRegistry.Open(sFilename)
        Else
            MessageBox.Show(StartUp.Strings("IDS_17"), StartUp.Strings("IDS_1"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Private Sub ButtonExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExport.Click

        Dim sFilename As String = Utilities.GetExportFileName(Utilities.UserName & ".EspritSettings", Me)
        If sFilename = "" Then Exit Sub

        eRegistry.Save(sFilename)

    End Sub

    Private Sub ButtonReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonReset.Click
        Dim dr As DialogResult
        dr = MessageBox.Show(StartUp.Strings("IDS_9"), StartUp.Strings("IDS_1"), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If dr = Windows.Forms.DialogResult.No Then Exit Sub

        If eRegistry.CanWriteKeys Then
            eRegistry.Reset()
        Else
            MessageBox.Show(StartUp.Strings("IDS_17"), StartUp.Strings("IDS_1"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' A failure here is reported, but the registry changes already made by Reset stay in
        ' place.
        Try
            Dim Setup As New RunOnceSetup.UserSetup
            Setup.ResetUserFileLocationsToInstallDefaults()
            Setup = Nothing
        Catch ex As Exception
            MessageBox.Show(StartUp.Strings("IDS_23"), StartUp.Strings("IDS_1"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ButtonExportToolbars_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
