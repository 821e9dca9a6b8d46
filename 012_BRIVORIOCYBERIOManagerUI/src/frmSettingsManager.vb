' Lets the user view and edit application settings and writes them back when the form closes with
' OK. On Load, Initialize creates and reloads the settings object and takes the color collection
' from ColorSettings1. ResetSettings then copies every setting into the controls and rebuilds that
' color list. On an OK close, SaveSettings copies control values back into the object, matching
' each color entry by its key string, and saves. The Reset button resets the object and refills
' the controls through the same ResetSettings path.
Imports System.Drawing
Imports System.IO
Imports BRIVORIO.KBMDAL.CYBERIOSettings
Imports BRIVORIO.KBMDAL.Database

Friend Class frmSettingsManager
    ''' <summary>
    ''' Holds the collection returned by ColorSettings1.ColorItems. ResetSettings clears and refills
    ''' it, and SaveSettings reads each entry's Key to find the setting it belongs to.
    ''' </summary>
    Dim m_Coloritems As ColorItems
    ''' <summary>
    ''' Created and reloaded in Initialize, then read and written by every other method, so none of
    ''' them may run before Load.
    ''' </summary>
    Dim m_CYBERIOSettings As KBMDAL.CYBERIOSettings.Settings

#Region "Event Handlers"

    ''' <summary>
    ''' Edits stay in m_CYBERIOSettings until the form closes with OK; any other close leaves the stored
    ''' settings untouched.
    ''' </summary>
    Private Sub frmSettingsManager_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            SaveSettings()
            ' Save CYBERIO settings
            m_CYBERIOSettings.Save()
        End If
    End Sub

    Private Sub frmSettingsManager_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape disposes the form without setting DialogResult to OK.
        If e.KeyCode = Keys.Escape Then Me.Dispose()
    End Sub

    Private Sub frmSettingsManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' This is a shared property, so turning it off disables the cross-thread check for every
        ' control in the process, not just this form.
        Control.CheckForIllegalCrossThreadCalls = False

        ' Initialize must finish before ResetSettings runs, because ResetSettings reads
        ' m_CYBERIOSettings and m_Coloritems, which Initialize creates.
        Me.Invoke(New MethodInvoker(AddressOf Initialize))


        ' Invoke runs the delegate on the form's own thread and returns only when it finishes, so
        ' the two calls run in order.
        Me.Invoke(New MethodInvoker(AddressOf ResetSettings))

        ' Joins the two values with a backslash, so server "SRV01" and database "Tools" show as
        ' "SRV01\Tools".
        LabelDatabase.Text = KBMDAL.IxriRia.CYBERIODefaults.CurrentServer & "\" & KBMDAL.IxriRia.CYBERIODefaults.CurrentDataBase

    End Sub

    Private Sub Initialize()
        ' Load general CYBERIO settings file
        m_CYBERIOSettings = New KBMDAL.CYBERIOSettings.Settings
        ' Reload fills the new object before ResetSettings copies its values into the controls.
        m_CYBERIOSettings.Reload()

        ' ColorItems
        m_Coloritems = ColorSettings1.ColorItems

    End Sub

#End Region

