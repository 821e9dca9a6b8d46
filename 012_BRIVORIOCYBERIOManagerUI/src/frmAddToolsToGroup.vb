' Dialog that imports a tool file into a cutting tool group the user picks, and keeps the tools
' that the import produced. The group combo box and m_CMToolGroups share the form's binding
' context, so every group operation reads the combo selection through ToolGroups_GetCurrent. Add,
' edit and delete each check a database permission first and save the group collection after a
' change. Pressing OK loads the selected group's tools into m_Tools and imports the file. The
' import raises BeforeImportPRC, where the user decides for each existing tool whether to link or
' add it, and AfterImportPRC, whose tool list becomes NewTools.
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Collections.CuttingTools.CuttingToolsImportEventArgs
Friend Class frmAddToolsToGroup

    Dim m_ToolGroups As Collections.CuttingTools.CuttingToolGroups
    Private WithEvents m_CMToolGroups As CurrencyManager
    ''' <summary>
    ''' Assigning a new collection to this field attaches the Handles methods below, so it must be
    ''' set before ImportPrc runs or the import prompts and result capture will not happen.
    ''' </summary>
    Private WithEvents m_Tools As Collections.CuttingTools.CuttingTools
    Dim m_FileName As String
    ''' <summary>
    ''' Stays Nothing until an import raises AfterImportPRC.
    ''' </summary>
    Dim m_NewTools As List(Of Collections.CuttingTools.CuttingTool)

#Region "Constructor"
    Friend Sub New(ByVal Filename As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        m_ToolGroups = New Collections.CuttingTools.CuttingToolGroups
        m_ToolGroups.Fill()

        ' The combo box binds to the same list in the form's binding context, so this manager's
        ' Position follows the combo's selection.
        m_CMToolGroups = Me.BindingContext.Item(m_ToolGroups)
        ComboBoxToolGroups.DataSource = m_ToolGroups
        Me.ComboBoxToolGroups.DisplayMember = "Name"
        ' Add any initialization after the InitializeComponent() call.
        m_FileName = Filename
        Me.TopMost = True
    End Sub
#End Region

#Region "Properties"
    Public ReadOnly Property NewTools() As List(Of Collections.CuttingTools.CuttingTool)
        Get
            Return m_NewTools
        End Get
    End Property
#End Region

#Region "Methods"
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ToolGroups_Delete()
        If Not KBMDAL.Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.CuttingToolKBManager, Database.SecurityUtilities.DBOperation.Delete) Then Exit Sub

        ' The dialog only needs the group's name; the current group is fetched again after the
        ' dialog closes, before anything is deleted.
        Dim currentToolGroup As Collections.CuttingTools.CuttingToolGroup = ToolGroups_GetCurrent()
        If Not currentToolGroup Is Nothing Then

            Dim doDeleteTools As Boolean
            Dim dr As Windows.Forms.DialogResult = Windows.Forms.DialogResult.None
            Dim formDeleteToolGroups As New frmDeleteToolGroups(currentToolGroup.Name)
            dr = formDeleteToolGroups.ShowDialog(Me)
            ' The checkbox is read before Dispose because the choice is still needed after the
            ' dialog is gone.
            doDeleteTools = formDeleteToolGroups.CheckBoxDeleteTools.Checked
            formDeleteToolGroups.Dispose()
            formDeleteToolGroups = Nothing

            If dr = Windows.Forms.DialogResult.OK Then

                Dim toolGroupToDelete As Collections.CuttingTools.CuttingToolGroup = ToolGroups_GetCurrent()
                If toolGroupToDelete Is Nothing Then Exit Sub

                If Not toolGroupToDelete Is Nothing Then
                    If doDeleteTools Then
                        ' DeleteToolsByGroup takes a list, so the single group id is wrapped in
                        ' one.
                        Dim groupIds As New List(Of Guid)
                        groupIds.Add(toolGroupToDelete.Id)
                        KBMDAL.Collections.CuttingTools.CuttingToolUtilities.DeleteToolsByGroup(groupIds)
                    End If
                End If

                ' The group is removed whether or not its tools were deleted, and SaveChanges then
                ' writes the removal.
                m_ToolGroups.Remove(toolGroupToDelete)
                m_ToolGroups.SaveChanges()
            End If
        End If
    End Sub

    Private Sub ToolGroups_Edit()
        If Not KBMDAL.Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.CuttingToolKBManager, Database.SecurityUtilities.DBOperation.Update) Then Exit Sub
        Dim cuttingToolsUI As New CuttingToolsUI
        Dim toolgroup As Collections.CuttingTools.CuttingToolGroup = Nothing
        toolgroup = ToolGroups_GetCurrent()
        If Not toolgroup Is Nothing Then
            Try
                cuttingToolsUI.EditCuttingToolGroup(toolgroup, Me)
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
        ' Runs even when no group is selected; a failed edit is reported and exits before saving.
        m_ToolGroups.SaveChanges()
    End Sub
    ''' <summary>
    ''' CurrencyManager.Current throws when there is no current item, for instance when the list is
    ''' empty. Any exception is swallowed here and Nothing is returned, which every caller treats as
    ''' no selection.
    ''' </summary>
    Private Function ToolGroups_GetCurrent() As Collections.CuttingTools.CuttingToolGroup
        Dim toolgroup As Collections.CuttingTools.CuttingToolGroup = Nothing
        Try
            toolgroup = m_CMToolGroups.Current

        Catch ex As Exception
        End Try
        Return toolgroup
    End Function
    Private Sub ToolGroups_Add()
        If Not KBMDAL.Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.CuttingToolKBManager, Database.SecurityUtilities.DBOperation.Insert) Then Exit Sub
        Dim cuttingToolsUI As New CuttingToolsUI
        'Return value from addgroupdialog
        Dim blnAddReturn As Boolean

        Dim toolgroup As Collections.CuttingTools.CuttingToolGroup = Nothing
        Try
            ' The new group gets a fresh Guid and a default name from resources. If building it or
            ' the add dialog throws, blnAddReturn stays False and nothing is added.
            toolgroup = New Collections.CuttingTools.CuttingToolGroup(Guid.NewGuid, My.Resources.String16, "")
            blnAddReturn = cuttingToolsUI.AddCuttingToolGroup(toolgroup)
        Catch ex As Exception

        End Try
        If (blnAddReturn) Then
            m_ToolGroups.Add(toolgroup)
            m_ToolGroups.SaveChanges()
            ' Selecting by id moves the combo box to the new group, wherever the collection placed
            ' it.
            SelectToolGroupById(toolgroup.Id)
        End If
        ComboBoxToolGroups.Focus()
    End Sub

    Private Sub SelectToolGroupById(ByVal ID As Guid)
        Dim NewNodeSelected As Boolean = False

        ' Linear scan over the bound list. A match at index 3 sets Position to 3; with no match
        ' the selection is left unchanged.
        For counter As Integer = 0 To m_CMToolGroups.List.Count - 1

            Dim toolGroupTemp As BRIVORIO.KBMDAL.Collections.CuttingTools.CuttingToolGroup
            toolGroupTemp = CType(m_CMToolGroups.List(counter), Collections.CuttingTools.CuttingToolGroup)
            If toolGroupTemp.Id.Equals(ID) Then
                If counter = m_CMToolGroups.Position Then
                    NewNodeSelected = True
                End If
                m_CMToolGroups.Position = counter
            End If
        Next
    End Sub
