Imports System.ComponentModel
Imports System.IO
Imports BRIVORIO.NCCodeOutput
Imports BRIVORIO.NCCodeOutput.Managers
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The NC output settings (015) as the host joins them: the host stand-in's application opens the
''' sample document, and the host's call LoadNCOutputSettings(App, outputs of the machine setup, ...)
''' shows the NC output list, which the tests drive as its user does. The host's install folder is a
''' folder of the test's own; its post folder (Data/PostProcessor) holds one of the sample's two posts.
''' </summary>
<Collection("Registry")>
Public Class NCCodeOutputTests
    Implements IDisposable

    ''' <summary>
    ''' Registry key under the current user where the manager keeps its settings. The constructor
    ''' removes it so every test starts with no recent outputs, and the first test reads
    ''' RecentNCOutputs from it. Membership in the xUnit "Registry" collection keeps these tests
    ''' from running in parallel with the editor tests, which also write under the current user's
    ''' registry.
    ''' </summary>
    Private Const SettingsKey As String = "Software\CallaNia\esprit\ExtensionSettings\ESPRIT.NCCodeOutput"
    ''' <summary>
    ''' xUnit builds a new instance of this class for every test, so each test gets its own host
    ''' application, manager and install folder, set up by the constructor and torn down by Dispose.
    ''' </summary>
    Private ReadOnly App As New CamHost.HostApplication()
    Private ReadOnly Manager As New NCCodeOutputManager()
    ''' <summary>
    ''' A GUID in "N" format is 32 hex digits with no dashes, so every instance gets a fresh folder
    ''' name under the temp directory; Dispose deletes the folder with everything in it.
    ''' </summary>
    Private ReadOnly Install As String = Path.Combine(Path.GetTempPath(), "nccodeoutput-install-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Once App.Path points at Install, the code under test looks for posts here. The tests copy
    ''' posts into this folder, or leave them out, to make them present or absent.
    ''' </summary>
    Private ReadOnly Posts As String = Path.Combine(Install, "Data", "PostProcessor")

    Public Sub New()
        ' Passing False makes an absent key no error, as on a first run.
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
        CamHost.DocumentFile.Attach(App)
        ' Type.Missing leaves Open's second argument at its default.
        App.Open(Sample("ncoutput.xml"), Type.Missing)
        Directory.CreateDirectory(Posts)
        ' Only Mill3x.pst is copied, so the sample's second output, which also names Probe.pst,
        ' has a post absent from the post folder. Several tests count on exactly that, and tests
        ' that need Probe.pst copy it in themselves.
        File.Copy(Sample("posts/Mill3x.pst"), Path.Combine(Posts, "Mill3x.pst"))
        App.Path = Install
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The manager is disposed before the folder goes; the registry key stays and is removed by
        ' the next constructor.
        Manager.Dispose()
        Directory.Delete(Install, True)
    End Sub

    Private Shared Function Sample(ByVal name As String) As String
        ' BaseDirectory is the test binary's folder; ".." steps one level up and GetFullPath
        ' collapses it. For a base of "X\bin\" and the name "ncoutput.xml" the result is
        ' "X\stubs\Host\Samples\ncoutput.xml", and names such as "posts/Mill3x.pst" reach a
        ' subfolder.
        Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "stubs", "Host", "Samples", name))
    End Function

    Private ReadOnly Property HostOutputs As CamHost.HostNCOutputs
        Get
            ' Read anew on each use, so after the manager's call it shows the outputs handed back
            ' to the document. This collection counts from 1: HostOutputs(1) and HostOutputs(2)
            ' are the list's rows 0 and 1.
            Return App.HostDocument.MachineNCOutputs
        End Get
    End Property

    ''' <summary>Runs the host's call, the list dialog driven by the steps; answers what the call returned.</summary>
    Private Function ShowList(ByVal answer As DialogResult, ByVal steps As Action(Of NcOutputFrm), Optional ByVal onEdit As Action(Of AdvanceNcCodeFrm) = Nothing, Optional ByVal boxes As List(Of String) = Nothing) As Boolean
        ' The callback runs for each window the manager's call opens; message boxes get answer,
        ' and their texts gather in d.Shown, copied into boxes once the call returns.
        Using d As New Dialogs(answer, Sub(f)
                                           If TypeOf f Is NcOutputFrm Then
                                               steps(CType(f, NcOutputFrm))
                                               ' A list the steps left open is cancelled, so that the call returns.
                                               If f.DialogResult = DialogResult.None Then CType(f, NcOutputFrm).btnCancel.PerformClick()
                                           End If
                                           ' An edit window opens only when the steps click Edit,
                                           ' so only the tests that do so pass onEdit.
                                           If TypeOf f Is AdvanceNcCodeFrm Then onEdit(CType(f, AdvanceNcCodeFrm))
                                       End Sub)
            ' The outputs go to the call as a late-bound Object; the tests read the outcome
            ' through HostOutputs, not through this variable.
            Dim outputs As Object = HostOutputs
            ' The call returns only once the list window closes. It answers whether the outputs
            ' were handed back: True after OK and False after Cancel in these tests.
            Dim result As Boolean = Manager.LoadNCOutputSettings(App, outputs, True, False)
            If boxes IsNot Nothing Then boxes.AddRange(d.Shown)
            Return result
        End Using
    End Function

    Private Shared Sub SelectRows(ByVal f As NcOutputFrm, ByVal ParamArray indexes As Integer())
        ' Clearing first makes the given rows the whole selection; indexes are 0-based grid row
        ' positions.
        f.gridOutputs.Selected.Rows.Clear()
        For Each i As Integer In indexes
            f.gridOutputs.Selected.Rows.Add(f.gridOutputs.Rows(i))
        Next
    End Sub

    Private Shared Function Files(ByVal f As NcOutputFrm) As String()
        ' Reads the NcFileFullName cell of every row in grid order, giving the full path each
        ' output would write.
        Return f.gridOutputs.Rows.Cast(Of UltraGridRow)().Select(Function(r) CStr(r.Cells("NcFileFullName").Value)).ToArray()
    End Function

    <Fact>
    Public Sub ListShowsTheOutputsRefusesMissingPostsAndHandsBackTheRest()
        Dim shown As String() = Nothing
        Dim boxes As New List(Of String)
        Dim ok As Boolean = ShowList(DialogResult.OK, Sub(f)
                                                          shown = Files(f)
                                                          ' This first OK is refused. The second output names
                                                          ' Probe.pst, which is not in the post folder, so one
                                                          ' message naming it is shown and the list stays
                                                          ' open.
                                                          f.btnOK.PerformClick()
                                                          ' Deleting row 1 leaves only the output whose posts
                                                          ' all exist, so the second OK closes the list and
                                                          ' the call returns True.
                                                          SelectRows(f, 1)
                                                          f.btnDelete.PerformClick()
                                                          f.btnOK.PerformClick()
                                                      End Sub, boxes:=boxes)

        Dim folder As String = Path.GetDirectoryName(Sample("ncoutput.xml"))
        ' The first output resolves <DocumentName>_<ProgramNumber> to the sample's folder and
        ' program 1000. The second lands in App.TempDir, and its <ProgramName>_<PostProcessorName>
        ' rule (see the last test) ends in both posts joined with "_".
        Assert.Equal({folder & "\ncoutput_1000.nc", App.TempDir & "\PLATE-015_Mill3x_Probe.tap"}, shown)
        Assert.Contains("Probe.pst", Assert.Single(boxes))
        Assert.True(ok)
        Dim back As Esprit.NCOutput = Assert.Single(HostOutputs.Cast(Of Esprit.NCOutput)())
        Assert.Equal({"Mill3x.pst"}, back.PostProcessorFileNames)
        Assert.Equal("<DocumentName>_<ProgramNumber>", back.NCFileName)
        ' Each recent output is stored as "[posts],folder rule,name rule,extension" followed by
        ' "|". The single remaining output gives the string asserted here.
        Assert.Equal("[Mill3x.pst],<DocumentDirectory>,<DocumentName>_<ProgramNumber>,nc|", Registry.CurrentUser.OpenSubKey(SettingsKey).GetValue("RecentNCOutputs"))
    End Sub

    <Fact>
    Public Sub EditingAnOutputChangesItsRulesAndPostsWithALivePreview()
        ' With Probe.pst copied too, both posts of the second output exist, so the list's OK is
        ' accepted.
        File.Copy(Sample("posts/Probe.pst"), Path.Combine(Posts, "Probe.pst"))
        Dim previews As New List(Of String)
        Dim ok As Boolean = ShowList(DialogResult.OK,
            Sub(f)
                SelectRows(f, 1)
                f.btnEdit.PerformClick()
                f.btnOK.PerformClick()
            End Sub,
            Sub(e)
                e.txtNcFileNameRule.Text = "P"
                ' With the caret after "P", each menu item inserts its token there and moves the
                ' caret past it, building "P<MachineName><ProgramNumber><PostProcessorName>".
                e.txtNcFileNameRule.SelectionStart = 1
                e.MachineNameToolStripMenuItem.PerformClick()
                e.ProgramNumberToolStripMenuItem.PerformClick()
                e.PostProcessorNameToolStripMenuItem.PerformClick()
                ' In the first preview, <MachineName> evaluates to nothing, the program number is
                ' 1000 and the posts give "Mill3x_Probe", so the file is App.TempDir &
                ' "\P1000Mill3x_Probe.tap".
                previews.Add(e.lblPreviewValue.Text)
                e.listboxPosts.ClearSelected()
                ' The posts start as Mill3x, Probe. Moving index 1 up gives Probe, Mill3x;
                ' selecting index 1 again and deleting removes Mill3x, leaving only Probe.
                e.listboxPosts.SelectedIndex = 1
                e.btnMovePostUp.PerformClick()
                e.listboxPosts.ClearSelected()
                e.listboxPosts.SelectedIndex = 1
                e.btnDelete.PerformClick()
                e.txtNcFileExtension.Text = "ptp"
                ' This item sets the folder rule, as NCFileFolder shows below, so the second
                ' preview becomes the sample's folder & "\P1000Probe.ptp".
                e.DocumentDirectoryToolStripMenuItem.PerformClick()
                previews.Add(e.lblPreviewValue.Text)
                e.btnOK.PerformClick()
            End Sub)

        Assert.True(ok)
        Assert.Equal(App.TempDir & "\P1000Mill3x_Probe.tap", previews(0))
        Assert.Equal(Path.GetDirectoryName(Sample("ncoutput.xml")) & "\P1000Probe.ptp", previews(1))
        ' Counting from 1, item 2 is the row that was edited, row 1 of the list.
        Dim edited As Esprit.NCOutput = HostOutputs(2)
        Assert.Equal({"Probe.pst"}, edited.PostProcessorFileNames)
        Assert.Equal("P<MachineName><ProgramNumber><PostProcessorName>", edited.NCFileName)
        Assert.Equal("<DocumentDirectory>", edited.NCFileFolder)
        Assert.Equal("ptp", edited.NCFileExtension)
    End Sub

    <Fact>
    Public Sub BrowsingAPostOfANameInThePostFolderAsksBeforeOverwritingIt()
        ' The post folder's Mill3x.pst gets content unlike the sample's, so a copy over it can be
        ' told apart from a kept file.
        File.WriteAllText(Path.Combine(Posts, "Mill3x.pst"), "old")
        Dim boxes As New List(Of String)
        Dim added As String() = Nothing
        Dim kept As String = Nothing
        ShowList(DialogResult.Yes, Sub(f)
                                       ' Row 0 is the output that names Mill3x.pst. The steps
                                       ' leave the list open, so ShowList cancels it once the edit
                                       ' window closes.
                                       SelectRows(f, 0)
                                       f.btnEdit.PerformClick()
                                   End Sub,
            Sub(e)
                ' The browse opens in the post folder: a post picked there is added by name, not copied.
                Dim before As Integer = e.listboxPosts.Items.Count
                ' This file dialog is answered with a bare name, resolved in the post folder where
                ' the browse opens.
                Using d As New Dialogs(DialogResult.Yes, Sub(w) NCEditApp.AnswerFileDialog(w, "Mill3x.pst"))
                    e.btnBrowsePosts.PerformClick()
                End Using
                added = e.listboxPosts.Items.Cast(Of Object)().Skip(before).Select(Function(p) CStr(p)).ToArray()
                ' Read before the second browse, so it shows that the first browse left the
                ' folder's file alone.
                kept = File.ReadAllText(Path.Combine(Posts, "Mill3x.pst"))
                ' This time the chosen file lies outside the post folder and shares a name with
                ' one inside it, so the overwrite question comes up and is answered Yes.
                Using d As New Dialogs(DialogResult.Yes, Sub(w) NCEditApp.AnswerFileDialog(w, Sample("posts/Mill3x.pst")))
                    e.btnBrowsePosts.PerformClick()
                    boxes.AddRange(d.Shown)
                End Using
                ' Cancelling the edit drops the listed changes but not the copy already made into
                ' the post folder, which the last assertion checks.
                e.btnCancel.PerformClick()
            End Sub, boxes)

        Assert.Equal("old", kept)
        Assert.Equal({"Mill3x.pst"}, added)
        ' Both the list's and the browse's dialog answerers may see the one question.
        Assert.Equal("NCCode Output|A post processor file of the same name is already in the post folder." & vbLf & "Do you want to overwrite it with the file you chose?", Assert.Single(boxes.Distinct()))
        ' The post folder's Mill3x.pst now holds the sample's content, overwritten after the Yes
        ' answer.
        Assert.Equal(File.ReadAllText(Sample("posts/Mill3x.pst")), File.ReadAllText(Path.Combine(Posts, "Mill3x.pst")))
    End Sub

    <Fact>
    Public Sub MergeJoinsThePostsAndTheSplitViewShowsTheFileOfEachPost()
        Dim split As String() = Nothing
        ShowList(DialogResult.OK, Sub(f)
                                      SelectRows(f, 0, 1)
                                      ' After the merge the split view lists one row per post, and
                                      ' adding outputs is disabled while the view is on.
                                      f.btnMerge.PerformClick()
                                      f.chkShowSplitOutputs.Checked = True
                                      split = Files(f)
                                      Assert.False(f.btnAdd.Enabled)
                                      f.btnCancel.PerformClick()
                                  End Sub)

        Dim folder As String = Path.GetDirectoryName(Sample("ncoutput.xml"))
        ' Both rows resolve to the same file, the first output's name in the sample's folder.
        Assert.Equal({folder & "\ncoutput_1000.nc", folder & "\ncoutput_1000.nc"}, split)
        ' The list was cancelled, so the host keeps its two outputs unmerged.
        Assert.Equal(2, HostOutputs.Count)
    End Sub

    <Fact>
    Public Sub MissingPostsAreAddedToThePostFolder()
        Dim missing As New List(Of String)
        ShowList(DialogResult.OK, Sub(f)
                                      ' MissingPosts names the posts of the outputs that are
                                      ' absent from the post folder, here only Probe.pst.
                                      missing.AddRange(f.MissingPosts)
                                      Assert.True(f.btnAddMissingPosts.Enabled)
                                      ' Of the two files offered, only Probe.pst is missing, so
                                      ' one is copied and the count is 1. Lathe2x.pst stays out,
                                      ' as the folder listing below shows, and with nothing
                                      ' missing the button turns off.
                                      Assert.Equal(1, f.AddMissingPosts({Sample("posts/Probe.pst"), Sample("posts/Lathe2x.pst")}))
                                      Assert.False(f.btnAddMissingPosts.Enabled)
                                      f.btnOK.PerformClick()
                                  End Sub)

        Assert.Equal({"Probe.pst"}, missing)
        Assert.Equal({"Mill3x.pst", "Probe.pst"}, Directory.GetFiles(Posts).Select(Function(p) Path.GetFileName(p)).OrderBy(Function(p) p).ToArray())
    End Sub

    <Fact>
    Public Sub OutputsAreCheckedBeforeTheyAreHandedBack()
        ' With no document file name, <DocumentDirectory> has nothing to resolve to. The first
        ' output's folder comes out empty, so validation fails with the location message ending in
        ' an empty path.
        App.HostDocument.FileName = Nothing
        Dim boxes As New List(Of String)
        Dim ok As Boolean = ShowList(DialogResult.OK, Sub(f)
                                                          Assert.False(f.ValidateOutputs())
                                                          ' Fixing the first folder moves the failure on to
                                                          ' the second output, whose name with its "tap"
                                                          ' extension becomes "a/b.tap", refused for the
                                                          ' slash.
                                                          f.Outputs(0).NcFileFolder = App.TempDir
                                                          f.Outputs(1).NcFileName = "a/b"
                                                          Assert.False(f.ValidateOutputs())
                                                          f.btnCancel.PerformClick()
                                                      End Sub, boxes:=boxes)

        ' Each failed validation showed one message. The cancel leaves the host's first output
        ' with its <DocumentDirectory> rule; note that Outputs counts from 0 and HostOutputs from
        ' 1.
        Assert.False(ok)
        Assert.Equal(2, boxes.Count)
        Assert.EndsWith("NCCode files location invalid: ", boxes(0))
        Assert.EndsWith("The value 'a/b.tap' contains invalid characters", boxes(1))
        Assert.Equal("<DocumentDirectory>", HostOutputs(1).NCFileFolder)
    End Sub

    <Fact>
    Public Sub PostsOpenInTheHostsNCEditorWhenItAndThePostsAreFound()
        Dim boxes As New List(Of String)
        Dim opened As New List(Of Boolean)
        ShowList(DialogResult.OK, Sub(f)
                                      ' The second output names Probe.pst, which is absent, so
                                      ' EditPosts returns False with a message naming that post.
                                      opened.Add(f.EditPosts(f.Outputs(1)))
                                      ' The NC editor's path now points at a file that does not
                                      ' exist, so for the first output, whose post is present,
                                      ' EditPosts fails on the editor instead.
                                      App.Configuration.SetFileDirectory(EspritConstants.espFileType.espFileTypeNCEditor, Path.Combine(Posts, "none.exe"))
                                      opened.Add(f.EditPosts(f.Outputs(0)))
                                      f.btnCancel.PerformClick()
                                  End Sub, boxes:=boxes)

        Assert.Equal({False, False}, opened)
        Assert.EndsWith("Unable to Find the specified post: Probe.pst", boxes(0))
        Assert.EndsWith("Unable to find a editor for the post", boxes(1))
    End Sub

    <Fact>
    Public Sub EmptyCallStartsFromTheRecentOutputsAndHandsBackAnArray()
        ' A recent output is saved first: an item named "R" with extension "nc" and post
        ' Mill3x.pst, which is the list the empty call starts from.
        Dim s As New Settings()
        Dim recent As New NCOutputs
        Dim item As New NcOutputItem With {.NcFileName = "R", .NcFileExtension = "nc"}
        item.PostsList.Add("Mill3x.pst")
        recent.Add(item)
        s.SaveNCOutputItems(recent)
        s.Save()

        Dim shown As String() = Nothing
        Dim posts As Object = Nothing
        Using d As New Dialogs(DialogResult.OK, Sub(f)
                                                    shown = Files(CType(f, NcOutputFrm))
                                                    CType(f, NcOutputFrm).btnOK.PerformClick()
                                                End Sub)
            ' posts starts as Nothing and holds the array afterwards, so the call fills it through
            ' its argument.
            Assert.True(Manager.LoadEmptyNCOutputSettings(App, posts, False))
        End Using

        ' The saved item has no folder rule, and its file shows under App.TempDir.
        Assert.Equal({App.TempDir & "\R.nc"}, shown)
        Dim back As Esprit.NCOutput = Assert.Single(CType(posts, Esprit.NCOutput()))
        Assert.Equal("R", back.NCFileName)
    End Sub

    <Fact>
    Public Sub NamesAreBuiltFromTheRules()
        ' DocumentName and ProgramNumber are shared DataManager values that EvaluateName reads;
        ' they stay set for any later call in the same process.
        DataManager.DocumentName = "part1"
        DataManager.ProgramNumber = "42"
        ' Tokens match only with their exact case. "<documentname>" and the unknown "<Unknown>"
        ' stay as written, while the known tokens become "part1", "42" and the post name "Mill".
        Assert.Equal("part1_42_Mill_<documentname><Unknown>", DataManager.EvaluateName("<DocumentName>_<ProgramNumber>_<PostProcessorName>_<documentname><Unknown>", "Mill"))
        ' Date and time tokens give two digits for each part except a four-digit year, the parts
        ' joined by dashes and the two tokens by the rule's "_".
        Assert.Matches("^\d\d-\d\d-\d{4}_\d\d-\d\d$", DataManager.EvaluateName("<DateDDMMYY>_<TimeHHMM>", ""))

        Dim item As New NcOutputItem With {.NcFileFolder = "C:\Out\", .NcFileName = "<PostProcessorName>", .NcFileExtension = ".nc"}
        item.PostsList.Add("Mill.pst")
        item.PostsList.Add("Lathe.v2.pst")
        ' The folder ends in a backslash and the extension carries its dot, yet neither is
        ' doubled. Each post loses only its last extension, so "Lathe.v2.pst" gives "Lathe.v2",
        ' and the posts are joined with "_".
        Assert.Equal("C:\Out\Mill_Lathe.v2.nc", item.NcFileFullName)

        Assert.True(DataManager.ValidateFileName("a.nc"))
        ' A 261-character name is refused for its length alone; "a/b.nc" is refused for the slash,
        ' and a path is refused for the NUL inside it.
        Assert.False(DataManager.ValidateFileName(New String("a"c, 261)))
        Assert.False(DataManager.ValidateFileName("a/b.nc"))
        Assert.False(DataManager.ValidatePathName("n" & ChrW(0) & "c"))
    End Sub

    <Fact>
    Public Sub PostFilesAreValidOnlyWhenAllAreInThePostFolder()
        ' HasValidPostFiles needs this shared application to locate the post folder under the
        ' test's install folder.
        DataManager.espritApp = App
        Dim item As New NcOutputItem
        ' An item with no posts counts as valid. One absent post, Probe.pst, makes the item
        ' invalid, and so does Nothing.
        Assert.True(DataManager.HasValidPostFiles(item))
        item.PostsList.Add("Mill3x.pst")
        Assert.True(DataManager.HasValidPostFiles(item))
        item.PostsList.Add("Probe.pst")
        Assert.False(DataManager.HasValidPostFiles(item))
        Assert.False(DataManager.HasValidPostFiles(Nothing))
    End Sub

    <Fact>
    Public Sub HostOutputsConvertBothWays()
        ' The conversion keeps the host's order, so list(1) is the second output, and its folder
        ' rule stays the unresolved "<NCCodeDirectory>" token.
        Dim list As NCOutputs = DataManager.InitializePostList(HostOutputs)
        Assert.Equal(2, list.Count)
        Assert.Equal({"Mill3x.pst", "Probe.pst"}, list(1).PostsList.ToArray())
        Assert.Equal("<NCCodeDirectory>", list(1).NcFileFolder)

        list(1).Enabled = False
        ' The way back keeps the Enabled flag, the posts in order and the extension without a dot.
        Dim back As Esprit.NCOutput = DataManager.InitEspritNcOutput(list(1))
        Assert.False(back.Enabled)
        Assert.Equal({"Mill3x.pst", "Probe.pst"}, back.PostProcessorFileNames)
        Assert.Equal("tap", back.NCFileExtension)
    End Sub

    <Fact>
    Public Sub RecentOutputsSurviveTheRegistryWithoutTheirEnabledFlag()
        Dim s As New Settings()
        Dim outputs As NCOutputs = DataManager.InitializePostList(HostOutputs)
        ' The first output is disabled and stripped of its posts before saving, to show which of
        ' these the registry keeps.
        outputs(0).Enabled = False
        outputs(0).PostsList.Clear()
        s.SaveNCOutputItems(outputs)
        s.Save()

        Dim loaded As NCOutputs = New Settings().LoadNCOutputs()
        ' The flag is not stored, so the loaded item is enabled again. The empty post list, the
        ' second output's posts and its name rule come back as saved.
        Assert.Equal(2, loaded.Count)
        Assert.True(loaded(0).Enabled)
        Assert.Empty(loaded(0).PostsList)
        Assert.Equal({"Mill3x.pst", "Probe.pst"}, loaded(1).PostsList.ToArray())
        Assert.Equal("<ProgramName>_<PostProcessorName>", loaded(1).NcFileName)
    End Sub

End Class
