' Shows a dialog that restores the user database by copying the master default database file over
' the custom database file, with both folders read from settings. A Reset confirmation starts the
' copy on a background worker, disables the dialog's controls, and pumps window messages until the
' worker finishes. The completion handler reports any copy error.
Imports System.IO

Public Class DatabaseCreator

#Region " Properties And Members "
    Private MasterDirectory As String = ""
    Private UserDirectory As String = ""
    Private DefaultDatabaseName As String = ""
    Private CustomDatabaseName As String = ""
#End Region

#Region " Constructors "
    Public Sub New()
        Me.MasterDirectory = SettingsReader.Op.MasterDatabaseDirectory
        Me.UserDirectory = SettingsReader.Op.UserDatabaseDirectory 'settings.xml Key

        InitializeComponent()

        ' The reset copies the file named DefaultDatabaseName onto the file named
        ' CustomDatabaseName.
        DefaultDatabaseName = "NNorrato-EDM.mdb"
        CustomDatabaseName = "UNorrato-EDM.mdb"
        TextBoxDatabase.Text = "UNorrato-EDM.mdb"
    End Sub
#End Region

#Region " Events "

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click

        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        Me.DialogResult = DialogResult.Cancel

    End Sub

    Private Sub ButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReset.Click

        Try

            ' Nothing is copied unless the user answers Yes, because the copy replaces the user's
            ' database.
            If MessageBox.Show(SeylSpecRes("DatabaseCreatorMess0"), SeylSpecRes("NorratoDatabaseWarning"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then

                Me.BackgroundWorkerResetProc.RunWorkerAsync()
                Me.mDisableControls(True)

                ' Application.DoEvents keeps the form painting and processing events while the
                ' worker copies, so the click handler can wait without freezing the UI.
                While Me.BackgroundWorkerResetProc.IsBusy = True
                    Application.DoEvents()
                End While

                Me.mDisableControls(False)

            End If

        Catch ex As SystemException
            'continue

        End Try

    End Sub

    ''' <summary>
    ''' True disables the task panel and buttons and shows the processing label; False reverses all
    ''' four.
    ''' </summary>
    Private Sub mDisableControls(ByVal var As Boolean)

        If var = True Then

            Me.PanelTasks.Enabled = False
            Me.ButtonCancel.Enabled = False
            Me.ButtonOk.Enabled = False
            Me.LabelProcessing.Visible = True

        Else 'no processing

            Me.PanelTasks.Enabled = True
            Me.ButtonCancel.Enabled = True
            Me.ButtonOk.Enabled = True
            Me.LabelProcessing.Visible = False

        End If

    End Sub

    Private Sub BackgroundWorkerResetProc_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerResetProc.DoWork

        ' Overwrite is True, so an existing custom database is replaced. Any exception here is not
        ' caught and reaches RunWorkerCompleted through e.Error.
        File.Copy(Me.MasterDirectory & "//" & Me.DefaultDatabaseName, Me.UserDirectory & "//" & Me.CustomDatabaseName, True)

    End Sub

    Private Sub BackgroundWorkerResetProc_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerResetProc.RunWorkerCompleted

        ' Only an error produces a message; a successful copy completes silently.
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, SeylSpecRes("NorratoDatabaseWarning"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

#End Region

End Class
