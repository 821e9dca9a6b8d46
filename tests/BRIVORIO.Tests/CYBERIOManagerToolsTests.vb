Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection
Imports BRIVORIO.CYBERIOManagerUI
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Collections.CuttingTools
Imports Xunit

''' <summary>
''' The knowledge-base manager's cutting-tool windows (012), opened through UIManager as the
''' manager program and the tool tab call it, on the knowledge base of the SQL Server stand-in.
''' Saving through the licensed tool collections is refused by the licence stand-in, as it stays;
''' what the windows write without that check (group membership, group XML, deleted tools) is
''' read back from the database.
''' </summary>
<Collection("Registry")>
Public Class CYBERIOManagerToolsTests
    Implements IDisposable

    ''' <summary>
    ''' Eight hex characters of a new GUID, appended to every tool ID and group name a test seeds,
    ''' so assertions match only this test's rows in the shared knowledge base; for example
    ''' "T-MILL-" becomes "T-MILL-3f9a0c1b".
    ''' </summary>
    Private ReadOnly m_Suffix As String = Guid.NewGuid().ToString("N").Substring(0, 8)
    ''' <summary>
    ''' Every path handed out by TempFile, so Dispose can delete whatever the windows wrote there.
    ''' </summary>
    Private ReadOnly m_Files As New List(Of String)

    ''' <summary>
    ''' xUnit builds a new instance for each fact, so KnowledgeBase.Ensure runs before every test,
    ''' not once per class.
    ''' </summary>
    Public Sub New()
        KnowledgeBase.Ensure()
    End Sub

    ''' <summary>
    ''' xUnit calls this after each test. The existence check matters because some paths are never
    ''' written, such as the process file that Save as refuses.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As String In m_Files
            If File.Exists(f) Then File.Delete(f)
        Next
    End Sub

    ''' <summary>
    ''' Only builds a path and does not create the file. The path is registered before it is
    ''' returned, so a file that a window writes later is still removed by Dispose.
    ''' </summary>
    Private Function TempFile(ByVal extension As String) As String
        Dim f As String = Path.Combine(Path.GetTempPath(), "kbtools-" & Guid.NewGuid().ToString("N") & extension)
        m_Files.Add(f)
        Return f
    End Function

    ''' <summary>
    ''' Reads the tool's group names from the database through a fresh collection, so the result
    ''' shows what the window saved rather than anything the window holds in memory.
    ''' </summary>
    Private Shared Function GroupsOf(ByVal toolId As Guid) As List(Of String)
        Dim groups As New CuttingToolGroups()
        groups.FillByCuttingToolId(toolId)
        Return groups.GetNames()
    End Function

    ''' <summary>
    ''' Casts each row's bound object to CuttingTool and returns the tool IDs in the grid's row
    ''' order. A row bound to anything else makes the cast throw.
    ''' </summary>
    Private Shared Function ToolIdsShown(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid) As List(Of String)
        Return grid.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow)().Select(Function(r) CType(r.ListObject, CuttingTool).ToolID).ToList()
    End Function

    ''' <summary>
    ''' Picks the group with this id in a window's group list, as a user does: when it is the
    ''' current one already, another is picked first, so the window fills its tools.
    ''' </summary>
    Private Shared Sub SelectGroup(ByVal combo As ComboBox, ByVal id As Guid)
        ' The combo may be filled after the window is shown, so this waits up to five seconds for
        ' the group to appear before looking it up.
        WaitFor(Function() combo.Items.Cast(Of CuttingToolGroup)().Any(Function(g) g.Id = id), 5000)
        ' Position of the group in the combo's own item order, found by Id rather than by name.
        Dim index As Integer = combo.Items.Cast(Of CuttingToolGroup)().ToList().FindIndex(Function(g) g.Id = id)
        ' Setting SelectedIndex to its current value raises no change, so the window would not
        ' refill its tools. The selection is first moved away: index 0 moves to 1, and any other
        ' index moves to 0. For example, if index 3 is current, the combo goes 3, then 0, then 3.
        ' Moving away from index 0 needs a second item in the combo.
        If combo.SelectedIndex = index Then combo.SelectedIndex = If(index = 0, 1, 0)
        combo.SelectedIndex = index
        ' Runs the messages queued by the selection change, so the caller reads a grid that has
        ' already been refilled.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Activates and selects every row bound to a tool with this ID. It does not clear rows
    ''' selected earlier, and if no row matches, nothing changes.
    ''' </summary>
    Private Shared Sub SelectRow(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal toolId As String)
        For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In grid.Rows
            If CType(row.ListObject, CuttingTool).ToolID = toolId Then
                grid.ActiveRow = row
                row.Selected = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Queries the parameter table directly, bypassing the collections, so the test sees what is
    ''' stored. Rows(0) throws when the tool has no parameter with that code.
    ''' </summary>
    Private Shared Function ParameterValue(ByVal toolId As Guid, ByVal clCode As Integer) As String
        Return CStr(KnowledgeBase.Query("SELECT fldValue_tblCuttingToolParameter FROM tblCuttingToolParameter WHERE fldfkCuttingToolId_tblCuttingToolParameter = @Id AND fldCLFileCode_tblCuttingToolParameter = @Code", New SqlParameter("@Id", toolId), New SqlParameter("@Code", clCode)).Rows(0)(0))
    End Function

    ''' <summary>A tool library file (.etl) as the tool tab saves it: mill tools with these tool IDs.</summary>
    Private Function ToolLibrary(ByVal ParamArray toolIds() As String) As String
        ' Registered for deletion like every temp file, since SaveProcess writes it.
        Dim file As String = TempFile(".etl")
        Dim utility As New ValvaFen.TechnologyUtility()
        Dim tools As New List(Of Object)
        For Each id As String In toolIds
            ' Builds a metric mill technology for each ID, converting the mill type from
            ' KBMDALTests into the host's technology enum.
            Dim tool As ValvaFen.Technology = CType(utility.CreateTechnology(CType(KBMDALTests.MillToolType, EspritConstants.espTechnologyType), EspritConstants.espUnitType.espMetric), ValvaFen.Technology)
            ' Parameter 498 carries the tool ID. The other tests read it back and compare it with
            ' CuttingTool.ToolID.
            tool("498").Value = id
            ' Every tool gets the same 4.0, so only their IDs tell them apart.
            tool("103").Value = 4.0
            tools.Add(tool)
        Next
        ' All the tools are written in a single call, into one file.
        utility.SaveProcess(tools.ToArray(), file)
        Return file
    End Function

#Region "Tool groups and tools"

    <Fact>
    Public Sub ManagerListsAGroupsToolsAndAddsTheSelectedToolToOtherGroups()
        ' SeedMillTool returns the tool's id at index 0 and its group's id at index 1. The number
        ' is stored as parameter 103, which the XML test later reads back as "20".
        Dim mills As Guid() = KBMDALTests.SeedMillTool("T-MILL-" & m_Suffix, 10, "Mills " & m_Suffix)
        Dim drills As Guid() = KBMDALTests.SeedMillTool("T-DRILL-" & m_Suffix, 6, "Drills " & m_Suffix)
        ' Filled inside the window actions, which run on the UI thread while the modal call is
        ' open. They are read only after that call returns.
        Dim shown As List(Of String) = Nothing
        Dim offered As List(Of String) = Nothing
        Using driver As New WindowDriver()
            ' Actions are registered before ShowCuttingToolManager because that call does not
            ' return until its window closes. The driver's timer runs the actions from inside that
            ' modal loop.
            driver.OnWindow("frmCuttingTools", Sub(f)
                                                    Dim w As frmCuttingTools = CType(f, frmCuttingTools)
                                                    SelectGroup(w.ComboBoxToolGroups, mills(1))
                                                    shown = ToolIdsShown(w.CustomUltraGridTools.Grid)
                                                    SelectRow(w.CustomUltraGridTools.Grid, "T-MILL-" & m_Suffix)
                                                    ' Opens the membership dialog modally. Its own
                                                    ' action runs while this click is still inside
                                                    ' PerformClick, and only then does the manager
                                                    ' close.
                                                    w.MenuItemStepsAddToGroup.PerformClick()
                                                    w.Close()
                                                End Sub)
            driver.OnWindow("frmCuttingToolsGroupMembership", Sub(f)
                                                                  Dim w As frmCuttingToolsGroupMembership = CType(f, frmCuttingToolsGroupMembership)
                                                                  offered = w.CheckedListBoxGroups.Items.Cast(Of Object)().Select(Function(g) g.ToString()).ToList()
                                                                  ' The Drills group is found by Id among the offered
                                                                  ' items and checked by its index, so a group with
                                                                  ' the same name cannot be picked by mistake.
                                                                  w.CheckedListBoxGroups.SetItemChecked(w.CheckedListBoxGroups.Items.IndexOf(w.CheckedListBoxGroups.Items.Cast(Of CuttingToolGroup)().First(Function(g) g.Id = drills(1))), True)
                                                                  w.OK_Button.PerformClick()
                                                              End Sub)
            ' The Call keyword lets a method be invoked on a new object as a statement.
            Call New UIManager().ShowCuttingToolManager()
            ' Raises the first failure from any window action, or the timeout, once the modal call
            ' has returned.
            driver.Check()
        End Using
        ' The Mills group holds only the seeded tool, so exactly one ID is listed.
        Assert.Equal(New String() {"T-MILL-" & m_Suffix}, shown.ToArray())
        ' The group shown is left out of the groups offered: its tools are in it already.
        Assert.Contains("Drills " & m_Suffix, offered)
        Assert.DoesNotContain("Mills " & m_Suffix, offered)
        ' Sorted because the order in which GroupsOf returns names is not fixed. The tool now
        ' belongs to both groups.
        Assert.Equal(New String() {"Drills " & m_Suffix, "Mills " & m_Suffix}, GroupsOf(mills(0)).OrderBy(Function(n) n).ToArray())
    End Sub

    <Fact>
    Public Sub ANewGroupNeedsANameAndItsSaveIsRefusedByTheLicence()
        Dim existing As Guid() = KBMDALTests.SeedMillTool("T-NEWGROUP-" & m_Suffix, 5, "Existing " & m_Suffix)
        Dim names As New List(Of String)
        Using driver As New WindowDriver()
            ' OK is given to every message box, including the ones raised by the rejected name and
            ' the refused save.
            driver.Answer = DialogResult.OK
            driver.OnWindow("frmCuttingTools", Sub(f)
                                                    Dim w As frmCuttingTools = CType(f, frmCuttingTools)
                                                    SelectGroup(w.ComboBoxToolGroups, existing(1))
                                                    ' Each click opens the add/edit dialog modally. The
                                                    ' second click runs only after the first dialog has
                                                    ' been cancelled.
                                                    w.ButtonAddToolGroup.PerformClick()
                                                    w.ButtonAddToolGroup.PerformClick()
                                                    w.Close()
                                                End Sub)
            ' The first new group is left without a name: the dialog stays open for a fix and is
            ' cancelled. The second is named.
            driver.OnWindow("frmAddEditCuttingToolGroup", Sub(f)
                                                              Dim w As frmAddEditCuttingToolGroup = CType(f, frmAddEditCuttingToolGroup)
                                                              ' names is still empty on the first dialog, so that
                                                              ' dialog gets a blank name and the second gets "New"
                                                              ' plus the suffix.
                                                              w.TextBoxName.Text = If(names.Count = 0, "", "New " & m_Suffix)
                                                              names.Add(w.TextBoxName.Text)
                                                              w.OK_Button.PerformClick()
                                                              ' After OK with a blank name the dialog is still
                                                              ' visible, which shows the name was rejected and not
                                                              ' accepted.
                                                              If names.Count = 1 Then
                                                                  Assert.True(w.Visible)
                                                                  w.Cancel_Button.PerformClick()
                                                              End If
                                                          End Sub)
            Call New UIManager().ShowCuttingToolManager()
            driver.Check()
            ' The resource text String9 must appear among the captured messages. It is compared
            ' whole, not by substring.
            Assert.Contains(BRIVORIO.CYBERIOManagerUI.My.Resources.String9, driver.Messages)
            ' String60 is the text the tests check for whenever a licensed save is refused.
            Assert.Contains(driver.Messages, Function(m) m.Contains(Globals.Strings("String60")))
        End Using
        ' Both dialogs were driven: the blank one and the named one.
        Assert.Equal(2, names.Count)
        Dim groups As New CuttingToolGroups()
        groups.Fill()
        ' Read from the database: the named group was never stored, because its save was refused.
        Assert.DoesNotContain("New " & m_Suffix, groups.GetNames())
    End Sub

    <Fact>
    Public Sub DeletingAGroupFromTheManagerAsksFirstAndDeletesItsTools()
        Dim group As Guid() = KBMDALTests.SeedMillTool("T-WIPE-" & m_Suffix, 8, "Wipe " & m_Suffix)
        ' A second group gives SelectGroup another entry to move to, and it must survive the
        ' deletion.
        KBMDALTests.SeedMillTool("T-KEPT-" & m_Suffix, 8, "Kept " & m_Suffix)
        Dim asked As String = Nothing
        Using driver As New WindowDriver()
            driver.OnWindow("frmCuttingTools", Sub(f)
                                                    Dim w As frmCuttingTools = CType(f, frmCuttingTools)
                                                    SelectGroup(w.ComboBoxToolGroups, group(1))
                                                    ' The group buttons are enabled by the window's timer once a group is current.
                                                    WaitFor(Function() w.ButtonDeleteToolGroup.Enabled, 5000)
                                                    w.ButtonDeleteToolGroup.PerformClick()
                                                    w.Close()
                                                End Sub)
            driver.OnWindow("frmDeleteToolGroups", Sub(f)
                                                       Dim w As frmDeleteToolGroups = CType(f, frmDeleteToolGroups)
                                                       asked = w.LabelMessage.Text
                                                       ' With this box checked, the group's tools are
                                                       ' deleted along with it.
                                                       w.CheckBoxDeleteTools.Checked = True
                                                       w.OK_Button.PerformClick()
                                                   End Sub)
            Call New UIManager().ShowCuttingToolManager()
            driver.Check()
        End Using
        ' The confirmation text names the group being deleted.
        Assert.Contains("Wipe " & m_Suffix, asked)
        Dim left As New CuttingTools()
        ' Fill by the tool's own id: an empty result shows the tool row itself is gone.
        left.Fill(group(0))
        Assert.Empty(left)
    End Sub

    <Fact>
    Public Sub ViewsListAllToolsOrThoseInNoGroupAndALookupOfTheToolGoesToTheClipboard()
        Dim grouped As Guid() = KBMDALTests.SeedMillTool("T-GROUPED-" & m_Suffix, 10, "Grouped " & m_Suffix)
        Dim orphan As Guid() = KBMDALTests.SeedMillTool("T-ORPHAN-" & m_Suffix, 11, "Orphaned " & m_Suffix)
        ' The orphan's tool is loaded by its id and removed from its only group, so it belongs to
        ' no group while the group itself remains.
        Dim orphanTools As New CuttingTools()
        orphanTools.Fill(orphan(0))
        CuttingToolUtilities.RemoveToolFromToolGroup(orphanTools(0), orphan(1))
        Dim all As List(Of String) = Nothing
        Dim loose As List(Of String) = Nothing
        Dim lookups As New List(Of String)
        Using driver As New WindowDriver()
            driver.OnWindow("frmCuttingTools", Sub(f)
                                                    Dim w As frmCuttingTools = CType(f, frmCuttingTools)
                                                    ' The all-tools view lists tools regardless of
                                                    ' group.
                                                    w.ShowAllToolsToolStripMenuItem.PerformClick()
                                                    all = ToolIdsShown(w.CustomUltraGridTools.Grid)
                                                    ' This view lists only tools with no group
                                                    ' membership, so the grouped tool must be missing
                                                    ' from it.
                                                    w.ShowAllToolsNotBelongingToAToolGroupToolStripMenuItem.PerformClick()
                                                    loose = ToolIdsShown(w.CustomUltraGridTools.Grid)
                                                    SelectRow(w.CustomUltraGridTools.Grid, "T-ORPHAN-" & m_Suffix)
                                                    ' Each lookup item puts its text on the clipboard,
                                                    ' which is read straight away, before the next item
                                                    ' overwrites it.
                                                    w.MenuItemStepsCreateGuidLookup.PerformClick()
                                                    lookups.Add(Clipboard.GetText())
                                                    w.MenuItemStepsCreateToolIdLookup.PerformClick()
                                                    lookups.Add(Clipboard.GetText())
                                                    ' The view is switched back to groups before the
                                                    ' window closes.
                                                    w.ShowToolsByToolGroupsToolStripMenuItem.PerformClick()
                                                    w.Close()
                                                End Sub)
            Call New UIManager().ShowCuttingToolManager()
            driver.Check()
        End Using
        Assert.Contains("T-GROUPED-" & m_Suffix, all)
        Assert.Contains("T-ORPHAN-" & m_Suffix, all)
        Assert.Contains("T-ORPHAN-" & m_Suffix, loose)
        Assert.DoesNotContain("T-GROUPED-" & m_Suffix, loose)
        ' The id appears in braces inside the quotes, and the tool ID appears in plain quotes. For
        ' example: GetToolByGuid("{…}") followed by GetToolById("T-ORPHAN-…").
        Assert.Equal(New String() {"GetToolByGuid(""{" & orphan(0).ToString() & "}"")", "GetToolById(""T-ORPHAN-" & m_Suffix & """)"}, lookups.ToArray())
    End Sub

    <Fact>
    Public Sub CopiedGroupsTakeNewNamesAndCopiesOfTheirToolsAndCopiedToolsArePastedIntoAnotherGroup()
        Dim source As Guid() = KBMDALTests.SeedMillTool("T-COPY-" & m_Suffix, 7, "Copied " & m_Suffix)
        Dim target As Guid() = KBMDALTests.SeedMillTool("T-TARGET-" & m_Suffix, 7, "Target " & m_Suffix)
        Dim pasted As List(Of String) = Nothing
        Using driver As New WindowDriver()
            driver.OnWindow("frmCuttingTools", Sub(f)
                                                    Dim w As frmCuttingTools = CType(f, frmCuttingTools)
                                                    ' The source group is selected again before each
                                                    ' step, so each copy and the tool copy act on it
                                                    ' whatever the previous step left current.
                                                    SelectGroup(w.ComboBoxToolGroups, source(1))
                                                    w.MenuItemGroupsCopy.PerformClick()
                                                    SelectGroup(w.ComboBoxToolGroups, source(1))
                                                    ' A second copy of the same group gets a numbered
                                                    ' name: "Copy(1) of" rather than a second "Copy of".
                                                    w.MenuItemGroupsCopy.PerformClick()
                                                    SelectGroup(w.ComboBoxToolGroups, source(1))
                                                    SelectRow(w.CustomUltraGridTools.Grid, "T-COPY-" & m_Suffix)
                                                    ' The tool copied here is pasted into the target
                                                    ' group after switching to it.
                                                    w.MenuItemStepsCopy.PerformClick()
                                                    SelectGroup(w.ComboBoxToolGroups, target(1))
                                                    w.MenuItemStepsPaste.PerformClick()
                                                    pasted = ToolIdsShown(w.CustomUltraGridTools.Grid)
                                                    w.Close()
                                                End Sub)
            Call New UIManager().ShowCuttingToolManager()
            driver.Check()
        End Using
        Dim groups As New CuttingToolGroups()
        groups.Fill()
        For Each name As String In New String() {"Copy of Copied " & m_Suffix, "Copy(1) of Copied " & m_Suffix}
            ' Single requires exactly one group with each copy name.
            Dim copy As CuttingToolGroup = groups.Cast(Of CuttingToolGroup)().Single(Function(g) g.Name = name)
            Dim tools As New CuttingTools()
            tools.FillByGroupId(copy.Id)
            ' Each copied group holds one tool. It keeps the tool ID but has a new id, so it is a
            ' copy rather than a link to the source tool.
            Dim tool As CuttingTool = Assert.Single(tools.Cast(Of CuttingTool)())
            Assert.Equal("T-COPY-" & m_Suffix, tool.ToolID)
            Assert.NotEqual(source(0), tool.Id)
        Next
        ' After the paste, the target shows its own tool and the pasted one. They are sorted
        ' because grid order is not fixed.
        Assert.Equal(New String() {"T-COPY-" & m_Suffix, "T-TARGET-" & m_Suffix}, pasted.OrderBy(Function(t) t).ToArray())
    End Sub

#End Region

#Region "Files"

    <Fact>
    Public Sub AGroupIsExportedToXmlAndItsFileReadBackReplacesChangedValues()
        Dim group As Guid() = KBMDALTests.SeedMillTool("T-XML-" & m_Suffix, 20, "Xml " & m_Suffix)
        KBMDALTests.SeedMillTool("T-OTHER-" & m_Suffix, 5, "Other " & m_Suffix)
        ' Four paths, handed in order to the five file dialogs; the XML path is used twice.
        Dim xml As String = TempFile(".xml")
        Dim tools As String = TempFile(".etl")
        Dim table As String = TempFile(".csv")
        Dim process As String = TempFile(".prc")
        Dim asked As New List(Of String)
        Using driver As New WindowDriver()
            ' No answers every message box, including the "Preserve original data" prompt on
            ' import, so the file's values overwrite the database's.
            driver.Answer = DialogResult.No
            driver.OnWindow("frmCuttingTools", Sub(f)
                                                    Dim w As frmCuttingTools = CType(f, frmCuttingTools)
                                                    SelectGroup(w.ComboBoxToolGroups, group(1))
                                                    SelectRow(w.CustomUltraGridTools.Grid, "T-XML-" & m_Suffix)
                                                    ' Each Save as click opens a file dialog. The first
                                                    ' is given the .etl path and the second the .csv
                                                    ' path.
                                                    w.MenuItemStepsSavePRC.PerformClick()
                                                    w.MenuItemStepsSavePRC.PerformClick()
                                                    ' A file type Save as does not write is refused.
                                                    w.MenuItemStepsSavePRC.PerformClick()
                                                    ' Export writes the group to the fourth path, and
                                                    ' Import reads the fifth, which is the same XML
                                                    ' file.
                                                    w.MenuItemExport.PerformClick()
                                                    ' The diameter changes in the knowledge base; the file still holds 20.
                                                    KnowledgeBase.Query("UPDATE tblCuttingToolParameter SET fldValue_tblCuttingToolParameter = '99' WHERE fldfkCuttingToolId_tblCuttingToolParameter = @Id AND fldCLFileCode_tblCuttingToolParameter = 103", New SqlParameter("@Id", group(0)))
                                                    w.MenuItemImport.PerformClick()
                                                    w.Close()
                                                End Sub)
            driver.OnWindow("DialogForm", Sub(f)
                                              asked.Add(f.Text)
                                              ' asked.Count minus one picks the path for the nth
                                              ' dialog. For example, the third dialog gets the
                                              ' .prc path and the fifth gets the XML again.
                                              WindowDriver.AnswerFileDialog(f, {tools, table, process, xml, xml}(asked.Count - 1))
                                          End Sub)
            Call New UIManager().ShowCuttingToolManager()
            driver.Check()
            Assert.Contains(driver.Messages, Function(m) m.Contains("Preserve original data"))
            Assert.Contains("This file type is not supported.", driver.Messages)
        End Using
        ' Five dialogs in all: three Save as, one export and one import.
        Assert.Equal(5, asked.Count)
        ' The refused file type is never written.
        Assert.False(File.Exists(process))
        ' The selected tool went into the tool library file and the table, the group with its tool
        ' into the XML file.
        Assert.Contains("T-XML-" & m_Suffix, File.ReadAllText(tools))
        Assert.Contains("T-XML-" & m_Suffix, File.ReadAllText(table))
        Dim text As String = File.ReadAllText(xml)
        Assert.Contains("Xml " & m_Suffix, text)
        Assert.DoesNotContain("Other " & m_Suffix, text)
        ' Not preserving the knowledge base's data, the file's value replaced the changed one.
        Assert.Equal("20", ParameterValue(group(0), 103))
    End Sub

    ''' <summary>
    ''' Edit technology opens the host's technology page on the tool; a value typed there and OK make
    ''' the tool edited, and its save is refused by the licence.
    ''' </summary>
    <Fact>
    Public Sub EditTechnologyShowsTheHostsPageAndOKEditsTheTool()
        ' The second seeded group gives SelectGroup another entry to move to.
        Dim group As Guid() = KBMDALTests.SeedMillTool("T-EDIT-" & m_Suffix, 10, "Edit " & m_Suffix)
        KBMDALTests.SeedMillTool("T-EDIT2-" & m_Suffix, 10, "Edit " & m_Suffix & " 2")
        Dim page As String = Nothing
        Dim shown As List(Of String) = Nothing
        Using driver As New WindowDriver()
            ' OK is given to the refusal message raised when the edited tool's save fails.
            driver.Answer = DialogResult.OK
            driver.OnWindow("frmCuttingTools", Sub(f)
                                                    Dim w As frmCuttingTools = CType(f, frmCuttingTools)
                                                    SelectGroup(w.ComboBoxToolGroups, group(1))
                                                    SelectRow(w.CustomUltraGridTools.Grid, "T-EDIT-" & m_Suffix)
                                                    w.MenuItemStepsEdit.PerformClick()
                                                    shown = ToolIdsShown(w.CustomUltraGridTools.Grid)
                                                    w.Close()
                                                End Sub)
            ' The host's technology page has the plain Form type name, so this action matches it
            ' by "Form".
            driver.OnWindow("Form", Sub(f)
                                        page = f.Text
                                        ' The page's grid is found as the single DataGridView in
                                        ' the second panel of its single SplitContainer.
                                        Dim grid As DataGridView = f.Controls.OfType(Of SplitContainer)().Single().Panel2.Controls.OfType(Of DataGridView)().Single()
                                        ' The row whose first cell is 498 holds the tool ID. Its
                                        ' third cell is the one edited.
                                        grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CInt(r.Cells(0).Value) = 498).Cells(2)
                                        grid.BeginEdit(True)
                                        grid.EditingControl.Text = "T-EDITED-" & m_Suffix
                                        grid.EndEdit()
                                        ' The page's accept button stands for OK.
                                        CType(f.AcceptButton, Button).PerformClick()
                                    End Sub)
            Call New UIManager().ShowCuttingToolManager()
            driver.Check()
            Assert.Contains(driver.Messages, Function(m) m.Contains(Globals.Strings("String60")))
        End Using
        Assert.Equal("Technology", page)
        ' In memory the grid shows the edited ID, while the database, checked next, keeps the
        ' original because the save was refused.
        Assert.Equal(New String() {"T-EDITED-" & m_Suffix}, shown.ToArray())
        Assert.Equal("T-EDIT-" & m_Suffix, ParameterValue(group(0), 498))
    End Sub

#End Region

#Region "Tools to the document"

    <Fact>
    Public Sub ToolListWindowHandsTheSelectedToolsToItsCallerAndStaysOneWindow()
        Dim group As Guid() = KBMDALTests.SeedMillTool("T-SEND-" & m_Suffix, 12, "Send " & m_Suffix)
        KBMDALTests.SeedMillTool("T-KEEP-" & m_Suffix, 14, "Send " & m_Suffix & " too")
        ' Kept in a variable because the test reads its window field, handles its event and
        ' disposes the window through it.
        Dim ui As New UIManager()
        Dim received As List(Of CuttingTool) = Nothing
        ' The handler keeps the last list the window hands on, so received stays Nothing until a
        ' non-empty hand-off happens.
        AddHandler ui.OnAddToolsToEsprit, Sub(tools) received = tools
        Using driver As New WindowDriver()
            ' Unlike the manager, this call returns with the window still open, so the test drives
            ' it directly. The driver here only answers message boxes and enforces the time limit.
            ui.ShowToolListCuttingToolManager()
            Dim w As frmCuttingTools = ui.m_frmCuttingTools
            Try
                Assert.True(w.Visible)
                Assert.True(w.ToolStripDropDownButtonAddToolsToEsprit.Visible)
                SelectGroup(w.ComboBoxToolGroups, group(1))
                ' Nothing selected, nothing is handed on.
                w.CustomUltraGridTools.Grid.Selected.Rows.Clear()
                w.ToolStripDropDownButtonAddToolsToEsprit.PerformClick()
                Assert.Null(received)
                SelectRow(w.CustomUltraGridTools.Grid, "T-SEND-" & m_Suffix)
                w.ToolStripDropDownButtonAddToolsToEsprit.PerformClick()
                ' A second call while the window is open keeps the one window.
                ui.ShowToolListCuttingToolManager()
                Assert.Same(w, ui.m_frmCuttingTools)
            Finally
                ' Runs even when an assertion fails, so the window is disposed and does not stay
                ' open for the following tests.
                ui.DisposeToolListCuttingToolManager()
            End Try
            driver.Check()
            ' Disposing clears the manager's reference and disposes the window itself.
            Assert.Null(ui.m_frmCuttingTools)
            Assert.True(w.IsDisposed)
        End Using
        ' Exactly one tool was handed on. Its technology carries the seeded ID and the seeded 12
        ' in parameter 103.
        Dim tool As CuttingTool = Assert.Single(received)
        Dim technology As ValvaFen.Technology = CType(tool.GetTechnology(), ValvaFen.Technology)
        Assert.Equal("T-SEND-" & m_Suffix, CStr(technology("498").Value))
        Assert.Equal(12.0, CDbl(technology("103").Value))
    End Sub

#End Region

#Region "Picking a tool"

    ''' <summary>
    ''' Guid.Empty leaves the picker's own group choice alone, and ok chooses OK or Cancel. The
    ''' result comes back through a local, because a VB lambda cannot use a ByRef parameter.
    ''' </summary>
    Private Function PickTool(ByVal operation As Integer, ByVal group As Guid, ByVal toolId As String, ByVal ok As Boolean, ByRef listed As List(Of String)) As Object
        Dim shown As List(Of String) = Nothing
        Dim picked As Object
        Using driver As New WindowDriver()
            driver.OnWindow("frmSelectCuttingTools", Sub(f)
                                                         Dim w As frmSelectCuttingTools = CType(f, frmSelectCuttingTools)
                                                         If group <> Guid.Empty Then SelectGroup(w.ComboBoxToolGroups, group)
                                                         shown = ToolIdsShown(w.CustomUltraGrid1.UltraGrid1)
                                                         SelectRow(w.CustomUltraGrid1.UltraGrid1, toolId)
                                                         If ok Then w.ButtonOK.PerformClick() Else w.ButtonCancel.PerformClick()
                                                     End Sub)
            ' GetDBTool is modal and returns the picked technology, or Nothing.
            picked = New UIManager().GetDBTool(operation)
            driver.Check()
        End Using
        listed = shown
        Return picked
    End Function

    <Fact>
    Public Sub PickedToolComesBackAsTheHostsTechnology()
        Dim group As Guid() = KBMDALTests.SeedMillTool("T-PICK-" & m_Suffix, 16, "Pick " & m_Suffix)
        KBMDALTests.SeedMillTool("T-NOT-" & m_Suffix, 3, "Not picked " & m_Suffix)
        Dim listed As List(Of String) = Nothing
        ' A mill-drill operation lists mill tools, and the group holds only the one seeded tool.
        Dim picked As Object = PickTool(CInt(EspritConstants.espTechnologyType.espTechMillDrill), group(1), "T-PICK-" & m_Suffix, True, listed)
        Assert.Equal(New String() {"T-PICK-" & m_Suffix}, listed.ToArray())
        Dim technology As ValvaFen.Technology = Assert.IsAssignableFrom(Of ValvaFen.Technology)(picked)
        Assert.Equal("T-PICK-" & m_Suffix, CStr(technology("498").Value))
        ' The technology is stamped with the knowledge-base id of the tool it came from.
        Assert.Equal(group(0), TechnologyUtilities.Tooling.GetToolDatabaseId(technology))
        ' A lathe operation lists no mill tools.
        Assert.Null(PickTool(CInt(EspritConstants.espTechnologyType.espTechLatheContour1), group(1), "T-PICK-" & m_Suffix, False, listed))
        Assert.Empty(listed)
    End Sub

    <Fact>
    Public Sub CancelledPickGivesNothingAndThePickerOpensAgainOnTheLastGroup()
        Dim group As Guid() = KBMDALTests.SeedMillTool("T-CANCEL-" & m_Suffix, 16, "Cancel " & m_Suffix)
        KBMDALTests.SeedMillTool("T-ELSE-" & m_Suffix, 3, "Else " & m_Suffix)
        Dim listed As List(Of String) = Nothing
        Assert.Null(PickTool(CInt(EspritConstants.espTechnologyType.espTechMillDrill), group(1), "T-CANCEL-" & m_Suffix, False, listed))
        Assert.Equal(New String() {"T-CANCEL-" & m_Suffix}, listed.ToArray())
        ' The group is kept in the settings, and the next picker shows its tools at once.
        Dim again As Object = PickTool(CInt(EspritConstants.espTechnologyType.espTechMillDrill), Guid.Empty, "T-CANCEL-" & m_Suffix, True, listed)
        Assert.Equal(New String() {"T-CANCEL-" & m_Suffix}, listed.ToArray())
        Assert.Equal("T-CANCEL-" & m_Suffix, CStr(CType(again, ValvaFen.Technology)("498").Value))
    End Sub

#End Region

#Region "Tool library file into a group"

    <Fact>
    Public Sub ToolLibraryFileIsReadIntoTheChosenGroupBehindTheLicence()
        Dim group As Guid() = KBMDALTests.SeedMillTool("T-LIB-" & m_Suffix, 10, "Library " & m_Suffix)
        KBMDALTests.SeedMillTool("T-LIB2-" & m_Suffix, 10, "Library " & m_Suffix & " 2")
        ' The file holds two new tools that are not yet in the knowledge base.
        Dim file As String = ToolLibrary("T-NEW1-" & m_Suffix, "T-NEW2-" & m_Suffix)
        Dim returned As List(Of CuttingTool) = Nothing
        Dim refusal As String = Nothing
        Using driver As New WindowDriver()
            driver.OnWindow("frmAddToolsToGroup", Sub(f)
                                                      Dim w As frmAddToolsToGroup = CType(f, frmAddToolsToGroup)
                                                      SelectGroup(w.ComboBoxToolGroups, group(1))
                                                      ' The new tools are read from the file; their save is refused by the licence.
                                                      refusal = Assert.ThrowsAny(Of Exception)(Sub() w.ButtonOk.PerformClick()).Message
                                                  End Sub)
            ' returned is passed by reference and filled with the tools read from the file, even
            ' though their save fails.
            Call New UIManager().ShowAddToolsToGroup(file, returned)
            driver.Check()
            Assert.NotEmpty(driver.Messages)
        End Using
        Assert.Equal(Globals.Strings("String60"), refusal)
        ' Both tools come back in file order, by ID.
        Assert.Equal(New String() {"T-NEW1-" & m_Suffix, "T-NEW2-" & m_Suffix}, returned.Select(Function(t) t.ToolID).ToArray())
        Dim inGroup As New CuttingTools()
        inGroup.FillByGroupId(group(1))
        ' The group still holds only its original tool, because the new tools were never saved.
        Assert.Equal(New String() {"T-LIB-" & m_Suffix}, inGroup.Cast(Of CuttingTool)().Select(Function(t) t.ToolID).ToArray())
    End Sub

    ''' <summary>Reads a tool library file into a group through the window, answering the tool-exists prompt.</summary>
    Private Shared Function ReadLibrary(ByVal file As String, ByVal group As Guid, ByVal answer As String, ByVal asked As List(Of String)) As List(Of CuttingTool)
        ' Stays Nothing when the import is cancelled. The Cancel case asserts exactly that.
        Dim returned As List(Of CuttingTool) = Nothing
        Using driver As New WindowDriver()
            driver.OnWindow("frmAddToolsToGroup", Sub(f)
                                                      Dim w As frmAddToolsToGroup = CType(f, frmAddToolsToGroup)
                                                      SelectGroup(w.ComboBoxToolGroups, group)
                                                      ' A licensed save is attempted after the file is
                                                      ' read, so the click always throws here.
                                                      Assert.ThrowsAny(Of Exception)(Sub() w.ButtonOk.PerformClick())
                                                  End Sub)
            driver.OnWindow("frmToolExists", Sub(f)
                                                 ' Each prompt records the answer given, so the
                                                 ' caller can count how many prompts appeared.
                                                 asked.Add(answer)
                                                 ' The answer is chosen by button name: ButtonYes,
                                                 ' ButtonNo or ButtonCancel.
                                                 f.Controls.OfType(Of Button)().First(Function(b) b.Name = answer).PerformClick()
                                             End Sub)
            Call New UIManager().ShowAddToolsToGroup(file, returned)
            driver.Check()
        End Using
        Return returned
    End Function

    <Fact>
    Public Sub ToolAlreadyInTheKnowledgeBaseIsAskedAboutAndLinkedOrCopied()
        Dim seeded As Guid() = KBMDALTests.SeedMillTool("T-TWICE-" & m_Suffix, 9, "Twice " & m_Suffix)
        Dim other As Guid() = KBMDALTests.SeedMillTool("T-OTHER2-" & m_Suffix, 9, "Twice " & m_Suffix & " b")
        Dim file As String = TempFile(".etl")
        ' The seeded tool is exported to a tool library file, so reading that file meets a tool
        ' that is already in the knowledge base.
        Dim tools As New CuttingTools()
        tools.FillByGroupId(seeded(1))
        tools.ExportPrc(New List(Of Guid) From {seeded(0)}, file)
        Dim asked As New List(Of String)
        ' Yes links the knowledge base's tool to the group under its own id; No reads it as a copy.
        Assert.Equal(seeded(0), Assert.Single(ReadLibrary(file, other(1), "ButtonYes", asked)).Id)
        Dim copy As CuttingTool = Assert.Single(ReadLibrary(file, other(1), "ButtonNo", asked))
        Assert.NotEqual(seeded(0), copy.Id)
        Assert.Equal("T-TWICE-" & m_Suffix, copy.ToolID)
        ' Cancel stops the import: nothing is read.
        Assert.Null(ReadLibrary(file, other(1), "ButtonCancel", asked))
        ' One prompt per read: each of the three reads met the existing tool once.
        Assert.Equal(3, asked.Count)
    End Sub

    <Fact>
    Public Sub DeletingTheChosenGroupAsksFirstAndDeletesItsToolsOnlyWhenTold()
        Dim keep As Guid() = KBMDALTests.SeedMillTool("T-STAY-" & m_Suffix, 8, "Stay " & m_Suffix)
        Dim gone As Guid() = KBMDALTests.SeedMillTool("T-GONE-" & m_Suffix, 8, "Gone " & m_Suffix)
        Dim asked As New List(Of String)
        Using driver As New WindowDriver()
            driver.OnWindow("frmAddToolsToGroup", Sub(f)
                                                      Dim w As frmAddToolsToGroup = CType(f, frmAddToolsToGroup)
                                                      SelectGroup(w.ComboBoxToolGroups, keep(1))
                                                      ' The first delete acts on the Stay group. Its
                                                      ' prompt is cancelled, so nothing is deleted.
                                                      w.ButtonDeleteToolGroup.PerformClick()
                                                      SelectGroup(w.ComboBoxToolGroups, gone(1))
                                                      ' The group itself stays: its save is refused by the licence.
                                                      Assert.ThrowsAny(Of Exception)(Sub() w.ButtonDeleteToolGroup.PerformClick())
                                                      ' Cancel closes the window, so the modal call
                                                      ' returns.
                                                      w.ButtonCancel.PerformClick()
                                                  End Sub)
            ' The first prompt is cancelled; the second is answered with the tools deleted too.
            driver.OnWindow("frmDeleteToolGroups", Sub(f)
                                                       Dim w As frmDeleteToolGroups = CType(f, frmDeleteToolGroups)
                                                       asked.Add(w.LabelMessage.Text)
                                                       If asked.Count = 1 Then
                                                           w.Cancel_Button.PerformClick()
                                                       Else
                                                           w.CheckBoxDeleteTools.Checked = True
                                                           w.OK_Button.PerformClick()
                                                       End If
                                                   End Sub)
            ' The file only gives the window something to open. Its one tool is never read into a
            ' group.
            Call New UIManager().ShowAddToolsToGroup(ToolLibrary("T-X-" & m_Suffix))
            driver.Check()
        End Using
        Assert.Equal(2, asked.Count)
        Assert.Contains("Stay " & m_Suffix, asked(0))
        Assert.Contains("Gone " & m_Suffix, asked(1))
        Dim stays As New CuttingTools()
        stays.Fill(keep(0))
        ' The cancelled prompt left the Stay tool in place.
        Assert.Single(stays)
        Dim goes As New CuttingTools()
        goes.Fill(gone(0))
        ' The Gone tool was deleted, even though its group stayed.
        Assert.Empty(goes)
    End Sub

