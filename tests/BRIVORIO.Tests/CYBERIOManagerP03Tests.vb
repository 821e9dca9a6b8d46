Imports System.IO
Imports BRIVORIO.CYBERIOManagerUI
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Collections.SpeedsFeeds
Imports Xunit

''' <summary>
''' The knowledge-base manager's speeds and feeds, default technology and parts/features/processes
''' windows (012), opened through UIManager as the manager program's switches call it, on the
''' knowledge base of the SQL Server stand-in. Speeds and feeds need no licence and are saved;
''' the other areas stay behind the licence stand-in, which refuses.
''' </summary>
<Collection("Registry")>
Public Class CYBERIOManagerP03Tests

    Private ReadOnly m_Suffix As String = Guid.NewGuid().ToString("N").Substring(0, 8)

    Public Sub New()
        KnowledgeBase.Ensure()
    End Sub

    ''' <summary>
    ''' A standard with two classes (Steel, Aluminium), two conditions, Steel annealed linked as a
    ''' material group, one operation, one cutter material and two data rows of that group.
    ''' </summary>
    Private Class Seeded
        Public Standard, Steel, Aluminium, Annealed, Hardened, Operation, Cutter, Group As Guid
    End Class

    Private Function Seed() As Seeded
        Dim s As New Seeded
        Dim standards As New Standards()
        Dim std As New Standard(Guid.NewGuid(), "ISO " & m_Suffix)
        standards.Add(std)
        standards.SaveChanges()
        s.Standard = std.Id
        Dim classes As New MaterialClasses()
        Dim steel As New MaterialClass(Guid.NewGuid(), "Steel", MaterialClass.SourceType.User, std.Id)
        Dim aluminium As New MaterialClass(Guid.NewGuid(), "Aluminium", MaterialClass.SourceType.User, std.Id)
        classes.Add(steel)
        classes.Add(aluminium)
        classes.SaveChanges()
        s.Steel = steel.Id
        s.Aluminium = aluminium.Id
        ' Filled for the class, so saving the new condition links it to the class as a group.
        Dim ofSteel As New MaterialConditions()
        ofSteel.FillByClass_Standard(steel.Id, std.Id)
        Dim annealed As New MaterialCondition(Guid.NewGuid(), "Annealed", std.Id)
        ofSteel.Add(annealed)
        ofSteel.SaveChanges()
        s.Annealed = annealed.Id
        Dim all As New MaterialConditions()
        all.FillByStandard(std.Id)
        Dim hardened As New MaterialCondition(Guid.NewGuid(), "Hardened", std.Id)
        all.Add(hardened)
        all.SaveChanges()
        s.Hardened = hardened.Id
        Dim operations As New Operations()
        Dim op As New Operation(Guid.NewGuid(), "Face milling", std.Id)
        operations.Add(op)
        operations.SaveChanges()
        s.Operation = op.Id
        Dim cutters As New CutterMaterials()
        Dim carbide As New CutterMaterial(Guid.NewGuid(), "Carbide", std.Id)
        cutters.Add(carbide)
        cutters.SaveChanges()
        s.Cutter = carbide.Id
        s.Group = New SpeedFeedUtilities().GetPartMaterialGroupId(steel.Id, annealed.Id, std.Id)
        Dim data As New SpeedFeedDatas()
        data.FillByMaterialGroup_Operation_ToolMaterial_Standard(s.Group, op.Id, carbide.Id, std.Id)
        ' Tool diameters 0.5 and 1 inch (12 and 25 mm), depths 0.1 and 0.2 inch (2.5 and 5 mm).
        data.Add(New SpeedFeedData(Guid.NewGuid(), s.Group, op.Id, carbide.Id, 0.1, 2.5, 0.5, 12, 400, 0.004, 0, "small", std.Id, 120, 0.1))
        data.Add(New SpeedFeedData(Guid.NewGuid(), s.Group, op.Id, carbide.Id, 0.2, 5, 1, 25, 350, 0.006, 0, "large", std.Id, 105, 0.15))
        data.SaveChanges()
        Return s
    End Function

    Private Shared Sub SelectById(ByVal combo As ComboBox, ByVal id As Guid)
        For i As Integer = 0 To combo.Items.Count - 1
            If CType(CallByName(combo.Items(i), "Id", CallType.Get), Guid) = id Then combo.SelectedIndex = i
        Next
        Application.DoEvents()
    End Sub

    Private Shared Function Names(ByVal combo As ComboBox) As String()
        Return combo.Items.Cast(Of Object)().Select(Function(o) CStr(CallByName(o, "Name", CallType.Get))).ToArray()
    End Function

