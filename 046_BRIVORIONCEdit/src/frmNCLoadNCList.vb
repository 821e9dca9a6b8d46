' Shows a file list for one folder so the user can choose which files to load. The constructor
' lists bare file names, selects every entry and enables OK only when the list is not empty. On
' OK, each selected name is joined back to Folder and kept only if that file still exists, and
' FileNames then holds this new list for the caller to read. Ctrl+A reselects every entry.
Imports System.IO

Friend Class frmNCLoadNCList

#Region "Private Members"

    ''' <summary>
    ''' Holds full paths on entry, and after OK a new list of the selected paths that still exist.
    ''' </summary>
    Friend FileNames As ArrayList
    Friend Folder As String

#End Region

#Region "Constructor"

    Friend Sub New(ByVal oFileNames As ArrayList, ByVal sFolder As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.FileNames = oFileNames
        Me.Folder = sFolder
        Me.LabelFolder.Text = Me.Folder
        Dim objToolTip As New ToolTip
        objToolTip.SetToolTip(LabelFolder, Me.Folder)
        Dim sFileName As String

        For Each sFileName In FileNames
            ' Only the name part is shown, so items rely on Folder to rebuild their paths.
            ListBoxFiles.Items.Add(Path.GetFileName(sFileName))
        Next

        ' Select all files
        For i As Integer = 0 To ListBoxFiles.Items.Count - 1
            ListBoxFiles.SetSelected(i, True)
        Next

        Me.ButtonOK.Enabled = oFileNames.Count > 0

    End Sub

#End Region

#Region "Event Handlers"

    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim sShortFileName As String

        Dim sNewFileNames As New ArrayList
        Dim oObjectCollection As ListBox.SelectedObjectCollection = Me.ListBoxFiles.SelectedItems
        For Each sShortFileName In oObjectCollection
            ' With Folder "C:\NC" and the item "a.nc", the path checked is "C:\NC\a.nc". Files
            ' deleted since listing are dropped.
            If File.Exists(Folder + "\" + sShortFileName) Then
                sNewFileNames.Add(Folder + "\" + sShortFileName)
            End If
        Next


        ' This empties the ArrayList the caller passed in, so the caller has to read FileNames
        ' from the form to get the selection.
        Me.FileNames.Clear()
        Me.FileNames = sNewFileNames
    End Sub

    Private Sub ListBoxFiles_KeyUP(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBoxFiles.KeyUp
        Select Case e.Modifiers

            Case Keys.Control

                Select Case e.KeyCode
                    Case Keys.A
                        ' The shortcut acts when the keys are released, because it is handled on
                        ' KeyUp.
                        Me.SelectAll()
                        e.Handled = True
                End Select
        End Select
    End Sub

#End Region

#Region "Private Methods"

    Private Sub SelectAll()
        For i As Integer = 0 To ListBoxFiles.Items.Count - 1
            ListBoxFiles.SelectedIndex = i
        Next
    End Sub

#End Region

    Private Sub ButtonHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        MainForm.HelpSystem.OpenHelpContents()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

    End Sub
End Class