#End Region

End Class

''' <summary>
''' Answers the message boxes and drives the windows that a modal call opens on the test thread:
''' each window of a type named in OnWindow gets its action once, after it is shown. Past the time
''' limit every open window is closed, so no test can hang on a dialog; Check then fails the test.
''' </summary>
Friend NotInheritable Class WindowDriver
    Implements IDisposable

    ''' <summary>
    ''' Text of each message box, once per box, in the order the boxes were first seen.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' Given to every message box on every tick. Tests set it before the modal call.
    ''' </summary>
    Public Answer As DialogResult = DialogResult.Yes
    ''' <summary>
    ''' Keyed by the form type's short Name. Registering the same name again replaces the earlier
    ''' action.
    ''' </summary>
    Private ReadOnly m_Actions As New Dictionary(Of String, Action(Of Form))
    ''' <summary>
    ''' Forms already handled. A form's action runs only once, and a message box's text is recorded
    ''' only once.
    ''' </summary>
    Private ReadOnly m_Seen As New HashSet(Of Form)
    ''' <summary>
    ''' When each form was first noticed while its type had an action. Settled compares against this
    ''' time.
    ''' </summary>
    Private ReadOnly m_FirstSeen As New Dictionary(Of Form, DateTime)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread's message loop, so it keeps running inside the
    ''' modal loops the tests open.
    ''' </summary>
    Private ReadOnly m_Timer As New System.Windows.Forms.Timer With {.Interval = 50}
    ''' <summary>
    ''' Fixed at construction, so the limit covers everything done while the driver exists.
    ''' </summary>
    Private ReadOnly m_Deadline As DateTime
    ''' <summary>
    ''' Only the first failure is kept. Later failures are ignored.
    ''' </summary>
    Private m_Failure As Exception
    Private m_TimedOut As Boolean

    ''' <summary>
    ''' Thirty seconds unless the caller gives another limit.
    ''' </summary>
    Public Sub New(Optional ByVal seconds As Integer = 30)
        m_Deadline = DateTime.Now.AddSeconds(seconds)
        AddHandler m_Timer.Tick, AddressOf Tick
        m_Timer.Start()
    End Sub

    Public Sub OnWindow(ByVal typeName As String, ByVal action As Action(Of Form))
        ' Replaces any action already registered for that type name.
        m_Actions(typeName) = action
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        ' A copy is taken because closing forms changes Application.OpenForms while it is being
        ' walked.
        Dim open As List(Of Form) = Application.OpenForms.Cast(Of Form)().ToList()
        ' Past the deadline every open form is cancelled and closed, so the modal call returns,
        ' and no actions run from then on.
        If DateTime.Now > m_Deadline Then
            m_TimedOut = True
            For Each f As Form In open
                f.DialogResult = DialogResult.Cancel
                f.Close()
            Next
            Return
        End If
        For Each f As Form In open
            ' Forms owned by another thread, and hidden ones, are left alone.
            If f.InvokeRequired OrElse Not f.Visible Then Continue For
            ' Message boxes are recognised by type name. Their text is read from a private field
            ' by reflection, because the box has no public member for it.
            If f.GetType().Name = "MessageBoxForm" Then
                If m_Seen.Add(f) Then Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                ' Setting DialogResult on a modal form closes it with that answer.
                f.DialogResult = Answer
            ElseIf m_Actions.ContainsKey(f.GetType().Name) AndAlso Settled(f) AndAlso m_Seen.Add(f) Then
                Dim window As Form = f
                Dim action As Action(Of Form) = m_Actions(f.GetType().Name)
                ' The action is posted to the form rather than run inside Tick, so it runs from
                ' the message loop and can open its own modal dialogs while the timer keeps
                ' ticking.
                f.BeginInvoke(New MethodInvoker(Sub()
                                                    Try
                                                        action(window)
                                                    Catch ex As Exception
                                                        ' On failure the first exception is stored for
                                                        ' Check, and the window is cancelled and closed so
                                                        ' the modal call does not wait for the time limit.
                                                        If m_Failure Is Nothing Then m_Failure = ex
                                                        window.DialogResult = DialogResult.Cancel
                                                        window.Close()
                                                    End Try
                                                End Sub))
            End If
        Next
    End Sub

    ''' <summary>
    ''' A window is driven once it has been shown for half a second: its start-up, which lets
    ''' messages run while it fills, is over by then, and the action does not run inside it.
    ''' </summary>
    Private Function Settled(ByVal f As Form) As Boolean
        ' The first call stamps the time. With 50 ms ticks, a form first seen at time t counts as
        ' settled from about the tenth tick, once more than 500 ms have passed.
        If Not m_FirstSeen.ContainsKey(f) Then m_FirstSeen(f) = DateTime.Now
        Return DateTime.Now - m_FirstSeen(f) > TimeSpan.FromMilliseconds(500)
    End Function

    ''' <summary>Fails the test with what went wrong in a window's action, or on the time limit.</summary>
    Public Sub Check()
        ' ToString keeps the original exception's type and stack in the failure message.
        If m_Failure IsNot Nothing Then Throw New Exception("A window's action failed: " & m_Failure.ToString())
        If m_TimedOut Then Throw New TimeoutException("The windows were still open at the time limit.")
    End Sub

    ''' <summary>Types a path into a file dialog and presses its Open or Save button.</summary>
    Public Shared Sub AnswerFileDialog(ByVal dialog As Form, ByVal file As String)
        ' The first drop-down combo box is taken as the file name box. The path is typed into its
        ' text.
        Dim name As ComboBox = dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
        name.Text = file
        ' Pressing whichever of Save or Open the dialog has makes it accept the typed path.
        dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
    End Sub


    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stops the ticks, so forms opened after the driver is disposed are neither answered nor
        ' driven.
        m_Timer.Dispose()
    End Sub
End Class