#Region "J012.12 speed and feed reference tables"

    <Fact>
    Public Sub SpeedsFeedsWindowListsTheStandardsTablesAndAddsAStandard()
        Dim s As Seeded = Seed()
        Dim classes As String() = Nothing, conditions As String() = Nothing, rows As Integer = -1
        Using driver As New WindowDriver()
            driver.OnWindow("frmSpeedsFeeds", Sub(f)
                                                  Dim w As frmSpeedsFeeds = CType(f, frmSpeedsFeeds)
                                                  SelectById(w.ComboBoxStandards, s.Standard)
                                                  SelectById(w.ComboBoxPartMaterialClass, s.Steel)
                                                  classes = Names(w.ComboBoxPartMaterialClass)
                                                  conditions = Names(w.ComboBoxPartMaterialCondition)
                                                  rows = w.CustomUltraGrid1.Grid.Rows.Count
                                                  w.ButtonAddStandard.PerformClick()
                                                  w.Close()
                                              End Sub)
            driver.OnWindow("frmAddEditStandard", Sub(f)
                                                      Dim d As frmAddEditStandard = CType(f, frmAddEditStandard)
                                                      d.TextBoxName.Text = "DIN " & m_Suffix
                                                      d.ButtonOK.PerformClick()
                                                  End Sub)
            Call New UIManager().ShowSpeedsFeedsManager()
            driver.Check()
        End Using
        Assert.Equal(New String() {"Aluminium", "Steel"}, classes.OrderBy(Function(n) n).ToArray())
        Assert.Equal(New String() {"Annealed"}, conditions)
        Assert.Equal(2, rows)
        ' Read by SQL: filling all standards asks the licence system about the licensed cut data.
        Assert.Equal(1, KnowledgeBase.Query("SELECT * FROM tblPartMaterialStandard WHERE fldName_tblPartMaterialStandard = @n", New SqlClient.SqlParameter("@n", "DIN " & m_Suffix)).Rows.Count)
    End Sub

    ''' <summary>
    ''' The name dialog of every speed and feed record: OK with an empty name is refused and the
    ''' dialog stays; Cancel leaves the record as it was; OK keeps the name typed.
    ''' </summary>
    <Fact>
    Public Sub RecordNameDialogRefusesAnEmptyNameAndCancelKeepsTheRecord()
        Dim op As New Operation(Guid.NewGuid(), "Roughing", Guid.NewGuid())
        Dim ui As New SpeedsFeedsUI()
        Dim edited As Boolean
        Dim stayed As Boolean
        Using driver As New WindowDriver()
            driver.OnWindow("frmAddEditStandard", Sub(f)
                                                      Dim d As frmAddEditStandard = CType(f, frmAddEditStandard)
                                                      d.TextBoxName.Text = "  "
                                                      d.ButtonOK.PerformClick()
                                                      stayed = d.Visible
                                                      d.TextBoxName.Text = "Finishing"
                                                      d.ButtonCancel.PerformClick()
                                                  End Sub)
            edited = ui.EditOperation(op)
            driver.Check()
            Assert.Equal(New String() {BRIVORIO.CYBERIOManagerUI.My.Resources.Resources.String9}, driver.Messages.ToArray())
        End Using
        Assert.True(stayed)
        Assert.False(edited)
        Assert.Equal("Roughing", op.Name)
        Using driver As New WindowDriver()
            driver.OnWindow("frmAddEditStandard", Sub(f)
                                                      Dim d As frmAddEditStandard = CType(f, frmAddEditStandard)
                                                      d.TextBoxName.Text = "Finishing"
                                                      d.ButtonOK.PerformClick()
                                                  End Sub)
            edited = ui.EditOperation(op)
            driver.Check()
        End Using
        Assert.True(edited)
        Assert.Equal("Finishing", op.Name)
    End Sub

    ''' <summary>
    ''' The class's condition editor lists every condition of the standard; conditions checked
    ''' are linked to the class and conditions unchecked are unlinked when the window saves.
    ''' </summary>
    <Fact>
    Public Sub MaterialConditionsOfAClassAreLinkedAndUnlinkedAsMembers()
        Dim s As Seeded = Seed()
        Dim shown As String = Nothing
        Dim members As New Dictionary(Of String, Boolean)
        Using driver As New WindowDriver()
            driver.OnWindow("frmSpeedsFeeds", Sub(f)
                                                  Dim w As frmSpeedsFeeds = CType(f, frmSpeedsFeeds)
                                                  SelectById(w.ComboBoxStandards, s.Standard)
                                                  SelectById(w.ComboBoxPartMaterialClass, s.Steel)
                                                  w.MenuItemMaterialClassesEditRelations.PerformClick()
                                                  w.Close()
                                              End Sub)
            driver.OnWindow("frmEditPartMatCondRelations", Sub(f)
                                                               Dim d As frmEditPartMatCondRelations = CType(f, frmEditPartMatCondRelations)
                                                               shown = d.TextBoxMatClass.Text
                                                               For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In d.CustomUltraGrid1.Grid.Rows
                                                                   Dim name As String = CType(row.ListObject, MaterialCondition).Name
                                                                   members(name) = CBool(row.Cells("Member").Value)
                                                                   row.Cells("Member").Value = (name = "Hardened")
                                                               Next
                                                               d.OK_Button.PerformClick()
                                                           End Sub)
            Call New UIManager().ShowSpeedsFeedsManager()
            driver.Check()
        End Using
        Assert.Equal("Steel", shown)
        Assert.True(members("Annealed"))
        Assert.False(members("Hardened"))
        Dim utilities As New SpeedFeedUtilities()
        Assert.NotEqual(Guid.Empty, utilities.GetPartMaterialGroupId(s.Steel, s.Hardened, s.Standard))
        Assert.Equal(Guid.Empty, utilities.GetPartMaterialGroupId(s.Steel, s.Annealed, s.Standard))
    End Sub

#End Region

End Class
