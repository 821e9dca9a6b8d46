Imports System.ComponentModel
Imports System.IO
Imports BRIVORIO.NCCodeOutput.Managers
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The NC output list of a document: each output's NC file (its folder and name rules evaluated)
''' and post processors. Outputs are added, edited (AdvanceNcCodeFrm), deleted and merged; the
''' split view shows the file that each post of an output writes. OK (Create NCCode, or Save To
''' Machine Setup when the machine setup asks) checks the outputs and keeps them as the recent
''' ones; the dialog's size, columns and NC code types are kept in the settings.
''' </summary>
Public Class NcOutputFrm

    Private WithEvents m_Outputs As NCOutputs
    Private m_Settings As New Settings

    Public Sub New(ByVal outputs As NCOutputs, ByVal showDetails As Boolean, ByVal isMachineSetupCall As Boolean)
        InitializeComponent()
        m_Outputs = outputs
        grpDetails.Visible = showDetails
        InitPageResources(isMachineSetupCall)
        InitSettings()
        gridOutputs.CreationFilter = New EmptyGridCreationFilter
        gridOutputs.DataSource = m_Outputs
        ApplyColumnSettings()
        UpdateButtons()
    End Sub

    Public ReadOnly Property Outputs As NCOutputs
        Get
            Return m_Outputs
        End Get
    End Property

    Private Sub InitPageResources(ByVal isMachineSetupCall As Boolean)
        Me.Text = My.Resources.NCoutputSettings
        btnAdd.Text = My.Resources.AddNCOutput
        btnEdit.Text = My.Resources.EditNCOutput
        btnDelete.Text = My.Resources.DeleteNCOutput
        btnMerge.Text = My.Resources.Merge
        btnEditPost.Text = My.Resources.EditPost
        btnAddMissingPosts.Text = My.Resources.AddMissingPosts
        chkShowSplitOutputs.Text = My.Resources.ShowSplitOutputs
        grpDetails.Text = My.Resources.NcFile
        chkStandard.Text = My.Resources.Standard
        chkLong.Text = My.Resources.sLong
        chkExtended.Text = My.Resources.Extended
        chkCLFile.Text = My.Resources.CLFile
        btnOK.Text = If(isMachineSetupCall, My.Resources.SaveToMachineSetup, My.Resources.CreateNCCode)
        btnCancel.Text = My.Resources.Cancel
    End Sub

    Private Sub InitSettings()
        Dim sz As Size = m_Settings.LoadSimpleSize
        If sz.Width > 0 AndAlso sz.Height > 0 Then
            Me.Size = sz
        End If
        Dim loc As Point = m_Settings.LoadLocation
        If loc.X >= 0 AndAlso loc.Y >= 0 Then
            Me.StartPosition = FormStartPosition.Manual
            Me.Location = loc
        End If
        Dim info As DebugInfo = m_Settings.GetDebugInfo
        chkStandard.Checked = info.StandardNCCode
        chkLong.Checked = info.LongNCCode
        chkExtended.Checked = info.ExtendedNCCode
    End Sub

    Private Sub ApplyColumnSettings()
        Dim band As UltraGridBand = gridOutputs.DisplayLayout.Bands(0)
        band.Columns("Enabled").Header.Caption = String.Empty
        band.Columns("Enabled").Width = 24
        band.Columns("Enabled").CellClickAction = CellClickAction.Edit
        band.Columns("NcFileFullName").Header.Caption = My.Resources.NcFile
        band.Columns("NcFileFullName").Width = 420
        band.Columns("PostsListData").Header.Caption = My.Resources.PostProcessors
        band.Columns("PostsListData").Width = 180
        band.Columns("PostsListData").CellMultiLine = DefaultableBoolean.True
        For Each c As UltraGridColumn In band.Columns
            If c.Key <> "Enabled" Then
                c.CellActivation = Activation.NoEdit
            End If
        Next
        Dim widths As Hashtable = m_Settings.LoadColumnInfo
        For Each key As String In widths.Keys
            If band.Columns.Exists(key) Then
                band.Columns(key).Width = widths(key)
            End If
        Next
    End Sub

#Region " Selection and state "

    ''' <summary>
    ''' The selected outputs in list order (the active row when none is selected).
    ''' </summary>
    Friend Function SelectedItems() As List(Of NcOutputItem)
        Dim items As New List(Of NcOutputItem)
        For Each row As UltraGridRow In gridOutputs.Selected.Rows
            items.Add(CType(row.ListObject, NcOutputItem))
        Next
        If items.Count = 0 AndAlso gridOutputs.ActiveRow IsNot Nothing Then
            items.Add(CType(gridOutputs.ActiveRow.ListObject, NcOutputItem))
        End If
        Dim list As IList = CType(gridOutputs.DataSource, IList)
        items.Sort(Function(a, b) list.IndexOf(a).CompareTo(list.IndexOf(b)))
        Return items
    End Function

    ''' <summary>
    ''' The posts of the enabled outputs that are not in the host's post folder, each named once.
    ''' </summary>
    Friend Function MissingPosts() As List(Of String)
        Dim missing As New List(Of String)
        For Each item As NcOutputItem In m_Outputs
            If item.Enabled AndAlso Not DataManager.HasValidPostFiles(item) Then
                For Each p As String In item.PostsList
                    If Not File.Exists(DataManager.PostsDirectory & "/" & p) AndAlso Not missing.Contains(p) Then
                        missing.Add(p)
                    End If
                Next
            End If
        Next
        Return missing
    End Function

    Private Sub UpdateButtons()
        Dim split As Boolean = chkShowSplitOutputs.Checked
        Dim count As Integer = SelectedItems.Count
        btnAdd.Enabled = Not split
        btnEdit.Enabled = Not split AndAlso count = 1
        btnDelete.Enabled = Not split AndAlso count > 0
        btnMerge.Enabled = Not split AndAlso count > 1
        btnEditPost.Enabled = count = 1
        btnAddMissingPosts.Enabled = MissingPosts.Count > 0
    End Sub

    Private Sub gridOutputs_AfterSelectChange(sender As Object, e As AfterSelectChangeEventArgs) Handles gridOutputs.AfterSelectChange
        UpdateButtons()
    End Sub

    Private Sub gridOutputs_AfterRowActivate(sender As Object, e As EventArgs) Handles gridOutputs.AfterRowActivate
        UpdateButtons()
    End Sub

    ''' <summary>
    ''' An output with a post that is not in the post folder is shown red; each post has a line.
    ''' </summary>
    Private Sub gridOutputs_InitializeRow(sender As Object, e As InitializeRowEventArgs) Handles gridOutputs.InitializeRow
        Dim item As NcOutputItem = TryCast(e.Row.ListObject, NcOutputItem)
        If item IsNot Nothing Then
            e.Row.Appearance.ForeColor = If(DataManager.HasValidPostFiles(item), Color.Empty, Color.Red)
            e.Row.Height = gridOutputs.Font.Height * Math.Max(1, item.PostsList.Count) + 6
        End If
    End Sub

    Private Sub gridOutputs_DoubleClickRow(sender As Object, e As DoubleClickRowEventArgs) Handles gridOutputs.DoubleClickRow
        If btnEdit.Enabled Then
            btnEdit_Click(sender, e)
        End If
    End Sub

    Private Sub m_Outputs_ListChanged(sender As Object, e As ListChangedEventArgs) Handles m_Outputs.ListChanged
        UpdateButtons()
    End Sub

#End Region

#Region " Add, edit, delete, merge "

    ''' <summary>
    ''' Edits the output in AdvanceNcCodeFrm at the size kept in the settings. True for OK.
    ''' </summary>
    Private Function EditItem(ByVal item As NcOutputItem) As Boolean
        Using dlg As New AdvanceNcCodeFrm(item)
            Dim sz As Size = m_Settings.LoadAdvancedSize
            If sz.Width > 0 AndAlso sz.Height > 0 Then
                dlg.Size = sz
            End If
            Dim result As DialogResult = dlg.ShowDialog(Me)
            m_Settings.SaveAdvancedDialog(dlg.Width, dlg.Height)
            Return result = DialogResult.OK
        End Using
    End Function

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Dim item As New NcOutputItem(m_Outputs)
        item.NcFileExtension = m_Settings.DefaultExtension
        If EditItem(item) Then
            m_Outputs.Add(item)
        End If
    End Sub

    ''' <summary>
    ''' The dialog edits a copy, which replaces the output's values on OK only.
    ''' </summary>
    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        Dim items As List(Of NcOutputItem) = SelectedItems()
        If items.Count <> 1 Then
            Return
        End If
        Dim copy As NcOutputItem = items(0).Clone(True)
        If EditItem(copy) Then
            items(0).Update(copy)
            m_Outputs.ResetItem(m_Outputs.IndexOf(items(0)))
        End If
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        For Each item As NcOutputItem In SelectedItems()
            m_Outputs.Remove(item)
        Next
    End Sub

    ''' <summary>
    ''' The selected outputs become the first of them, with the posts of all (each once).
    ''' </summary>
    Friend Sub MergeSelected()
        Dim items As List(Of NcOutputItem) = SelectedItems()
        If items.Count < 2 Then
            Return
        End If
        Dim target As NcOutputItem = items(0)
        For Each other As NcOutputItem In items.Skip(1)
            For Each p As String In other.PostsList
                If Not target.PostsList.Contains(p) Then
                    target.PostsList.Add(p)
                End If
            Next
            m_Outputs.Remove(other)
        Next
        m_Outputs.ResetItem(m_Outputs.IndexOf(target))
    End Sub

    Private Sub btnMerge_Click(sender As Object, e As EventArgs) Handles btnMerge.Click
        MergeSelected()
    End Sub

#End Region

#Region " Split outputs "

    ''' <summary>
    ''' One output for each post of each output, so that its file name is the one that post
    ''' writes.
    ''' </summary>
    Friend Function SplitOutputs() As NCOutputs
        Dim list As New NCOutputs
        For Each item As NcOutputItem In m_Outputs
            If item.PostsList.Count <= 1 Then
                list.Add(item.Clone(True))
            Else
                For Each p As String In item.PostsList
                    Dim one As NcOutputItem = item.Clone(False)
                    one.PostsList.Add(p)
                    list.Add(one)
                Next
            End If
        Next
        Return list
    End Function

    ''' <summary>
    ''' The split view is for reading: its rows can't be changed.
    ''' </summary>
    Private Sub chkShowSplitOutputs_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowSplitOutputs.CheckedChanged
        SaveColumnSettings()
        If chkShowSplitOutputs.Checked Then
            gridOutputs.DataSource = SplitOutputs()
            gridOutputs.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.False
        Else
            gridOutputs.DataSource = m_Outputs
            gridOutputs.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.Default
        End If
        ApplyColumnSettings()
        UpdateButtons()
    End Sub

#End Region

#Region " Posts "

    ''' <summary>
    ''' Copies the chosen files whose names are missing posts into the host's post folder; answers
    ''' how many were copied.
    ''' </summary>
    Friend Function AddMissingPosts(ByVal files As String()) As Integer
        Dim missing As List(Of String) = MissingPosts()
        Dim copied As Integer = 0
        For Each f As String In files
            Dim name As String = Path.GetFileName(f)
            Dim wanted As String = missing.Find(Function(p) String.Equals(p, name, StringComparison.OrdinalIgnoreCase))
            If wanted IsNot Nothing Then
                File.Copy(f, DataManager.PostsDirectory & "/" & wanted, True)
                copied += 1
            End If
        Next
        gridOutputs.Rows.Refresh(RefreshRow.FireInitializeRow)
        UpdateButtons()
        Return copied
    End Function

    Private Sub btnAddMissingPosts_Click(sender As Object, e As EventArgs) Handles btnAddMissingPosts.Click
        Using dlg As New OpenFileDialog
            dlg.Multiselect = True
            dlg.CheckFileExists = True
            dlg.Title = My.Resources.MissingPosts & ": " & String.Join(", ", MissingPosts.ToArray)
            dlg.Filter = My.Resources.PostProcessorFiles & " (*.asc;*.pst;*.ppl)|*.asc;*.pst;*.ppl"
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                AddMissingPosts(dlg.FileNames)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Opens the selected output's posts in the host's NC editor. Answers False, after telling
    ''' the user, when the post folder, a post or the editor can't be found or the editor won't
    ''' start.
    ''' </summary>
    Friend Function EditPosts(ByVal item As NcOutputItem) As Boolean
        Dim folder As String = DataManager.PostsDirectory
        If String.IsNullOrEmpty(folder) OrElse Not Directory.Exists(folder) Then
            DataManager.Message(My.Resources.UnableToFindThePostFolderLocation)
            Return False
        End If
        Dim files As New List(Of String)
        For Each p As String In item.PostsList
            Dim f As String = Path.Combine(folder, p)
            If Not File.Exists(f) Then
                DataManager.Message(My.Resources.UnableToFindTheSpecifiedPost & ": " & p)
                Return False
            End If
            files.Add("""" & f & """")
        Next
        Dim editor As String = DataManager.EditorPath
        If String.IsNullOrEmpty(editor) OrElse Not File.Exists(editor) Then
            DataManager.Message(My.Resources.UnableToFindAnEditorForThePost)
            Return False
        End If
        Try
            Process.Start(editor, String.Join(" ", files.ToArray))
        Catch ex As Exception
            DataManager.Message(My.Resources.UnableToOpenPostForEdition & Environment.NewLine & ex.Message)
            Return False
        End Try
        Return True
    End Function

    Private Sub btnEditPost_Click(sender As Object, e As EventArgs) Handles btnEditPost.Click
        Dim items As List(Of NcOutputItem) = SelectedItems()
        If items.Count = 1 Then
            EditPosts(items(0))
        End If
    End Sub

#End Region

#Region " OK, Cancel "

    ''' <summary>
    ''' Each enabled output needs a valid folder, a file name and extension without invalid
    ''' characters, and its posts in the post folder; the first fault is told to the user.
    ''' </summary>
    Friend Function ValidateOutputs() As Boolean
        For Each item As NcOutputItem In m_Outputs
            If Not item.Enabled Then
                Continue For
            End If
            Dim folder As String = DataManager.EvaluateName(item.NcFileFolder, item.PostsShortName)
            If String.IsNullOrEmpty(folder.Trim) OrElse Not DataManager.ValidFilePath(folder) Then
                DataManager.Message(My.Resources.InvalidNCFilesLocation & ": " & folder, MessageBoxIcon.Error)
                Return False
            End If
            Dim name As String = DataManager.EvaluateName(item.NcFileName, item.PostsShortName)
            If String.IsNullOrEmpty(name.Trim) OrElse Not DataManager.ValidateFileName(name & "." & item.NcFileExtension) _
                OrElse Not DataManager.ValidatePathName(item.NcFileExtension) Then
                DataManager.Message(String.Format(My.Resources.InvalidCharactersInPath, name & "." & item.NcFileExtension), MessageBoxIcon.Error)
                Return False
            End If
        Next
        Dim missing As List(Of String) = MissingPosts()
        If missing.Count > 0 Then
            DataManager.Message(My.Resources.SomeFilesWhereMissing & Environment.NewLine & String.Join(Environment.NewLine, missing.ToArray), MessageBoxIcon.Error)
            Return False
        End If
        Return True
    End Function

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If Not ValidateOutputs() Then
            Return
        End If
        m_Settings.SaveNCOutputItems(m_Outputs)
        m_Settings.SaveDebugInfo(New DebugInfo(chkStandard.Checked, chkLong.Checked, chkExtended.Checked, chkCLFile.Checked))
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub SaveColumnSettings()
        Dim widths As New Hashtable
        For Each c As UltraGridColumn In gridOutputs.DisplayLayout.Bands(0).Columns
            widths(c.Key) = c.Width
        Next
        m_Settings.SaveColumnInfo(widths)
    End Sub

    ''' <summary>
    ''' The size, place and columns are kept however the dialog closes.
    ''' </summary>
    Private Sub NcOutputFrm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SaveColumnSettings()
        m_Settings.SaveOutputDialog(Me.Width, Me.Height)
        m_Settings.Left = Me.Left
        m_Settings.Top = Me.Top
        m_Settings.Save()
    End Sub

#End Region

End Class
