' Edits one NC output item: its folder rule, its file name rule, its extension and an ordered list
' of post-processor file names. The constructor copies the item's values into the text boxes, then
' binds the preview label to the item's NcFileFullName and re-reads that binding whenever the item
' or its post list changes. Each TextChanged handler writes its text straight back into the item,
' so the item is edited live and OK only checks the two rules and sets DialogResult. Chosen post
' files are copied into the default post-processor folder, and only their file names are added to
' PostsList; OK stays enabled only while that list has entries.
Imports BRIVORIO.NCCodeOutput.Managers
Imports BRIVORIO.NCCodeOutput.Managers.NCMaker
Imports System.ComponentModel


Public Class AdvanceNcCodeFrm

#Region " Global variable definitions "

    Private loaded As Boolean = False

    ''' <summary>
    ''' Read once in InitData; this is the folder that picked post files are copied into.
    ''' </summary>
    Private _defaultPostProcessorFolder As String = String.Empty
    ''' <summary>
    ''' Starts as the default folder and becomes the source folder of the last post file picked from
    ''' elsewhere, so the next file dialog opens there.
    ''' </summary>
    Private _lastPostFolder As String = String.Empty

#End Region

    ''' <summary>
    ''' Returns the item this form edits, which is the same instance passed to the constructor
    ''' unless a new one was created when posts were added with no item.
    ''' </summary>
    Public ReadOnly Property CurrentNcOutputItem As NcOutputItem
        Get
            Return _ncoi
        End Get
    End Property

    Private _ncoi As NcOutputItem
    Private Sub SetOutputItem(myNcOutputItem As NcOutputItem)
        _ncoi = myNcOutputItem
    End Sub

    ''' <summary>
    ''' Kept so UpdateLabelValue can force the preview label to re-read NcFileFullName.
    ''' </summary>
    Private _previewBinding As Windows.Forms.Binding

    Public Sub New()
        ' A fresh item is passed so that _ncoi is set even when the parameterless constructor is
        ' used.
        Me.New(New NcOutputItem)
    End Sub

    Public Sub New(ncoi As NcOutputItem)
        ' This call is required for designer.
        InitializeComponent()

        _ncoi = ncoi
        ' InitData must run before InitPageResources so the text boxes hold the item's values
        ' before the preview binding and change handlers are attached.
        InitData()

        ' Add initialization code after the call to InitializeComponent.
        InitPageResources()
    End Sub

    ''' <summary>
    ''' Assigning the text boxes raises their TextChanged handlers, which write the same values back
    ''' into the item. With no item, the folder and name rules fall back to the DataManager defaults
    ''' and no extension or posts are shown.
    ''' </summary>
    Private Sub InitData()
        If _ncoi IsNot Nothing Then
            txtNcFileFolderRule.Text = _ncoi.NcFileFolder
            txtNcFileNameRule.Text = _ncoi.NcFileName
            txtNcFileExtension.Text = _ncoi.NcFileExtension
            listboxPosts.DataSource = _ncoi.PostsList
        Else 'If _ncoi IsNot Nothing Then
            txtNcFileFolderRule.Text = DataManager.NcCodeDirectoryKey
            txtNcFileNameRule.Text = DataManager.NcFileName
        End If 'If _ncoi IsNot Nothing Then
        _defaultPostProcessorFolder = DataManager.DefaultPostProcessorFolder
        _lastPostFolder = _defaultPostProcessorFolder

        ' Runs after the DataSource is set so OK starts enabled only if the item already has
        ' posts.
        UpdateOKButtonState()

        loaded = True
    End Sub

    Private Sub InitPageResources()
        ' Shows the reference to the formated file with current Machine name and post processor settings.
        If _ncoi IsNot Nothing Then
            ' Clearing first makes sure the label ends up with a single binding to this item.
            lblPreviewValue.DataBindings.Clear()
            ' The label's Text follows the item's NcFileFullName, so the preview shows the name
            ' built from the current folder, name and extension rules.
            _previewBinding = New Windows.Forms.Binding("Text", _ncoi, "NcFileFullName")
            _previewBinding.ControlUpdateMode = Windows.Forms.ControlUpdateMode.OnPropertyChanged
            lblPreviewValue.DataBindings.Add(_previewBinding)
            AddHandler _ncoi.PropertyChanged, Sub(sender, e) UpdateLabelValue()
            AddHandler _ncoi.PostsList.ListChanged, Sub(sender, e) UpdateLabelValue()
        End If 'If _ncoi IsNot Nothing Then
    End Sub

#Region " Directory Folder Events "

    Private Sub DocumentDirectoryToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DocumentDirectoryToolStripMenuItem.Click
        ' The DataManager key is placed in the folder rule instead of a literal path. The direct
        ' assignment updates the item even when the text was already equal and so raised no
        ' TextChanged.
        txtNcFileFolderRule.Text = DataManager.DocumentDirectoryKey
        If _ncoi IsNot Nothing Then _ncoi.NcFileFolder = txtNcFileFolderRule.Text
    End Sub

    Private Sub NcCodeDirectoryToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NCCodeDirectoryToolStripMenuItem.Click
        txtNcFileFolderRule.Text = DataManager.NcCodeDirectoryKey
        If _ncoi IsNot Nothing Then _ncoi.NcFileFolder = txtNcFileFolderRule.Text
    End Sub

#End Region

#Region " Ncfile name events "

    ''' <summary>
    ''' Inserts the keyword at the caret without replacing any selection, then puts the caret after
    ''' it. Setting Text moves the caret to the start, so the old position is saved first. Example:
    ''' text "ABC", caret at 1, a 3-character keyword K gives "A" &amp; K &amp; "BC" with the caret
    ''' at 4.
    ''' </summary>
    Private Sub AddKeywordToName(ByVal strKeyword As String)
        Dim NSS As Integer = txtNcFileNameRule.SelectionStart
        txtNcFileNameRule.Text = txtNcFileNameRule.Text.Insert(txtNcFileNameRule.SelectionStart, strKeyword)
        txtNcFileNameRule.SelectionStart = NSS + strKeyword.Length
    End Sub

    Private Sub DocumentNameToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DocumentNameToolStripMenuItem.Click
        AddKeywordToName(DataManager.DocumentNameKey)
    End Sub

    Private Sub ProgramNumberToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ProgramNumberToolStripMenuItem.Click
        AddKeywordToName(DataManager.ProgramNumberKey)
    End Sub

    Private Sub ProgramNameToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ProgramNameToolStripMenuItem.Click
        AddKeywordToName(DataManager.ProgramNameKey)
    End Sub

    Private Sub MachineNameToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MachineNameToolStripMenuItem.Click
        AddKeywordToName(DataManager.MachineNameKey)
    End Sub

    Private Sub PostProcessorNameToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PostProcessorNameToolStripMenuItem.Click
        AddKeywordToName(DataManager.PostProcessorKey)
    End Sub

    Private Sub DateDMYToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DateDMYToolStripMenuItem.Click
        AddKeywordToName(DataManager.DateDMYKey)
    End Sub

    Private Sub dateMDYToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles dateMDYToolStripMenuItem.Click
        AddKeywordToName(DataManager.DateMDYKey)
    End Sub

    Private Sub TimeHHMMSSToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TimeHMSToolStripMenuItem.Click
        AddKeywordToName(DataManager.TimeHMSKey)
    End Sub

    Private Sub TimeHHMMToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TimeHHMMToolStripMenuItem.Click
        AddKeywordToName(DataManager.TimeHMKey)
    End Sub

    ''' <summary>
    ''' The folder rule is pushed into the item on every edit, whether it was typed or set by a menu
    ''' item or the browse dialog.
    ''' </summary>
    Private Sub txtNcFileFolder_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtNcFileFolderRule.TextChanged
        If _ncoi IsNot Nothing Then _ncoi.NcFileFolder = txtNcFileFolderRule.Text
    End Sub

    Private Sub txtNcFileNameRule_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtNcFileNameRule.TextChanged
        If _ncoi IsNot Nothing Then _ncoi.NcFileName = txtNcFileNameRule.Text
    End Sub

#End Region

#Region " Ncfile extension events "

    Private Sub txtNcFileExtension_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtNcFileExtension.TextChanged
        If _ncoi IsNot Nothing Then _ncoi.NcFileExtension = txtNcFileExtension.Text
    End Sub

#End Region

#Region "DialOk Cancel"
    Private Sub btnBrowseDirectory_Click(sender As System.Object, e As System.EventArgs)
        Dim fldrAliasFile As New FolderBrowserDialog()

        If fldrAliasFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If IO.Directory.Exists(fldrAliasFile.SelectedPath) Then
                _ncoi.NcFileFolder = fldrAliasFile.SelectedPath
                txtNcFileFolderRule.Text = fldrAliasFile.SelectedPath
            End If
        End If
    End Sub

    ''' <summary>
    ''' Blank or whitespace-only rules keep the dialog open and show an error. Setting DialogResult
    ''' to OK closes a modal dialog.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click
        If String.IsNullOrEmpty(txtNcFileNameRule.Text.Trim()) Or String.IsNullOrEmpty(txtNcFileFolderRule.Text.Trim()) Then
            DataManager.Message(My.Resources.InvalidNcFileNameRule, Windows.Forms.MessageBoxIcon.Error)
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
#End Region

    ''' <summary>
    ''' Closing a modal form this way leaves its DialogResult as Cancel.
    ''' </summary>
    Private Sub AdvanceNcCodeFrm_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Convert.ToChar(Keys.Escape) Then
            Me.Close()
        End If
    End Sub

    Private Sub AdvanceNcCodeFrm_Load(sender As Object, e As System.EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Only the text box is set here; its TextChanged handler carries the chosen path into the
    ''' item.
    ''' </summary>
    Private Sub browseToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles browseToolStripMenuItem.Click
        Dim dlg As New FolderBrowserDialog()

        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If IO.Directory.Exists(dlg.SelectedPath) Then
                txtNcFileFolderRule.Text = dlg.SelectedPath
            End If
        End If

    End Sub

    Private Sub btnBrowsePosts_Click(sender As System.Object, e As System.EventArgs) Handles btnBrowsePosts.Click
        'Logic change: instead of putting the full file path, always put the file name, and copy everything to postfolder.
        'For the 'posts' in the setting file we need the file extension too. Later when the post processor name is retrieved,
        'we cut the file name after we found the dot X or the X underscore
        Try

            'Bring up File Browser
            Dim FileDialog As New OpenFileDialog
            ' Several post files can be added in one pass; the filter limits the list to .asc,
            ' .pst and .ppl files.
            FileDialog.Multiselect = True
            FileDialog.CheckFileExists = True
            FileDialog.Filter = My.Resources.PostProcessorFiles & " (*.asc;*.pst;*.ppl)|*.asc;*.pst;*.ppl"

            If Not String.IsNullOrEmpty(_lastPostFolder) Then
                If IO.Directory.Exists(_lastPostFolder) Then
                    FileDialog.InitialDirectory = _lastPostFolder
                End If
            End If

            If FileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

                For Each file As String In FileDialog.FileNames

                    Dim f As New IO.FileInfo(file)
                    ' The folder comparison ignores case, so files that are already in the default
                    ' folder are neither copied nor checked for overwrite.
                    If _defaultPostProcessorFolder.ToLower <> f.Directory.FullName.ToLower Then
                        _lastPostFolder = f.Directory.FullName
                        My.Settings.Save()

                        ' The target path is the default folder joined with the bare file name,
                        ' the same name that is later stored in PostsList.
                        If IO.File.Exists(_defaultPostProcessorFolder & "/" & f.Name) Then

                            ' If the user answers No, the existing file is kept, but the name is
                            ' still added to the list below.
                            Select Case MessageBox.Show(My.Resources.PostProcessorFileOverwrite, My.Resources.NcCodeOutputMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                                Case DialogResult.Yes
                                    My.Computer.FileSystem.CopyFile(f.FullName, _defaultPostProcessorFolder & "/" & f.Name, True)
                                Case Else
                                    Exit Select
                            End Select
                        Else
                            My.Computer.FileSystem.CopyFile(f.FullName, _defaultPostProcessorFolder & "/" & f.Name, False)
                        End If  'If IO.File.Exists(
                    End If 'DefaultPostProcessorFolder <> f.Directory.FullName

                    ' Each picked file adds its name whether or not it was copied. Names already
                    ' in the list are not checked for, so picking the same file twice lists it
                    ' twice.
                    If _ncoi Is Nothing Then
                        _ncoi = New NcOutputItem
                        _ncoi.PostsList.Add(f.Name)
                        listboxPosts.DataSource = _ncoi.PostsList
                    Else
                        _ncoi.PostsList.Add(f.Name)
                    End If '_ncoi.Posts Is Nothing Then
                Next 'For Each file As String

                UpdateOKButtonState()
            End If 'FileDialog.ShowDialog = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            UpdateOKButtonState()
            DataManager.Message(ex.Message, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected name and re-inserts it one place higher, then reselects it. Example:
    ''' list A,B,C with C selected (index 2) becomes A,C,B with index 1 selected. ClearSelected
    ''' drops any other selection first.
    ''' </summary>
    Private Sub btnMovePostUp_Click(sender As System.Object, e As System.EventArgs) Handles btnMovePostUp.Click
        If listboxPosts.SelectedItem IsNot Nothing AndAlso listboxPosts.SelectedIndex > 0 Then
            Dim ind As Integer = listboxPosts.SelectedIndex
            Dim sPost As String = _ncoi.PostsList.Item(ind)
            If Not String.IsNullOrEmpty(sPost) Then
                _ncoi.PostsList.RemoveAt(ind)
                _ncoi.PostsList.Insert(ind - 1, sPost)
                listboxPosts.ClearSelected()
                listboxPosts.SelectedIndex = ind - 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' The guard excludes the last entry, so a name moves down only when a later entry exists to
    ''' swap with.
    ''' </summary>
    Private Sub btnMovePostDown_Click(sender As System.Object, e As System.EventArgs) Handles btnMovePostDown.Click
        If listboxPosts.SelectedItem IsNot Nothing AndAlso listboxPosts.SelectedIndex < listboxPosts.Items.Count - 1 Then
            Dim ind As Integer = listboxPosts.SelectedIndex
            Dim sPost As String = _ncoi.PostsList.Item(ind)
            If Not String.IsNullOrEmpty(sPost) Then
                _ncoi.PostsList.RemoveAt(ind)
                _ncoi.PostsList.Insert(ind + 1, sPost)
                listboxPosts.ClearSelected()
                listboxPosts.SelectedIndex = ind + 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' The selected names are copied before removal, because removing from the bound list changes
    ''' SelectedItems during the loop. Remove deletes the first matching name, so each selected
    ''' duplicate removes one occurrence.
    ''' </summary>
    Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click
        If listboxPosts.SelectedItems IsNot Nothing Then

            'It throws an exception when Iterator bla is deleted inside the loop.
            Dim bla As New List(Of String)
            For Each selectedItem As Object In listboxPosts.SelectedItems
                bla.Add(selectedItem.ToString)
            Next

            For Each delitem As String In bla
                _ncoi.PostsList.Remove(delitem)
            Next

        End If
        UpdateOKButtonState()
    End Sub

    ''' <summary>
    ''' Clicking an empty list opens the same file dialog as the browse button.
    ''' </summary>
    Private Sub listboxPosts_Click(sender As System.Object, e As System.EventArgs) Handles listboxPosts.Click

        If listboxPosts.Items.Count = 0 Then
            'The listbox is empty and now it's clicked: open up a filebrowser to find posts
            btnBrowsePosts_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' OK depends only on the number of posts; this runs after loading, browsing, deleting and any
    ''' DataSource change.
    ''' </summary>
    Private Sub UpdateOKButtonState()
        If listboxPosts.Items.Count > 0 Then
            btnOK.Enabled = True
        Else
            btnOK.Enabled = False
        End If
    End Sub
    Private Sub listboxPosts_DataSourceChanged(sender As System.Object, e As System.EventArgs) Handles listboxPosts.DataSourceChanged
        UpdateOKButtonState()
    End Sub


    ''' <summary>
    ''' Moving needs exactly one selected entry, while deleting works for one or more. With nothing
    ''' selected, only Delete is disabled here.
    ''' </summary>
    Private Sub listboxPosts_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles listboxPosts.SelectedIndexChanged
        If listboxPosts.SelectedItems IsNot Nothing And listboxPosts.SelectedItems.Count > 0 Then
            If listboxPosts.SelectedItems.Count = 1 Then
                btnMovePostUp.Enabled = True
                btnMovePostDown.Enabled = True
            Else
                btnMovePostUp.Enabled = False
                btnMovePostDown.Enabled = False
            End If
            btnDelete.Enabled = True
        Else
            btnDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The folder keyword menu opens at the button's right edge, level with its top.
    ''' </summary>
    Private Sub btnNCFolder_Click(sender As System.Object, e As System.EventArgs) Handles btnNCFolder.Click
        ContextMenuStripNCFolder.Show(btnNCFolder, New Point(btnNCFolder.Width, 0))
    End Sub

    Private Sub btnNcFileName_Click(sender As System.Object, e As System.EventArgs) Handles btnNcFileName.Click
        ContextMenuStripNCFile.Show(btnNcFileName, New Point(btnNcFileName.Width, 0))
    End Sub

    ''' <summary>
    ''' Reads the preview again: Mono's bindings don't follow a plain object's PropertyChanged, and
    ''' the posts (the post name keyword) raise none.
    ''' </summary>
    Private Sub UpdateLabelValue()
        ' The disposed check matters because the item, and these handlers with it, can outlive
        ' this form.
        If _previewBinding IsNot Nothing AndAlso Not Me.IsDisposed Then
            _previewBinding.ReadValue()
        End If
    End Sub
End Class