#End Region

#Region "Control Event Handlers"
    Private Sub ButtonAddToolGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddToolGroup.Click
        ToolGroups_Add()
    End Sub

    Private Sub ButtonEditToolGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditToolGroup.Click
        ToolGroups_Edit()
    End Sub
    Private Sub ButtonDeleteToolGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteToolGroup.Click
        ToolGroups_Delete()
    End Sub
    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        Dim currentToolGroup As Collections.CuttingTools.CuttingToolGroup = ToolGroups_GetCurrent()
        ' Without a selected group or an existing file, the click returns silently and no import
        ' takes place.
        If currentToolGroup Is Nothing Then Exit Sub

        If Not System.IO.File.Exists(m_FileName) Then
            Exit Sub
        End If

        m_Tools = New Collections.CuttingTools.CuttingTools
        ' The collection is filled with the group's existing tools before importing into it, and
        ' SaveChanges afterwards writes the result.
        m_Tools.FillByGroupId(currentToolGroup.Id)

        m_Tools.ImportPrc(m_FileName, currentToolGroup.Id)
        m_Tools.SaveChanges()
    End Sub

    Private Sub m_Tools_AfterImportPRC(ByVal Sender As Object, ByVal e As Collections.CuttingTools.CuttingToolsAfterImportEventArgs) Handles m_Tools.AfterImportPRC

        ' The tool list from the finished import becomes the value returned by NewTools.
        m_NewTools = e.Tools
    End Sub

    ''' <summary>
    ''' Only tools that already exist in the database prompt the user. Yes links the existing tool
    ''' to the group and No adds a new one. The ToAll answers stop further prompts, and later tools
    ''' reuse the last Response stored on the dialog. Cancel sets e.Cancel and stops the loop.
    ''' </summary>
    Private Sub m_Tools_BeforeImportPRC(ByVal Sender As Object, ByVal e As Collections.CuttingTools.CuttingToolsImportEventArgs) Handles m_Tools.BeforeImportPRC
        Dim frmToolExists As New frmToolExists
        Dim bolShowFrmToolExists As Boolean = True
        Dim bolSaveResponse As frmToolExists.Result = frmToolExists.Result.None

        For Each toolInfo As Collections.CuttingTools.CuttingToolsImportEventArgs.ToolInfo In e.Tools

            If toolInfo.ExistsInDatabase Then
                If bolShowFrmToolExists Then
                    frmToolExists.ShowDialog(Me)
                    bolSaveResponse = frmToolExists.Response
                End If

                ' The switch uses the dialog's stored Response rather than a fresh answer, which
                ' lets YesToAll and NoToAll apply to every remaining existing tool without showing
                ' the dialog again.
                Select Case frmToolExists.Response
                    Case frmToolExists.Result.No
                        toolInfo.DatabaseOperation = Collections.CuttingTools.CuttingToolsImportEventArgs.DBOperation.AddNew

                    Case frmToolExists.Result.NoToAll
                        toolInfo.DatabaseOperation = Collections.CuttingTools.CuttingToolsImportEventArgs.DBOperation.AddNew
                        bolShowFrmToolExists = False

                    Case frmToolExists.Result.Yes
                        toolInfo.DatabaseOperation = Collections.CuttingTools.CuttingToolsImportEventArgs.DBOperation.LinkToGroup

                    Case frmToolExists.Result.YesToAll
                        toolInfo.DatabaseOperation = Collections.CuttingTools.CuttingToolsImportEventArgs.DBOperation.LinkToGroup
                        bolShowFrmToolExists = False

                    Case frmToolExists.Result.Cancel
                        e.Cancel = True
                        Exit For
                End Select
            End If
        Next
        ' The single dialog instance is reused across all tools and disposed once after the loop.
        If Not frmToolExists Is Nothing Then
            frmToolExists.Dispose()
        End If
    End Sub

#End Region

    Private Sub Buttonhelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonhelp.Click
        UIManager.HTMLHelp.OpenHelpTopic(Me, "10524")
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Cancel disposes the form directly, without setting a DialogResult or importing anything.
        Me.Dispose()
    End Sub
End Class
