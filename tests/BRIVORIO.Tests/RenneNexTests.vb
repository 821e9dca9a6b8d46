Imports System.IO
Imports ESPRIT.RenneNex
Imports ESPRIT.RenneNex.Data
Imports ESPRIT.RenneNex.Managers
Imports ESPRIT.RenneNex.Methods
Imports Xunit

' 004: the RenneNex dialog the host creates by ProgId to pick cuts from .INI technology files.
<Collection("Registry")>
Public Class RenneNexTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folder under the temp path, made unique by a GUID in "N"
    ''' format (32 hex digits, no dashes), so tests never see each other's .INI files.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "RenneNex" & Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' Two cuts written with bare line feeds: cut 1 is SequenceOperation1=E12 with OffsetD0=0.172
    ''' and CuttingSpeed=2.5, and cut 2 is E8 with 0.121 and 6. The part height key is spelled
    ''' "Heigth", and one test swaps it for "Height" to check that both spellings are read.
    ''' </summary>
    Private Const Cut1 As String = "[Machine]" & vbLf & "Name=FI240" & vbLf & "Unit=MM" & vbLf & vbLf &
        "[Part]" & vbLf & "SequenceFile=cut1.TEC" & vbLf & "Heigth=30" & vbLf & vbLf &
        "[SequenceNumber]" & vbLf & "SequenceOperation1=E12" & vbLf & "SequenceOperation2=E8" & vbLf & vbLf &
        "[SequenceDefinition1]" & vbLf & "OffsetD0=0.172" & vbLf & "CuttingSpeed=2.5" & vbLf & vbLf &
        "[SequenceDefinition2]" & vbLf & "OffsetD0=0.121" & vbLf & "CuttingSpeed=6" & vbLf

    Public Sub New()
        ' The folder must exist before any test writes its technology file into it.
        Directory.CreateDirectory(Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Recursive delete, so the files each test wrote go with the folder.
        Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub HostGetsTheCutsOfTheTechFileAndTheFolderIsRemembered()
        File.WriteAllText(Path.Combine(Folder, "CUT1.ini"), Cut1)
        ' Created through its ProgId and held as Object, so every call below is late-bound, the
        ' way the host makes it.
        Dim manager As Object = EdmFixture.CreateByProgId(GetType(RenneNex).Assembly, "RenneNex")
        Dim dbp As Object = EdmFixture.CreateByProgId(GetType(RenneNex).Assembly, "RenneNex.DBParams")
        dbp.FileLocation = Folder
        dbp.TechFileName = "CUT1"
        Dim ok As Boolean
        ' The callback gets the dialog's form and presses Import, which closes the dialog with OK
        ' and hands the loaded cuts to the manager.
        Using d As New Dialogs(DialogResult.OK, Sub(f) CType(f, TechManagerForm).btnImport.PerformClick())
            ok = manager.OpenLorvalorTechManager(dbp, TechManagerEnums.OperationType.Edit)
        End Using

        Assert.True(ok)
        Assert.Equal(2, manager.GetValueLength())
        ' The values come as one triple per cut, power then cutting speed then offset: E12, 2.5
        ' and 0.172 give 12, 2.5 and 0.172, and the second cut gives 8, 6 and 0.121.
        Assert.Equal(New Double() {12, 2.5, 0.172, 8, 6, 0.121}, Enumerable.Range(0, 6).Select(Function(i) CDbl(manager.GetValues(i))))
        Dim params As DBParams = manager.GetParams()
        Assert.Equal("CUT1", params.TechFileName)
        Assert.Equal(30.0, params.PartHeight)
        Assert.Equal("MM", params.Unit)
        Assert.Equal(2, params.NumberOfCuts)
        ' A new settings object reads the folder back, which shows the import stored the last used
        ' path.
        Assert.Equal(Folder, New LorvalorSettings().LastSelectedPath)
    End Sub

    <Fact>
    Public Sub FileIsReadInBothHeightSpellingsAndPowersDropTheirPrefix()
        Dim name As String = Path.Combine(Folder, "A.INI")
        ' The correctly spelled key with a comma decimal, "12,5", must come back as 12.5.
        File.WriteAllText(name, Cut1.Replace("Heigth=30", "Height=12,5"))
        Dim data As FileData = New FileProcessor().LoadDataFromFile(name)

        Assert.Equal("FI240", data.machineName)
        Assert.Equal(12.5, data.partHeight)
        Assert.Equal("cut1.TEC", data.SequenceFileName)
        ' "E12" and "E8" lose their "E" and become the powers 12 and 8.
        Assert.Equal(New Double() {12, 8}, data.power)
        Assert.Equal(New Double() {2.5, 6}, data.feedrate)
        Assert.Equal(New Double() {0.172, 0.121}, data.offset)
    End Sub

    <Fact>
    Public Sub FileReadTwiceGivesEqualSettingsAndAnotherPowerDoesNot()
        Dim name As String = Path.Combine(Folder, "A.INI")
        File.WriteAllText(name, Cut1)
        Dim first As FileData = New FileProcessor().LoadDataFromFile(name)
        Dim second As FileData = New FileProcessor().LoadDataFromFile(name)

        ' Equality compares the contents, so two separate reads of one file are equal.
        Assert.True(first.Equals(second))
        ' Only the second power changes, from 8 to 9, and that alone is enough to make the two
        ' unequal.
        second.power = New Double() {12, 9}
        Assert.False(first.Equals(second))
    End Sub

    <Fact>
    Public Sub DefinitionsBeyondTheNumberedCutsShowAnErrorAndKeepWhatWasRead()
        Dim name As String = Path.Combine(Folder, "B.INI")
        ' With SequenceOperation2 gone only one cut is numbered, yet two SequenceDefinition
        ' sections remain.
        File.WriteAllText(name, Cut1.Replace("SequenceOperation2=E8" & vbLf, ""))
        Dim data As FileData
        Using d As New Dialogs(DialogResult.OK)
            data = New FileProcessor().LoadDataFromFile(name)
            ' Shown records each message box as "caption|text"; exactly one error is raised for
            ' the extra definition.
            Assert.Equal({"RenneNex|The technology file could not be read."}, d.Shown)
        End Using

        ' Only the numbered cut's offset, 0.172, is kept, and the machine name read before the
        ' error survives.
        Assert.Equal(New Double() {0.172}, data.offset)
        Assert.Equal("FI240", data.machineName)
    End Sub

    <Fact>
    Public Sub DialogCreatesSavesAndDeletesATechFile()
        Dim manager As Object = EdmFixture.CreateByProgId(GetType(RenneNex).Assembly, "RenneNex")
        ' The file the Create dialog writes from the name typed into it; the trailing backslash
        ' passed as the folder still ends up here.
        Dim file As String = Path.Combine(Folder, "NEW2.INI")
        Dim created, saved As String
        Dim deleted As Boolean
        ' Yes answers the delete confirmation; Cancel at the end makes the call return False.
        Using d As New Dialogs(DialogResult.Yes, Sub(w)
                                                     Dim f As TechManagerForm = CType(w, TechManagerForm)
                                                     f.txtTechnologyFileName.Text = "NEW2.INI"
                                                     ' Validating the children applies the typed file
                                                     ' name before New writes the file.
                                                     f.ValidateChildren()
                                                     f.btnNew.PerformClick()
                                                     created = IO.File.ReadAllText(file)
                                                     f.dgvSequence.Rows(1).Cells("Offset").Value = 0.3
                                                     f.btnSave.PerformClick()
                                                     saved = IO.File.ReadAllText(file)
                                                     f.btnDelete.PerformClick()
                                                     deleted = Not IO.File.Exists(file)
                                                     f.btnCancel.PerformClick()
                                                 End Sub)
            ' The create call takes the machine FI240, height 12.5, 2 cuts, powers 5 and 7,
            ' feedrates 1.5 and 2.5, and offsets 0.12 and 0.08.
            Assert.False(manager.OpenLorvalorTechManager("FI240", "", 12.5, 2, New Double() {5, 7}, New Double() {1.5, 2.5},
                                                         New Double() {0.12, 0.08}, Folder & "\", "", TechManagerEnums.OperationType.Create))
            Assert.Equal({"RenneNex|Delete this technology file?"}, d.Shown)
        End Using

        ' The sequence file name is the lower-cased base name plus ".TEC", and the height is
        ' written with a dot decimal.
        Assert.Contains("SequenceFile=new2.TEC", created)
        Assert.Contains("Heigth=12.5", created)
        ' Power 7 of the second cut is written as E7, and its section holds offset 0.08 and speed
        ' 2.5, separated by Environment.NewLine rather than the bare line feeds of Cut1.
        Assert.Contains("SequenceOperation2=E7", created)
        Assert.Contains("[SequenceDefinition2]" & Environment.NewLine & "OffsetD0=0.08" & Environment.NewLine & "CuttingSpeed=2.5", created)
        ' The grid edit of row 1, the second cut, reaches the file on Save.
        Assert.Contains("[SequenceDefinition2]" & Environment.NewLine & "OffsetD0=0.3", saved)
        Assert.True(deleted)
    End Sub

    <Fact>
    Public Sub SavingOverAnExistingFileAsksAndNoKeepsIt()
        Dim name As String = Path.Combine(Folder, "CUT1.INI")
        File.WriteAllText(name, Cut1)
        ' A single cut of ones, so any overwrite would be plain to see.
        Dim data As New FileData With {.machineName = "X", .numberOfCuts = 1, .power = {1}, .feedrate = {1}, .offset = {1}}
        Using d As New Dialogs(DialogResult.No)
            ' In Edit mode an existing file triggers the overwrite question; answering No makes
            ' the save return False.
            Assert.False(New FileProcessor().SaveDataToFile(name, "CUT1.INI", data, TechManagerEnums.OperationType.Edit))
            Assert.Equal({"RenneNex|The technology file already exists. Overwrite it?"}, d.Shown)
        End Using
        ' The file is byte-for-byte unchanged after the refusal.
        Assert.Equal(Cut1, File.ReadAllText(name))
    End Sub

    <Fact>
    Public Sub ImportWithUnsavedChangesAsksAndCancelSendsNothing()
        File.WriteAllText(Path.Combine(Folder, "CUT1.ini"), Cut1)
        ' Built directly rather than by ProgId, so the same calls are also made with early
        ' binding.
        Dim manager As New RenneNex
        Dim dbp As New DBParams With {.FileLocation = Folder, .TechFileName = "CUT1"}
        Dim stillOpen As Boolean
        Using d As New Dialogs(DialogResult.Cancel, Sub(w)
                                                        Dim f As TechManagerForm = CType(w, TechManagerForm)
                                                        ' Editing an offset leaves unsaved changes, so
                                                        ' Import has to ask first.
                                                        f.dgvSequence.Rows(0).Cells("Offset").Value = 0.5
                                                        f.btnImport.PerformClick()
                                                        ' Cancel on the question keeps the form open and
                                                        ' sends no import.
                                                        stillOpen = f.Visible
                                                        f.btnCancel.PerformClick()
                                                    End Sub)
            Assert.False(manager.OpenLorvalorTechManager(dbp, TechManagerEnums.OperationType.Edit))
            Assert.Equal({"RenneNex|The technology file has unsaved changes. Save them before the import?"}, d.Shown)
        End Using
        Assert.True(stillOpen)
        ' Nothing reached the manager: no cuts, and the first value reads as 0.0.
        Assert.Equal(0, manager.GetValueLength())
        Assert.Equal(0.0, manager.GetValues(0))
    End Sub
End Class
