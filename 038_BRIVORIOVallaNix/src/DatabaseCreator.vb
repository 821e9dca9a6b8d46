Imports ESPRIT.Sqlite_DB_Handling
Imports System.IO
Public Class DatabaseCreator

    'PRIVATE DECLARATIONS
    Private Unit As String = ""
    Private MasterDirectory As String = ""
    Private UserDirectory As String = ""
    Private DefaultDatabaseName As String = ""
    Private CustomDatabaseName As String = ""
    Private UnitSelected As UnitManager
    Private InchUnit As New UnitManager(SelvotroEnums.Unit.Inch, SelvotroEnums.DatabaseType.UserDefinedDatabase)
    Private MetricUnit As New UnitManager(SelvotroEnums.Unit.Metric, SelvotroEnums.DatabaseType.UserDefinedDatabase)

    ''' <summary>
    ''' Opens new instance of database form from an unit Manager variable
    ''' </summary>
    ''' <param name="Um"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal Um As UnitManager)
        'setting platform unit
        UnitSelected = Um
        'setting directories
        MasterDirectory = SettingsReader.Op.MasterDatabaseDirectory
        UserDirectory = SettingsReader.Op.UserDatabaseDirectory

        InitializeComponent()
        'init form objects
        InitComboBox()
        'setting unit selection on reset tab
        InitComboS2()

    End Sub
    ''' <summary>
    ''' Sets reset form object states
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitComboS2()
        ' Called after InitComboBox. Index 0 is inch and index 1 is metric, matching the order of
        ' the Add calls.
        Select Case UnitSelected.ToString
            Case "Inch", mGlobalRes.SeylSpecRes("Inch")
                Me.ComboBoxDatabase.SelectedIndex = 0
                LabelUnit.Text = mGlobalRes.SeylSpecRes("Inch")
                DefaultDatabaseName = "NSelvotro-Inch.mdb"
            Case "Metric", mGlobalRes.SeylSpecRes("Metric")
                Me.ComboBoxDatabase.SelectedIndex = 1
                LabelUnit.Text = mGlobalRes.SeylSpecRes("Metric")
                DefaultDatabaseName = "NSelvotro-Metric.mdb"
        End Select
    End Sub
    ''' <summary>
    ''' Validate button click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        ' Setting DialogResult closes the form when it is shown modally.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    ''' <summary>
    ''' Cancel Button click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    ''' <summary>
    ''' Reset btn Must restore default user database from ESPRIT masterDatabase dir
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonReset.Click
        Try
            If MessageBox.Show(mGlobalRes.SeylSpecRes("DatabaseCreatorMess0"), _
                               mGlobalRes.SeylSpecRes("SelvotroDatabaseWarning"), MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then

                BackgroundWorkerResetProc.RunWorkerAsync()
                mDisableControls(True)
                ' Blocks this handler until the copy ends while DoEvents keeps the form painting.
                ' The locked controls stop a second click from calling RunWorkerAsync on a busy
                ' worker, which would throw.
                While BackgroundWorkerResetProc.IsBusy
                    Windows.Forms.Application.DoEvents()
                End While
                mDisableControls(False)
            End If
        Catch ex As SystemException
        End Try

    End Sub

    ''' <summary>
    ''' True locks the dialog. PanelTasks holds the unit combo and the reset button, so the unit and
    ''' both file names stay fixed during the copy.
    ''' </summary>
    Private Sub mDisableControls(ByVal var As Boolean)
        If var Then
            Me.PanelTasks.Enabled = False
            Me.ButtonCancel.Enabled = False
            Me.ButtonOk.Enabled = False
            Me.LabelProcessing.Visible = True
        Else
            Me.PanelTasks.Enabled = True
            Me.ButtonCancel.Enabled = True
            Me.ButtonOk.Enabled = True
            Me.LabelProcessing.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Updates reset tab when unit changed
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ComboBoxDatabase_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxDatabase.SelectedIndexChanged
        ' SelectedItem is Nothing after Items.Clear, so the names are kept until a unit is chosen.
        If Me.ComboBoxDatabase.SelectedItem IsNot Nothing Then
            ' The cast holds only because the combo is filled with UnitManager items alone.
            Dim CurrentUnit = CType(Me.ComboBoxDatabase.SelectedItem, UnitManager)
            LabelUnit.Text = CurrentUnit.SelectedUnitName
            DefaultDatabaseName = CurrentUnit.UnitBaseDatabaseName
            CustomDatabaseName = CurrentUnit.UnitCustomDatabaseName
        End If
    End Sub
   
    ''' <summary>
    ''' Initialize combo boxes
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitComboBox()
        'init allowed unit combo:: Reset tab only!!!!!!!
        ComboBoxDatabase.Items.Clear()
        ComboBoxDatabase.Items.Add(InchUnit)
        ComboBoxDatabase.Items.Add(MetricUnit)
        ' The selection must come after both Add calls, because each index maps to a unit by
        ' position.
        ComboBoxDatabase.SelectedIndex = 0
        'init reset form labels
        ComboBoxDatabase_SelectedIndexChanged(New Object, New EventArgs)
    End Sub

   
    Private Sub BackgroundWorkerResetProc_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerResetProc.DoWork
        ' Runs on the worker thread and overwrites any existing user file for the selected unit.
        ' Both names are read here without locking, so they must not change until the copy ends.
        File.Copy(MasterDirectory & "//" & DefaultDatabaseName, _
                               UserDirectory & "//" & CustomDatabaseName, True)
    End Sub

    Private Sub BackgroundWorkerResetProc_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerResetProc.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, mGlobalRes.SeylSpecRes("SelvotroDatabaseWarning"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

End Class
