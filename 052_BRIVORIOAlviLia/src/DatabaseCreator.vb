' A dialog that lets the user pick a unit system (Inch, Metric or Metric USA) and reset that
' unit's user database by copying its master file over the user copy. Choosing a combo item sets
' the file names that the reset copies. The constructor fills the combo first and then preselects
' the item matching the unit it was given. The reset copies the file on a BackgroundWorker, while
' the click handler keeps the form responsive and its controls disabled until the copy ends.
Imports System.Windows.Forms
Imports System.IO

Public Class DatabaseCreator

    Private Unit As String = ""
    ''' <summary>
    ''' Folder that holds the source database files; read from settings in the constructor.
    ''' </summary>
    Private MasterDirectory As String = ""
    Private UserDirectory As String = ""
    ''' <summary>
    ''' File name copied from the master folder on reset, while CustomDatabaseName is the target
    ''' file name in the user folder.
    ''' </summary>
    Private DefaultDatabaseName As String = ""
    Private CustomDatabaseName As String = ""
    Private UnitSelected As UnitManager
    ''' <summary>
    ''' Combo items in fixed order: index 0 Inch, 1 Metric, 2 Metric USA; InitComboS2 relies on
    ''' these indexes.
    ''' </summary>
    Private InchUnit As New UnitManager(FenriliaEnums.Unit.Inch, FenriliaEnums.DatabaseType.UserDefinedDatabase)
    Private MetricUnit As New UnitManager(FenriliaEnums.Unit.Metric, FenriliaEnums.DatabaseType.UserDefinedDatabase)
    Private MetricUSAUnit As New UnitManager(FenriliaEnums.Unit.MetricUSA, FenriliaEnums.DatabaseType.UserDefinedDatabase)

    Public Sub New(ByVal Um As UnitManager)
        Me.UnitSelected = Um
        MasterDirectory = SettingsReader.Op.MasterDatabaseDirectory
        UserDirectory = SettingsReader.Op.UserDatabaseDirectory
        InitializeComponent()
        InitComboBox()
        InitComboS2()
    End Sub

    Private Sub InitComboS2()
        ' Setting SelectedIndex may raise SelectedIndexChanged, which sets the fields from the
        ' item; the lines after it then overwrite the label and DefaultDatabaseName. For "Metric",
        ' index 1 is selected and DefaultDatabaseName ends as "NFenrilia-EDM_Metric.mdb". An
        ' unmatched string leaves index 0 from InitComboBox.
        Select Case UnitSelected.ToString
            Case "Inch", mGlobalRes.SeylSpecRes("Inch")
                ComboBoxDatabase.SelectedIndex = 0
                LabelUnit.Text = mGlobalRes.SeylSpecRes("Inch")
                DefaultDatabaseName = "NFenrilia-EDM_Inch.mdb"
            Case "Metric", mGlobalRes.SeylSpecRes("Metric")
                ComboBoxDatabase.SelectedIndex = 1
                LabelUnit.Text = mGlobalRes.SeylSpecRes("Metric")
                DefaultDatabaseName = "NFenrilia-EDM_Metric.mdb"
            Case "Metric_USA", mGlobalRes.SeylSpecRes("Metric_USA")
                ComboBoxDatabase.SelectedIndex = 2
                LabelUnit.Text = mGlobalRes.SeylSpecRes("Metric_USA")
                DefaultDatabaseName = "NFenrilia-EDM_Metric_USA.mdb"
        End Select
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub ButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReset.Click
        Try
            If MessageBox.Show(mGlobalRes.SeylSpecRes("DatabaseCreatorMess0"), mGlobalRes.SeylSpecRes("FenriliaDatabaseWarning"), _
                                System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Exclamation) = _
            Windows.Forms.DialogResult.Yes Then
                ' Pumps messages until the worker stops, so RunWorkerCompleted can run on the UI
                ' thread before the controls are enabled again.
                BackgroundWorkerResetProc.RunWorkerAsync()
                mDisableControls(True)
                Do While BackgroundWorkerResetProc.IsBusy
                    Application.DoEvents()
                Loop
                mDisableControls(False)
                Exit Sub

            End If
        Catch ex As SystemException
        End Try
    End Sub


    Private Sub mDisableControls(ByVal var As Boolean)
        ' True disables the panel and buttons and shows the processing label; False reverses each
        ' of these.
        If var Then
            PanelTasks.Enabled = False
            ButtonCancel.Enabled = False
            ButtonOk.Enabled = False
            LabelProcessing.Visible = True
        Else
            PanelTasks.Enabled = True
            ButtonCancel.Enabled = True
            ButtonOk.Enabled = True
            LabelProcessing.Visible = False
        End If
    End Sub

    Private Sub ComboBoxDatabase_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxDatabase.SelectedIndexChanged
        If Not ComboBoxDatabase.SelectedItem Is Nothing Then
            ' Copies the selected unit's label text and both file names into the fields used by
            ' the reset copy.
            Dim U As UnitManager = ComboBoxDatabase.SelectedItem
            LabelUnit.Text = U.SelectedUnitName
            DefaultDatabaseName = U.UnitBaseDatabaseName
            CustomDatabaseName = U.UnitCustomDatabaseName
        End If

    End Sub

    Public Sub InitComboBox()
        ComboBoxDatabase.Items.Clear()
        ComboBoxDatabase.Items.Add(InchUnit)
        ComboBoxDatabase.Items.Add(MetricUnit)
        ComboBoxDatabase.Items.Add(MetricUSAUnit)
        ComboBoxDatabase.SelectedIndex = 0
        ' Called directly so the fields are set even if assigning index 0 raised no change event.
        ComboBoxDatabase_SelectedIndexChanged(New Object, New System.EventArgs)
    End Sub

    Private Sub BackgroundWorkerResetProc_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerResetProc.DoWork
        ' Overwrites any existing user file with the master file.
        IO.File.Copy(MasterDirectory + "//" + DefaultDatabaseName, UserDirectory + "//" + CustomDatabaseName, True)
    End Sub

    Private Sub BackgroundWorkerResetProc_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerResetProc.RunWorkerCompleted
        ' Errors thrown by the copy arrive here rather than in the click handler's Try block.
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, mGlobalRes.SeylSpecRes("FenriliaDatabaseWarning"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Class
