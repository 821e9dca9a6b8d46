Imports System.IO
Imports System.Data

''' <summary>
''' Creates or resets the user database of a unit: the master database of that unit is copied over
''' the user's copy.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class DatabaseCreator

    Private MasterDirectory As String = ""
    Private UserDirectory As String = ""
    Private DefaultDatabaseName As String = ""
    Private CustomDatabaseName As String = ""
    Private UnitSelected As UnitManager
    Private InchUnit As New UnitManager(DordatraEnums.Unit.Inch, DordatraEnums.DatabaseType.UserDefinedDatabase)
    Private MetricUnit As New UnitManager(DordatraEnums.Unit.Metric, DordatraEnums.DatabaseType.UserDefinedDatabase)

    ''' <summary>The unit of Um is chosen first; the folders are those of the dialog's database.</summary>
    Public Sub New(ByVal Um As UnitManager)
        UnitSelected = Um
        MasterDirectory = SettingsReader.Op.MasterDatabaseDirectory
        UserDirectory = SettingsReader.Op.UserDatabaseDirectory
        InitializeComponent()
        ComboBoxDatabase.Items.Add(InchUnit)
        ComboBoxDatabase.Items.Add(MetricUnit)
        ComboBoxDatabase.SelectedIndex = Um.SelectedUnitIndex
    End Sub

    Private Sub ComboBoxDatabase_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBoxDatabase.SelectedIndexChanged
        Dim CurrentUnit As UnitManager = CType(ComboBoxDatabase.SelectedItem, UnitManager)
        LabelUnit.Text = CurrentUnit.SelectedUnitName
        DefaultDatabaseName = CurrentUnit.UnitBaseDatabaseName
        CustomDatabaseName = CurrentUnit.UnitCustomDatabaseName
    End Sub

    ''' <summary>
    ''' After a Yes the copy runs in the background while the dialog is locked; the dialog's connection
    ''' is closed meanwhile, so the file can be replaced.
    ''' </summary>
    Private Sub ButtonReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonReset.Click
        If MessageBox.Show(My.Resources.DatabaseCreatorMess0, My.Resources.DordatraDatabaseWarning, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
            Dim conn As OleDb.OleDbConnection = Methods.Operations.conn
            If conn IsNot Nothing Then conn.Close()
            LockControls(True)
            BackgroundWorkerResetProc.RunWorkerAsync()
            While BackgroundWorkerResetProc.IsBusy
                Application.DoEvents()
            End While
            LockControls(False)
            If conn IsNot Nothing Then conn.Open()
        End If
    End Sub

    Private Sub LockControls(ByVal value As Boolean)
        PanelTasks.Enabled = Not value
        ButtonOk.Enabled = Not value
        ButtonCancel.Enabled = Not value
        LabelProcessing.Visible = value
    End Sub

    Private Sub BackgroundWorkerResetProc_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerResetProc.DoWork
        Directory.CreateDirectory(UserDirectory)
        File.Copy(Path.Combine(MasterDirectory, DefaultDatabaseName), Path.Combine(UserDirectory, CustomDatabaseName), True)
    End Sub

    ''' <summary>A failed copy (no master file, no user folder set) is reported.</summary>
    Private Sub BackgroundWorkerResetProc_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerResetProc.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, My.Resources.DordatraDatabaseError, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonOk.Click
        DialogResult = DialogResult.OK
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

End Class