#Region "Subroutines"

    ''' <summary>
    ''' Copies control values into m_CYBERIOSettings and saves it. A folder textbox is stored only
    ''' if that directory exists, so a typed path that doesn't exist leaves the previous folder in
    ''' place.
    ''' </summary>
    Private Sub SaveSettings()

        ' Store rule processor folders
        If Directory.Exists(TextBoxCYBERIOUserRules.Text) Then
            m_CYBERIOSettings.RuleProcessor.UserCYBERIORulesFolder = TextBoxCYBERIOUserRules.Text
        End If
        If Directory.Exists(TextBoxCYBERIOUserVBModules.Text) Then
            m_CYBERIOSettings.RuleProcessor.UserKBMVBModulesFolder = TextBoxCYBERIOUserVBModules.Text
        End If

        ' Store processmanager
        m_CYBERIOSettings.ProcessManager.AutoSaveDirtyProcesses = CheckBoxAutoSaveDirtyProcesses.Checked
        m_CYBERIOSettings.ProcessManager.FilterProcessesByMaterial = CheckBoxFilterProcessByMaterial.Checked
        m_CYBERIOSettings.ProcessManager.PromptToSaveChanges = CheckBoxPromptToSaveChanges.Checked

        ' Database errors generated on Update/Delete
        m_CYBERIOSettings.DataBase.IgnoreErrorsOnUpdate = CheckBoxIgnoreErrorsOnUpdate.Checked

        ' Connection timeout in seconds
        m_CYBERIOSettings.DataBase.ConnectionTimeOut = Convert.ToInt32(NumericUpDownDatabaseTimeout.Value)

        ' Process manager max processses
        m_CYBERIOSettings.ProcessManager.MaxProcesses = Convert.ToInt32(NumericUpDownMaximumProcesses.Value)

        ' Speeds feeds z feedrate factor
        m_CYBERIOSettings.Speedsfeeds.ZFeedRateFactor = Convert.ToInt32(NumericUpDownZFeedrateFactor.Value)

        ' User tecnhology settings
        m_CYBERIOSettings.UserTechnology.LoadLastUserSettings = CheckBoxLoadLastUserDefaults.Checked

        ' Process list return style
        m_CYBERIOSettings.ProcessManager.ProcessListReturnStyle = ComboBoxProcessListReturnStyle.SelectedIndex

        ' Rule processor VBAProject checked or not
        m_CYBERIOSettings.RuleProcessor.ShowKBMVBAProject = CheckBoxShowVBA.Checked

        ' Default technology unit
        Select Case ComboBoxDefaultUnit.SelectedIndex
            ' Index 0 is Inch and 1 is Metric, in the order ResetSettings adds them. With no
            ' selection (-1), neither case matches and the stored unit stays unchanged.
            Case 0
                m_CYBERIOSettings.UserTechnology.DefaultNewTechnologyUnit = DataBaseConstants.espUnit.espInch
            Case 1
                m_CYBERIOSettings.UserTechnology.DefaultNewTechnologyUnit = DataBaseConstants.espUnit.espMetric
        End Select

        Dim s As String
        Dim item As ColorItem
        ' Every key built in ResetSettings has a case here. An entry with any other key is
        ' skipped.
        For Each item In m_Coloritems
            s = item.Key

            Select Case s
                Case "defaults"
                    m_CYBERIOSettings.Colors.TechSourceDefaultsForeColor = item.ForeColor
                    m_CYBERIOSettings.Colors.TechSourceDefaultsBackColor = item.BackColor
                Case "kb_defaults"
                    m_CYBERIOSettings.Colors.TechSourceKBDefaultsForeColor = item.ForeColor
                    m_CYBERIOSettings.Colors.TechSourceKBDefaultsBackColor = item.BackColor
                Case "kb_step"
                    m_CYBERIOSettings.Colors.TechSourceKBStepForeColor = item.ForeColor
                    m_CYBERIOSettings.Colors.TechSourceKBStepBackColor = item.BackColor
                Case "user"
                    m_CYBERIOSettings.Colors.TechSourceUserForeColor = item.ForeColor
                    m_CYBERIOSettings.Colors.TechSourceUserBackColor = item.BackColor
                Case "utechno_computed"
                    m_CYBERIOSettings.Colors.TechSourceUtechnoComputedForeColor = item.ForeColor
                    m_CYBERIOSettings.Colors.TechSourceUtechnoComputedBackColor = item.BackColor
                ' The last three keys carry only a foreground color; ResetSettings gives them
                ' Color.Empty as the back color, so only ForeColor is stored.
                Case "true_rule"
                    m_CYBERIOSettings.Colors.TrueRule = item.ForeColor
                Case "missing_data"
                    m_CYBERIOSettings.Colors.MissingData = item.ForeColor
                Case "exact_match"
                    m_CYBERIOSettings.Colors.ProcessExactMatch = item.ForeColor
            End Select
        Next
        ' Save CYBERIO settings
        m_CYBERIOSettings.Save()
    End Sub

    ''' <summary>
    ''' Copies every setting from m_CYBERIOSettings into the controls. Both Load and the Reset
    ''' button call it, so it must rebuild the combo boxes and the color list rather than add to
    ''' them.
    ''' </summary>
    Private Sub ResetSettings()
        ' Load settings

        ' Rules folder
        TextBoxCYBERIOUserRules.Text = m_CYBERIOSettings.RuleProcessor.UserCYBERIORulesFolder
        TextBoxCYBERIOUserVBModules.Text = m_CYBERIOSettings.RuleProcessor.UserKBMVBModulesFolder

        ' Process manager
        CheckBoxAutoSaveDirtyProcesses.Checked = m_CYBERIOSettings.ProcessManager.AutoSaveDirtyProcesses
        CheckBoxFilterProcessByMaterial.Checked = m_CYBERIOSettings.ProcessManager.FilterProcessesByMaterial
        CheckBoxPromptToSaveChanges.Checked = m_CYBERIOSettings.ProcessManager.PromptToSaveChanges

        ' Database errors on update
        CheckBoxIgnoreErrorsOnUpdate.Checked = m_CYBERIOSettings.DataBase.IgnoreErrorsOnUpdate

        ' User technology
        CheckBoxLoadLastUserDefaults.Checked = m_CYBERIOSettings.UserTechnology.LoadLastUserSettings

        ' Rule processor
        CheckBoxShowVBA.Checked = m_CYBERIOSettings.RuleProcessor.ShowKBMVBAProject

        ' Database connection timeout
        NumericUpDownDatabaseTimeout.Value = m_CYBERIOSettings.DataBase.ConnectionTimeOut
        ' NumericUpDown.Value throws ArgumentOutOfRangeException when the value lies outside the
        ' control's Minimum and Maximum, so a stored value outside that range stops this method at
        ' this point.
        NumericUpDownMaximumProcesses.Value = m_CYBERIOSettings.ProcessManager.MaxProcesses

        ' Speedsfeeds feerate factor
        NumericUpDownZFeedrateFactor.Value = m_CYBERIOSettings.Speedsfeeds.ZFeedRateFactor

        ' Process Return list style
        ComboBoxProcessListReturnStyle.Items.Clear()
        ' Items are cleared first so a second call doesn't duplicate them. The stored
        ' ProcessListReturnStyle is used as an index, so 0 selects Ranked and 1 selects Unranked.
        ComboBoxProcessListReturnStyle.Items.Add(My.Resources.Ranked)
        ComboBoxProcessListReturnStyle.Items.Add(My.Resources.Unranked)
        ComboBoxProcessListReturnStyle.SelectedIndex = m_CYBERIOSettings.ProcessManager.ProcessListReturnStyle

        ' Default technology unit
        ComboBoxDefaultUnit.Items.Clear()
        ComboBoxDefaultUnit.Items.Add(My.Resources.Inch)
        ComboBoxDefaultUnit.Items.Add(My.Resources.Metric)

        With m_CYBERIOSettings
            ' Any unit other than espInch selects index 1, Metric, so the combo always shows a
            ' selection.
            If (.UserTechnology.DefaultNewTechnologyUnit = DataBaseConstants.espUnit.espInch) Then
                ComboBoxDefaultUnit.SelectedIndex = 0
            Else
                ComboBoxDefaultUnit.SelectedIndex = 1
            End If
        End With

        ' Fill ColorSettings listview
        m_Coloritems.Clear()
        ' Eight entries are added, each with a key that SaveSettings matches to write its colors
        ' back to the same properties they were read from.
        m_Coloritems.Add(New ColorItem(My.Resources.String149, m_CYBERIOSettings.Colors.TechSourceDefaultsForeColor, m_CYBERIOSettings.Colors.TechSourceDefaultsBackColor, "defaults"))
        m_Coloritems.Add(New ColorItem(My.Resources.String154, m_CYBERIOSettings.Colors.TechSourceKBDefaultsForeColor, m_CYBERIOSettings.Colors.TechSourceKBDefaultsBackColor, "kb_defaults"))
        m_Coloritems.Add(New ColorItem(My.Resources.String155, m_CYBERIOSettings.Colors.TechSourceKBStepForeColor, m_CYBERIOSettings.Colors.TechSourceKBStepBackColor, "kb_step"))
        m_Coloritems.Add(New ColorItem(My.Resources.String156, m_CYBERIOSettings.Colors.TechSourceUserForeColor, m_CYBERIOSettings.Colors.TechSourceUserBackColor, "user"))
        m_Coloritems.Add(New ColorItem(My.Resources.String150, m_CYBERIOSettings.Colors.TechSourceUtechnoComputedForeColor, m_CYBERIOSettings.Colors.TechSourceUtechnoComputedBackColor, "utechno_computed"))
        ' These three entries pass Color.Empty as the back color because their setting holds only
        ' one color.
        m_Coloritems.Add(New ColorItem(My.Resources.String151, m_CYBERIOSettings.Colors.TrueRule, System.Drawing.Color.Empty, "true_rule"))
        m_Coloritems.Add(New ColorItem(My.Resources.String152, m_CYBERIOSettings.Colors.MissingData, System.Drawing.Color.Empty, "missing_data"))
        m_Coloritems.Add(New ColorItem(My.Resources.String153, m_CYBERIOSettings.Colors.ProcessExactMatch, System.Drawing.Color.Empty, "exact_match"))
    End Sub

    Private Sub ButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReset.Click
        ' Asks for confirmation first. Choosing No leaves both the settings object and the
        ' controls as they are.
        Dim answer As DialogResult = MessageBox.Show(My.Resources.String157, UIManager.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If answer = Windows.Forms.DialogResult.Yes Then
            ' Reset changes the object, and ResetSettings then shows the result in the controls,
            ' which replaces any unsaved edits.
            m_CYBERIOSettings.Reset()
            ResetSettings()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' This acts at once through the settings object and doesn't depend on how the form is
        ' later closed.
        m_CYBERIOSettings.UserTechnology.ClearUserDefaultFiles()
    End Sub

    Private Sub ColorSettings1_Load(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        SetFolder(TextBoxCYBERIOUserVBModules, My.Resources.SelectUserVBModulesFolder)

    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        SetFolder(TextBoxCYBERIOUserRules, My.Resources.SelectUserRulesFolder)
    End Sub

    ''' <summary>
    ''' Shows a folder dialog that opens at the textbox's current path. The textbox is updated only
    ''' when the user clicks OK and the chosen folder exists, so Cancel leaves it unchanged.
    ''' </summary>
    Private Sub SetFolder(tb As TextBox, Description As String)
        ' Shows a folderbrowserdialog 
        Dim fbd As New FolderBrowserDialog

        fbd.SelectedPath = tb.Text
        fbd.ShowNewFolderButton = True
        fbd.Description = Description
        Dim res As DialogResult = fbd.ShowDialog(Me)

        Dim s As String = ""
        If res = Windows.Forms.DialogResult.OK Then
            If (Directory.Exists(fbd.SelectedPath)) Then
                tb.Text = fbd.SelectedPath
            End If
        End If
        ' Disposes the dialog after use, since it was created anew for this call.
        fbd.Dispose()
    End Sub

    Private Sub ButtonHelp_Click(sender As System.Object, e As System.EventArgs) Handles ButtonHelp.Click
        UIManager.HTMLHelp.OpenHelpTopic(Me, "10532")
    End Sub

#End Region

End Class
