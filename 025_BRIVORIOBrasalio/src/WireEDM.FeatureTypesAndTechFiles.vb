' Classifies wire-EDM features by material removal or cut side, and controls the Lorvalor-related
' parameters of a BaseTech: which are hidden, which machine and technology-file names fill dynamic
' enumerations, and which values are loaded from an INI technology file. Machine names come from
' the registry path that matches the control type returned by SetLorvalorControl. The
' technology-file folder is built from the ESPRIT install path in the registry plus a
' control-specific and unit-specific subfolder. SetMachineListLorvalor returns the stored machine
' path through its ByRef argument, and SetExpertSystemPath uses that value when a registry lookup
' fails. ImportDataFromTechFile writes the chosen file into fixed parameter ranges, and its counts
' in 5001 and 5011 then decide what the PrimaryLandStrategy methods hide.
Imports EspritConstants
Imports Microsoft.Win32
Imports System.IO

Partial Public Class WireEDM
#Region "Members"
#End Region

#Region "Methods"

#End Region

#Region "Clearances and Levels"

    ''' <summary>
    ''' Returns 2 when every feature removes material and 1 when every feature retains material. It
    ''' returns 0 for no feature, mixed removal, a removal value that is neither, or a non-cutting
    ''' chain. For a FeatureSet, the type of item 1 picks which loop runs, and each later item must
    ''' be the same type or the result is 0. Example: three FeatureChains all set to
    ''' espRemoveMaterial return 2, but one espRetainMaterial among them returns 0 as soon as both
    ''' flags are set. Exit Function paths yield the Integer default 0.
    ''' </summary>
    Public Shared Function DefineClosedFeaturesType(ByRef BaseTech As BaseTech) As Integer
        Dim LevelAlignment As Integer = 0
        ' LevelAlignment stays 0 and is the undetermined result for every early return.
        If BaseTech.Technology.Feature Is Nothing Then Return LevelAlignment
        Dim Chain As Esprit.FeatureChain
        Dim FeatureSet As Esprit.FeatureSet = TryCast(BaseTech.Technology.Feature, Esprit.FeatureSet)
        If Not FeatureSet Is Nothing Then
            Dim i As Integer
            Dim IsRemovalMaterialBitFound As Boolean = False
            Dim IsAdditionMaterialBitFound As Boolean = False
            Chain = TryCast(FeatureSet.Item(1), Esprit.FeatureChain)
            If Not Chain Is Nothing Then
                For i = 1 To FeatureSet.Count
                    Chain = TryCast(FeatureSet.Item(i), Esprit.FeatureChain)
                    ' Only the chain loop rejects espNotCutting; the DraftConicFeature and
                    ' RuledFeature loops below check MaterialRemoval alone.
                    If Chain Is Nothing OrElse Chain.CutSide = espOffsetSide.espNotCutting Then
                        Return LevelAlignment
                    Else
                        If Chain.MaterialRemoval = espMaterialRemoval.espRemoveMaterial Then
                            IsRemovalMaterialBitFound = True
                        Else
                            If Chain.MaterialRemoval = espMaterialRemoval.espRetainMaterial Then
                                IsAdditionMaterialBitFound = True
                            Else
                                Return LevelAlignment
                            End If
                        End If
                    End If
                    ' Stops as soon as both kinds have been seen, because the set can no longer be
                    ' uniform.
                    If IsRemovalMaterialBitFound And IsAdditionMaterialBitFound Then
                        Return LevelAlignment
                    End If
                Next
                ' Reached only when every item matched one kind, so one flag alone picks 2 or 1.
                If IsRemovalMaterialBitFound Then
                    Return 2
                Else
                    Return 1
                End If
            End If
            ' Reached only when item 1 is not a FeatureChain. The flags are still false here
            ' because the chain branch returns on every path.
            Dim DraftConicFeature As Esprit.DraftConicFeature = TryCast(FeatureSet.Item(1), Esprit.DraftConicFeature)
            If Not DraftConicFeature Is Nothing Then
                For i = 1 To FeatureSet.Count
                    DraftConicFeature = TryCast(FeatureSet.Item(i), Esprit.DraftConicFeature)
                    If DraftConicFeature Is Nothing Then Return LevelAlignment
                    If DraftConicFeature.MaterialRemoval = espMaterialRemoval.espRemoveMaterial Then
                        IsRemovalMaterialBitFound = True
                    Else
                        If DraftConicFeature.MaterialRemoval = espMaterialRemoval.espRetainMaterial Then
                            IsAdditionMaterialBitFound = True
                        Else
                            Return LevelAlignment
                        End If
                    End If
                    If IsRemovalMaterialBitFound And IsAdditionMaterialBitFound Then
                        Return LevelAlignment
                    End If
                Next
                If IsRemovalMaterialBitFound Then
                    Return 2
                Else
                    Return 1
                End If
            End If
            Dim RuledFeature As Esprit.RuledFeature = TryCast(FeatureSet.Item(1), Esprit.RuledFeature)
            If Not RuledFeature Is Nothing Then
                For i = 1 To FeatureSet.Count
                    RuledFeature = TryCast(FeatureSet.Item(i), Esprit.RuledFeature)
                    If RuledFeature Is Nothing Then Return LevelAlignment
                    If RuledFeature.MaterialRemoval = espMaterialRemoval.espRemoveMaterial Then
                        IsRemovalMaterialBitFound = True
                    Else
                        If RuledFeature.MaterialRemoval = espMaterialRemoval.espRetainMaterial Then
                            IsAdditionMaterialBitFound = True
                        Else
                            Return LevelAlignment
                        End If
                    End If
                    If IsRemovalMaterialBitFound And IsAdditionMaterialBitFound Then
                        Return LevelAlignment
                    End If
                Next
                If IsRemovalMaterialBitFound Then
                    Return 2
                Else
                    Return 1
                End If
            End If
        End If
        ' A FeatureSet whose first item is none of the three types also falls through to these
        ' single-feature checks.
        Chain = TryCast(BaseTech.Technology.Feature, Esprit.FeatureChain)
        If Not Chain Is Nothing Then
            ' A single chain counts only when it cuts a side. A non-cutting chain or an unmatched
            ' removal value leaves through Exit Function with 0.
            If Chain.CutSide <> espOffsetSide.espNotCutting Then
                If Chain.MaterialRemoval = espMaterialRemoval.espRemoveMaterial Then
                    Return 2
                ElseIf Chain.MaterialRemoval = espMaterialRemoval.espRetainMaterial Then
                    Return 1
                End If
            End If
            Exit Function
        End If
        ' Single draft-conic and ruled features are judged on MaterialRemoval alone, with no
        ' cut-side check.
        Dim DConicFeature As Esprit.DraftConicFeature = TryCast(BaseTech.Technology.Feature, Esprit.DraftConicFeature)
        If Not DConicFeature Is Nothing Then
            If DConicFeature.MaterialRemoval = espMaterialRemoval.espRemoveMaterial Then
                Return 2
            ElseIf DConicFeature.MaterialRemoval = espMaterialRemoval.espRetainMaterial Then
                Return 1
            End If
            Exit Function
        End If
        Dim RFeature As Esprit.RuledFeature = TryCast(BaseTech.Technology.Feature, Esprit.RuledFeature)
        If Not RFeature Is Nothing Then
            If RFeature.MaterialRemoval = espMaterialRemoval.espRemoveMaterial Then
                Return 2
            ElseIf RFeature.MaterialRemoval = espMaterialRemoval.espRetainMaterial Then
                Return 1
            End If
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Uses the same structure as DefineClosedFeaturesType but classifies by cut side. It returns 3
    ''' when every feature cuts on the left and 4 when every feature cuts on the right. It returns 0
    ''' for no feature, mixed sides, any other side value, or a set item whose type differs from
    ''' item 1. Example: a set of two RuledFeatures, both espRight, sets only
    ''' IsAdditionMaterialBitFound and returns 4.
    ''' </summary>
    Public Shared Function DefineOpenFeaturesType(ByRef BaseTech As BaseTech) As Integer
        Dim CycleType As Integer = 0
        If BaseTech.Technology.Feature Is Nothing Then Return CycleType
        Dim Chain As Esprit.FeatureChain
        Dim FeatureSet As Esprit.FeatureSet = TryCast(BaseTech.Technology.Feature, Esprit.FeatureSet)
        If Not FeatureSet Is Nothing Then
            Dim i As Integer
            ' The flag names match the closed-feature version, but here they record espLeft and
            ' espRight rather than material removal.
            Dim IsRemovalMaterialBitFound As Boolean = False
            Dim IsAdditionMaterialBitFound As Boolean = False
            Chain = TryCast(FeatureSet.Item(1), Esprit.FeatureChain)
            If Not Chain Is Nothing Then
                For i = 1 To FeatureSet.Count
                    Chain = TryCast(FeatureSet.Item(i), Esprit.FeatureChain)
                    If Chain Is Nothing Then Return CycleType
                    ' All three feature kinds are judged by CutSide here, including chains, so
                    ' espNotCutting reaches the final Else and returns 0.
                    If Chain.CutSide = espOffsetSide.espLeft Then
                        IsRemovalMaterialBitFound = True
                    Else
                        If Chain.CutSide = espOffsetSide.espRight Then
                            IsAdditionMaterialBitFound = True
                        Else
                            Return CycleType
                        End If
                    End If
                    If IsRemovalMaterialBitFound And IsAdditionMaterialBitFound Then
                        Return CycleType
                    End If
                Next
                ' Reached only after every item matched one side, so exactly one flag decides
                ' between 3 and 4.
                If IsRemovalMaterialBitFound Then
                    Return 3
                Else
                    Return 4
                End If
            End If
            Dim DraftConicFeature As Esprit.DraftConicFeature = TryCast(FeatureSet.Item(1), Esprit.DraftConicFeature)
            If Not DraftConicFeature Is Nothing Then
                For i = 1 To FeatureSet.Count
                    DraftConicFeature = TryCast(FeatureSet.Item(i), Esprit.DraftConicFeature)
                    If DraftConicFeature Is Nothing Then Return CycleType
                    If DraftConicFeature.CutSide = espOffsetSide.espLeft Then
                        IsRemovalMaterialBitFound = True
                    Else
                        If DraftConicFeature.CutSide = espOffsetSide.espRight Then
                            IsAdditionMaterialBitFound = True
                        Else
                            Return CycleType
                        End If
                    End If
                    If IsRemovalMaterialBitFound And IsAdditionMaterialBitFound Then
                        Return CycleType
                    End If
                Next
                If IsRemovalMaterialBitFound Then
                    Return 3
                Else
                    Return 4
                End If
            End If
            Dim RuledFeature As Esprit.RuledFeature = TryCast(FeatureSet.Item(1), Esprit.RuledFeature)
            If Not RuledFeature Is Nothing Then
                For i = 1 To FeatureSet.Count
                    RuledFeature = TryCast(FeatureSet.Item(i), Esprit.RuledFeature)
                    If RuledFeature Is Nothing Then Return CycleType
                    If RuledFeature.CutSide = espOffsetSide.espLeft Then
                        IsRemovalMaterialBitFound = True
                    Else
                        If RuledFeature.CutSide = espOffsetSide.espRight Then
                            IsAdditionMaterialBitFound = True
                        Else
                            Return CycleType
                        End If
                    End If
                    If IsRemovalMaterialBitFound And IsAdditionMaterialBitFound Then
                        Return CycleType
                    End If
                Next
                If IsRemovalMaterialBitFound Then
                    Return 3
                Else
                    Return 4
                End If
            End If
        End If
        ' For a single feature, any CutSide other than left or right ends with Exit Function and
        ' the default 0.
        Chain = TryCast(BaseTech.Technology.Feature, Esprit.FeatureChain)
        If Not Chain Is Nothing Then
            If Chain.CutSide = espOffsetSide.espLeft Then
                Return 3
            ElseIf Chain.CutSide = espOffsetSide.espRight Then
                Return 4
            End If
            Exit Function
        End If
        Dim DConicFeature As Esprit.DraftConicFeature = TryCast(BaseTech.Technology.Feature, Esprit.DraftConicFeature)
        If Not DConicFeature Is Nothing Then
            If DConicFeature.CutSide = espOffsetSide.espLeft Then
                Return 3
            ElseIf DConicFeature.CutSide = espOffsetSide.espRight Then
                Return 4
            End If
            Exit Function
        End If
        Dim RFeature As Esprit.RuledFeature = TryCast(BaseTech.Technology.Feature, Esprit.RuledFeature)
        If Not RFeature Is Nothing Then
            If RFeature.CutSide = espOffsetSide.espLeft Then
                Return 3
            ElseIf RFeature.CutSide = espOffsetSide.espRight Then
                Return 4
            End If
            Exit Function
        End If
    End Function

#End Region

#Region "95700_CLCode_MachineName_Lorvalor"

    ''' <summary>
    ''' Hides the given parameter when its value is exactly 99999 and shows it for any other value,
    ''' so visibility follows the value on each call. CDbl means a non-numeric stored value throws
    ''' instead of changing visibility.
    ''' </summary>
    Public Shared Sub Hide99999Parameters(ByRef BaseTech As BaseTech, ByVal CLCodeValue As Integer)

        If CDbl(BaseTech.GetValue(CLCodeValue)) = 99999 Then
            BaseTech.SetHiddenStatus(CLCodeValue, True)
        Else
            BaseTech.SetHiddenStatus(CLCodeValue, False)
        End If

    End Sub

    ''' <summary>
    ''' Fills the machine-name enumeration of parameter 5024 and returns it, with each entry's Value
    ''' set to its 1-based position as text. Names come from GetRegKeys on the path chosen by
    ''' control type; any other control type leaves the list empty. When editing, the stored machine
    ''' path (618) is returned through MemoMachineName. The machine folder named in that path stays
    ''' selectable even if the registry no longer lists it.
    ''' </summary>
    Public Shared Function SetMachineListLorvalor(ByRef BaseTech As BaseTech, ByRef MemoMachineName As String) As List(Of ValvaFen.NameValuePair)
        Dim Count As Integer
        Dim Splits As List(Of String) = New List(Of String)
        Dim iCTE As Integer = SetLorvalorControl(BaseTech)
        Select Case iCTE
            Case Is = espEDMMachine.espCTExpert
                Splits = GetRegKeys(CTLorvalorRegistryPath)
            Case Is = espEDMMachine.espCTExpert18i
                Splits = GetRegKeys(CTFanucRegistryPath)
            Case Is = CTMillennium
                Splits = GetRegKeys(CTMillenniumRegistryPath)
        End Select
        Dim MachineList As List(Of ValvaFen.NameValuePair) = New List(Of ValvaFen.NameValuePair)
        ' Count ends one past the last registry entry, and that value becomes the Value of an
        ' appended memo machine.
        Count = 1
        Dim EmumerationItem As ValvaFen.NameValuePair = New ValvaFen.NameValuePair
        Dim i As Integer

        For i = 0 To Splits.Count - 1
            EmumerationItem.Name = Splits(i)
            EmumerationItem.Value = CStr(Count)
            MachineList.Add(EmumerationItem)
            Count = Count + 1
        Next

        If BaseTech.IsEdit Then
            Dim IsExist As Boolean = False
            Dim MemoMachine As String = ""
            MemoMachineName = CStr(BaseTech.GetValue(618))

            ' InStr returns 0 when "CTExpert" is absent; no name is then extracted and the
            ' selection is reset below.
            Dim FoundIndex As Integer = InStr(MemoMachineName, "CTExpert")

            If FoundIndex > 0 Then

                ' Walks left from just before "CTExpert" until the examined span contains a
                ' backslash, then takes the text between that backslash and the separator before
                ' "CTExpert". Example: in "X\Mach\CTExpert", FoundIndex is 8. The spans "h", "ch",
                ' "ach" and "Mach" have no backslash, but "\Mach" at i=2 does, so MemoMachine =
                ' Mid(s, 3, 4) = "Mach".
                For i = FoundIndex - 2 To 1 Step -1
                    Dim MachineNameToSearch As String = Mid(MemoMachineName, i, FoundIndex - i - 1)
                    If InStr(MachineNameToSearch, "\") > 0 Then
                        MemoMachine = Mid(MemoMachineName, i + 1, FoundIndex - i - 2)
                        Exit For
                    End If

                Next
            End If

            ' A name missing from the registry list is appended with the next Value so an existing
            ' machine selection still resolves.
            If MemoMachine <> "" Then
                For i = 0 To MachineList.Count - 1
                    If MachineList(i).Name = MemoMachine Then
                        IsExist = True
                        Exit For
                    End If
                Next

                If Not IsExist Then

                    EmumerationItem.Name = MemoMachine
                    EmumerationItem.Value = CStr(Count)
                    MachineList.Add(EmumerationItem)

                End If
            Else
                ' With no recognizable machine in the stored path, the selection falls back to the
                ' first entry.
                BaseTech.SetValue(5024, 1)
            End If
        End If
        ' Guards against a stored selection past the end of the rebuilt list; for example, value 5
        ' with only 3 machines resets to 1.
        If MachineList.Count < CInt(BaseTech.GetValue(5024)) Then
            BaseTech.SetValue(5024, 1)
        End If
        BaseTech.SetDynamicEnumeration(5024, MachineList.ToArray)
        Return MachineList
    End Function

    ''' <summary>
    ''' Builds the technology-file folder from the ESPRIT CurrentPath value under HKLM. It uses the
    ''' Lorvalor folder for the CTExpert control and the CTMillennium folder for any other control,
    ''' then appends "Inch" or "Metric" from the document's system unit. CurrentPath is concatenated
    ''' directly, so it must end with a separator. The result has no trailing separator, so callers
    ''' add "\". Returns "" with no document and Nothing when the registry key or value is missing.
    ''' </summary>
    Public Shared Function GetTechfilePath(ByRef BaseTech As BaseTech) As String
        Dim TechfilePath As String = ""
        If Not BaseTech.Document Is Nothing Then
            Dim TechPath As String
            Dim CurrentPath As String = Nothing
            Dim Reg As RegistryKey = Nothing
            Reg = Registry.LocalMachine.OpenSubKey("SOFTWARE\D.P.Technology\ESPRIT")
            TechPath = Nothing
            If Not Reg Is Nothing Then
                CurrentPath = CStr(Reg.GetValue("CurrentPath"))
                Reg.Close()
                If Not CurrentPath Is Nothing Then
                    If SetLorvalorControl(BaseTech) = espEDMMachine.espCTExpert Then
                        TechPath = CurrentPath + "Data\Technology\Lorvalor\ctxpusi\"
                    Else
                        TechPath = CurrentPath + "Data\Technology\CTMillennium\ctxpusi\"
                    End If
                    If BaseTech.Document.SystemUnit = espUnitType.espInch Then
                        TechPath += "Inch"
                    Else
                        TechPath += "Metric"
                    End If
                End If
            End If
            Return TechPath
        End If
        Return TechfilePath
    End Function

    ''' <summary>
    ''' Rebuilds the dropdown lists of parameters 601 and 602 from the *.INI files in the technology
    ''' folder. Entries are file names without the extension, after a blank first entry. A stored
    ''' name that matches no file is appended to its own list so the current choice is kept; an
    ''' empty stored name is never appended. Nothing changes when the folder does not exist.
    ''' </summary>
    Public Shared Sub SetTechnologyFileListLorvalor(ByRef BaseTech As BaseTech)
        Dim TechfilePath As String = GetTechfilePath(BaseTech)
        Dim IsFirstFound As Boolean
        Dim FirstTechFileName As String
        Dim IsSecondFound As Boolean = False
        IsFirstFound = False
        Dim SecondTechFileName As String = CStr(BaseTech.GetValue(602))
        FirstTechFileName = CStr(BaseTech.GetValue(601))
        If Not TechfilePath Is Nothing Then
            ' Directory.Exists returns false for an empty path, so a call without a document also
            ' exits here.
            If Not Directory.Exists(TechfilePath) Then
                Exit Sub
            End If
            Dim TechDirectory As DirectoryInfo = New DirectoryInfo(TechfilePath)
            If TechDirectory.Exists Then
                Dim TechFiles As FileInfo()
                Dim FirstFileList As List(Of ValvaFen.NameValuePair)
                Dim SecondFileList As List(Of ValvaFen.NameValuePair) = New List(Of ValvaFen.NameValuePair)
                FirstFileList = New List(Of ValvaFen.NameValuePair)
                TechFiles = TechDirectory.GetFiles("*.INI")
                Dim EmumerationItem As ValvaFen.NameValuePair = New ValvaFen.NameValuePair
                EmumerationItem.Name = ""
                EmumerationItem.Value = ""
                SecondFileList.Add(EmumerationItem)
                FirstFileList.Add(EmumerationItem)
                For Each TechFile As FileInfo In TechFiles
                    ' Drops the last four characters, the ".INI" extension, so "Fine.INI" becomes
                    ' "Fine" for both Name and Value.
                    EmumerationItem.Name = Mid(TechFile.Name, 1, Len(TechFile.Name) - 4)
                    EmumerationItem.Value = Mid(TechFile.Name, 1, Len(TechFile.Name) - 4)
                    SecondFileList.Add(EmumerationItem)
                    FirstFileList.Add(EmumerationItem)
                    If EmumerationItem.Name = SecondTechFileName And Not SecondTechFileName = "" Then
                        IsSecondFound = True
                    End If
                    ' No empty-name guard is needed here, because the append below tests for an
                    ' empty first name separately.
                    If EmumerationItem.Name = FirstTechFileName Then
                        IsFirstFound = True
                    End If
                Next
                If Not IsSecondFound And Not SecondTechFileName = "" Then
                    EmumerationItem.Name = SecondTechFileName
                    EmumerationItem.Value = SecondTechFileName
                    SecondFileList.Add(EmumerationItem)
                End If
                ' Each list is published once it is complete, 602 before 601.
                BaseTech.SetDynamicEnumeration(602, SecondFileList.ToArray)
                If Not IsFirstFound And Not FirstTechFileName = "" Then
                    EmumerationItem.Name = FirstTechFileName
                    EmumerationItem.Value = FirstTechFileName
                    FirstFileList.Add(EmumerationItem)
                End If
                BaseTech.SetDynamicEnumeration(601, FirstFileList.ToArray)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads one INI technology file into the parameter block chosen by CLCodeValue. For 601 that
    ''' is height 5030, operations from 5071, speeds from 5082, offsets from 5093 and count 5001;
    ''' any other value uses 5068, 5126, 5137, 5148 and 5011. Reading goes line by line in three
    ''' phases: a height line, the run of SequenceOperation lines, then definition sections with
    ''' OffsetD0 and CuttingSpeed. Afterwards, slots up to index 10 past the operations read are
    ''' zeroed.
    ''' </summary>
    Public Shared Sub ImportDataFromTechFile(ByRef BaseTech As BaseTech, ByVal TechFileName As String, ByVal CLCodeValue As Integer)
        If TechFileName <> "" Then
            Dim TechfilePath As String = GetTechfilePath(BaseTech)
            ' The name arrives without its extension, matching the entries built by
            ' SetTechnologyFileListLorvalor.
            If Not TechfilePath Is Nothing AndAlso File.Exists(TechfilePath + "\" + TechFileName + ".INI") Then
                Using Parser As FileIO.TextFieldParser = New FileIO.TextFieldParser(TechfilePath + "\" + TechFileName + ".INI")
                    Dim IsSequenceSection As Boolean
                    Dim Line As String
                    Dim i As Integer
                    Dim IsHeightFound, IsSequenceDone As Boolean
                    Dim SequenceCount As Integer = 0
                    IsSequenceDone = False
                    IsHeightFound = False
                    Dim DefinitionIndex As Integer = -1
                    IsSequenceSection = False
                    While Not Parser.EndOfData
                        ' Any exception on a line, such as a value CDbl or CInt cannot convert, is
                        ' swallowed and parsing continues with the next line.
                        Try
                            Line = Parser.ReadLine()
                            Dim Position As Integer
                            ' The key is matched as spelled, "Heigth=". Only the first such line
                            ' outside the sequence section is used, and its value is everything
                            ' after the first "=".
                            If Not IsHeightFound And Not IsSequenceSection AndAlso InStr(Line, "Heigth=") > 0 Then
                                Position = InStr(Line, "=") + 1
                                If CLCodeValue = 601 Then
                                    BaseTech.SetValue(5030, CDbl(Mid(Line, Position, Len(Line) - Position + 1)))
                                Else
                                    BaseTech.SetValue(5068, CDbl(Mid(Line, Position, Len(Line) - Position + 1)))
                                End If
                                IsHeightFound = True
                            End If
                            ' Until the sequence section has ended, every line except
                            ' SequenceOperation lines is skipped after the height check. OffsetD0
                            ' and CuttingSpeed are therefore read only after the section, and a
                            ' file with no SequenceOperation lines yields no offsets or speeds.
                            If Not IsSequenceDone Then
                                If InStr(Line, "SequenceOperation") > 0 Then
                                    IsSequenceSection = True
                                    ' Takes the number after "=E", or after "=S" when "=E" is
                                    ' absent. For "SequenceOperation1=E12", "=E" is at 19,
                                    ' Position becomes 20 (the E), and Mid from 21 for 2
                                    ' characters gives 12.
                                    Position = InStr(Line, "=E") + 1
                                    ' InStr gives 0 when "=E" is missing, making Position 1; the
                                    ' second test then requires "=S" to be present before
                                    ' switching to it.
                                    If Position = 1 AndAlso Position < InStr(Line, "=S") + 1 Then
                                        Position = InStr(Line, "=S") + 1
                                    End If
                                    If CLCodeValue = 601 Then
                                        BaseTech.SetValue(5071 + SequenceCount, CInt(Mid(Line, Position + 1, Len(Line) - Position)))
                                    Else
                                        BaseTech.SetValue(5126 + SequenceCount, CInt(Mid(Line, Position + 1, Len(Line) - Position)))
                                    End If
                                    ' SequenceCount indexes the next operation slot and ends as
                                    ' the number of operations read.
                                    SequenceCount = SequenceCount + 1
                                    Continue While
                                End If
                                ' The first line after the SequenceOperation run closes the
                                ' section, and that line itself is not examined further.
                                If IsSequenceSection Then
                                    IsSequenceSection = False
                                    IsSequenceDone = True
                                    ' Stores the zero-based index of the last operation, so 3
                                    ' operations store 2. During initialization the count
                                    ' parameter is left unchanged.
                                    If Not IsInitialization Then
                                        If CLCodeValue = 601 Then
                                            BaseTech.SetValue(5001, SequenceCount - 1)
                                        Else
                                            BaseTech.SetValue(5011, SequenceCount - 1)
                                        End If
                                    End If
                                End If
                                Continue While
                            End If
                            ' DefinitionIndex starts at -1, so the first [SequenceDefinition
                            ' header maps to slot 0 and each later header to the next slot.
                            If InStr(Line, "[SequenceDefinition") > 0 Then
                                DefinitionIndex = DefinitionIndex + 1
                            End If
                            If InStr(Line, "OffsetD0=") > 0 Then
                                Position = InStr(Line, "=") + 1
                                If CLCodeValue = 601 Then
                                    BaseTech.SetValue(5093 + DefinitionIndex, CDbl(Mid(Line, Position, Len(Line) - Position + 1)))
                                Else
                                    BaseTech.SetValue(5148 + DefinitionIndex, CDbl(Mid(Line, Position, Len(Line) - Position + 1)))
                                End If
                            End If
                            If InStr(Line, "CuttingSpeed=") > 0 Then
                                Position = InStr(Line, "=") + 1
                                If CLCodeValue = 601 Then
                                    BaseTech.SetValue(5082 + DefinitionIndex, CDbl(Mid(Line, Position, Len(Line) - Position + 1)))
                                Else
                                    BaseTech.SetValue(5137 + DefinitionIndex, CDbl(Mid(Line, Position, Len(Line) - Position + 1)))
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    End While
                    ' Clears operation, speed and offset slots from SequenceCount through 10; for
                    ' example, after 4 operations, slots 4 to 10 of each range become 0. Slots
                    ' already 0 are not rewritten. The cleanup is keyed to the operation count,
                    ' not the number of definition sections.
                    For i = SequenceCount To 10
                        If CLCodeValue = 601 Then
                            If CDbl(BaseTech.GetValue(5071 + i)) <> 0 Then
                                BaseTech.SetValue(5071 + i, 0)
                            End If
                            If CDbl(BaseTech.GetValue(5082 + i)) <> 0 Then
                                BaseTech.SetValue(5082 + i, 0)
                            End If
                            If CDbl(BaseTech.GetValue(5093 + i)) <> 0 Then
                                BaseTech.SetValue(5093 + i, 0)
                            End If
                        Else
                            If CDbl(BaseTech.GetValue(5126 + i)) <> 0 Then
                                BaseTech.SetValue(5126 + i, 0)
                            End If
                            If CDbl(BaseTech.GetValue(5137 + i)) <> 0 Then
                                BaseTech.SetValue(5137 + i, 0)
                            End If
                            If CDbl(BaseTech.GetValue(5148 + i)) <> 0 Then
                                BaseTech.SetValue(5148 + i, 0)
                            End If
                        End If
                    Next
                    ' Without a height line, the height parameter is reset to 0 rather than kept
                    ' from a previously loaded file.
                    If Not IsHeightFound Then
                        If CLCodeValue = 601 Then
                            BaseTech.SetValue(5030, 0)
                        Else
                            BaseTech.SetValue(5068, 0)
                        End If
                    End If
                End Using
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resolves the selected machine name by opening its subkey under the registry path for the
    ''' control type. If found, it writes the "Path" value to 618 and clears any warning on 5024. If
    ''' the subkey is missing, 5024 shows an invalid-machine warning and 618 is restored to
    ''' MemoMachineName, such as the stored path returned by SetMachineListLorvalor.
    ''' </summary>
    Public Shared Sub SetExpertSystemPath(ByRef BaseTech As BaseTech, ByVal MachineName As String, ByVal MemoMachineName As String)
        Dim RegSubKey As String = Nothing
        Dim iCTE As Integer = SetLorvalorControl(BaseTech)
        Select Case iCTE
            Case Is = espEDMMachine.espCTExpert
                RegSubKey = CTLorvalorRegistryPath
            Case Is = espEDMMachine.espCTExpert18i
                RegSubKey = CTFanucRegistryPath
            Case Is = CTMillennium
                RegSubKey = CTMillenniumRegistryPath
        End Select

        Dim Reg As RegistryKey = Nothing
        Reg = Registry.LocalMachine.OpenSubKey(RegSubKey + "\" + MachineName)
        If Not Reg Is Nothing Then
            BaseTech.SetFeedBackOff(5024)
            RegSubKey = CType(Reg.GetValue("Path"), String)
            Reg.Close()
            BaseTech.SetValue(618, RegSubKey)
        Else
            BaseTech.SetFeedBackOn(5024, My.Resources.IDS_InvalidCTExpertMachineName, False, Provider.FeedbackIconType.stExclamation)
            BaseTech.SetValue(618, MemoMachineName)
        End If

    End Sub

#End Region

#Region "UpdateSRegisterTalvevio123"
    ''' <summary>
    ''' Outside initialization, copies 458 into 460 when called for 458, and 210 into 224 for any
    ''' other CLCodeValue.
    ''' </summary>
    Public Shared Sub UpdateSRegisterTalvevio123(ByRef BaseTech As BaseTech, ByVal CLCodeValue As Integer)

        If IsInitialization = False Then
            If CLCodeValue = 458 Then
                BaseTech.SetValue(460, BaseTech.GetValue(458))
            Else
                BaseTech.SetValue(224, BaseTech.GetValue(210))
            End If

        End If

    End Sub

#End Region

#Region "Pocket4Axis"

    ''' <summary>
    ''' Switches the pocket 4-axis parameters on 5337. A value of 1 hides 5338, 5226, 90, 5341,
    ''' 5339, 232, 496 and both separators. A value of 0 shows 232, 5338, 5341, 496 and the
    ''' clearance separator, then lets the slug and clearance strategies set their dependents rather
    ''' than forcing them visible. Any other value changes nothing.
    ''' </summary>
    Public Shared Sub Pocket4axisCoreStrategy(ByRef BaseTech As BaseTech)

        Select Case CInt(BaseTech.GetValue(5337))
            Case Is = 1
                BaseTech.SetHiddenStatus(5338, True)
                BaseTech.SetHiddenStatus(5226, True)
                BaseTech.SetHiddenStatus(90, True)
                BaseTech.SetHiddenStatus(5341, True)
                BaseTech.SetHiddenStatus(5339, True)
                BaseTech.SetSeperatorStatus(True, "CutoffSeparator")
                BaseTech.SetSeperatorStatus(True, "ClearanceSeparator")
                BaseTech.SetHiddenStatus(232, True)
                BaseTech.SetHiddenStatus(496, True)
            Case Is = 0
                BaseTech.SetHiddenStatus(232, False)
                BaseTech.SetHiddenStatus(5338, False)
                Pocket4axisSlugStrategy(BaseTech)
                BaseTech.SetHiddenStatus(5341, False)
                Pocket4axisClearanceStrategy(BaseTech)
                BaseTech.SetSeperatorStatus(False, "ClearanceSeparator")
                BaseTech.SetHiddenStatus(496, False)
        End Select

    End Sub

    ''' <summary>
    ''' When 5338 is 0, hides 90, 5226 and the cutoff separator; any nonzero value shows them.
    ''' </summary>
    Public Shared Sub Pocket4axisSlugStrategy(ByRef BaseTech As BaseTech)

        If CInt(BaseTech.GetValue(5338)) = 0 Then
            BaseTech.SetHiddenStatus(90, True)
            BaseTech.SetHiddenStatus(5226, True)
            BaseTech.SetSeperatorStatus(True, "CutoffSeparator")
        Else
            BaseTech.SetHiddenStatus(90, False)
            BaseTech.SetHiddenStatus(5226, False)
            BaseTech.SetSeperatorStatus(False, "CutoffSeparator")
        End If
    End Sub

    ''' <summary>
    ''' Inverted relative to the slug strategy: 5341 = 0 shows 5339, and any nonzero value hides it.
    ''' </summary>
    Public Shared Sub Pocket4axisClearanceStrategy(ByRef BaseTech As BaseTech)

        If CInt(BaseTech.GetValue(5341)) = 0 Then
            BaseTech.SetHiddenStatus(5339, False)
        Else
            BaseTech.SetHiddenStatus(5339, True)
        End If
    End Sub

#End Region

#Region "ShowAutomationDalvoVia"
    ''' <summary>
    ''' Returns the UseAutomation value of the first unsuppressed operation whose technology type is
    ''' 481 and that has CL code 3453; later operations are not examined. With no document or no
    ''' such operation, the function ends without Return and yields the Boolean default False.
    ''' </summary>
    Public Shared Function ShowAutomationDalvoVia(ByRef BaseTech As BaseTech) As Boolean

        If Not BaseTech.Document Is Nothing Then
            Dim IsActive As Boolean = False
            Dim i As Integer
            Dim Operation As Esprit.Operation
            Dim Tech As ValvaFen.Technology

            For i = 1 To BaseTech.Document.Operations.Count
                Operation = BaseTech.Document.Operations.Item(i)
                If Not Operation.Suppress Then
                    Tech = Operation.Technology
                    ' And evaluates both sides, so HasClCode is called even for other technology
                    ' types.
                    If Tech.TechnologyType = 481 And Tech.HasClCode(3453) Then
                        If CBool(Tech("UseAutomation").Value) Then
                            IsActive = True
                        End If
                        Return IsActive
                    End If
                End If
            Next

        End If

    End Function
#End Region

#Region "PrimaryLandStrategy"

    ''' <summary>
    ''' Hides 5030 when 5001 is -1 and 5068 when 5011 is -1, showing each otherwise.
    ''' ImportDataFromTechFile writes 5001 and 5011 from the sequence count.
    ''' </summary>
    Public Shared Sub PrimaryLandStrategyChangeLorvalor(ByRef BaseTech As BaseTech)

        If CInt(BaseTech.GetValue(5001)) = -1 Then
            BaseTech.SetHiddenStatus(5030, True)
        Else
            BaseTech.SetHiddenStatus(5030, False)
        End If
        If CInt(BaseTech.GetValue(5011)) = -1 Then
            BaseTech.SetHiddenStatus(5068, True)
        Else
            BaseTech.SetHiddenStatus(5068, False)
        End If

    End Sub

    ''' <summary>
    ''' Applies the same -1 rule on 5001 and 5011 to parameters 610 and 611.
    ''' </summary>
    Public Shared Sub PrimaryLandStrategyChangeLorvalorFanuc(ByRef BaseTech As BaseTech)

        If CInt(BaseTech.GetValue(5001)) = -1 Then
            BaseTech.SetHiddenStatus(610, True)
        Else
            BaseTech.SetHiddenStatus(610, False)
        End If
        If CInt(BaseTech.GetValue(5011)) = -1 Then
            BaseTech.SetHiddenStatus(611, True)
        Else
            BaseTech.SetHiddenStatus(611, False)
        End If

    End Sub

    ''' <summary>
    ''' Applies the same -1 rule on 5001 and 5011 to parameters 950 and 751.
    ''' </summary>
    Public Shared Sub PrimaryLandStrategyChangeLorvalorOrange(ByRef BaseTech As BaseTech)

        If CInt(BaseTech.GetValue(5001)) = -1 Then
            BaseTech.SetHiddenStatus(950, True)
        Else
            BaseTech.SetHiddenStatus(950, False)
        End If
        If CInt(BaseTech.GetValue(5011)) = -1 Then
            BaseTech.SetHiddenStatus(751, True)
        Else
            BaseTech.SetHiddenStatus(751, False)
        End If

    End Sub
#End Region

    ''' <summary>
    ''' For CTExpert or CTMillennium controls only, rebuilds the technology-file lists and then
    ''' writes back the value CLCodeValue held before, so the selection survives the new
    ''' enumeration. Or does not short-circuit, so SetLorvalorControl runs twice.
    ''' </summary>
    Public Shared Sub ResetTechnologyFileListLorvalor(ByRef BaseTech As BaseTech, ByVal CLCodeValue As Integer)
        If SetLorvalorControl(BaseTech) = espEDMMachine.espCTExpert Or SetLorvalorControl(BaseTech) = CTMillennium Then
            Dim TechFileName As String = BaseTech.GetValue(CLCodeValue).ToString()
            SetTechnologyFileListLorvalor(BaseTech)
            BaseTech.SetValue(CLCodeValue, TechFileName)
        End If
    End Sub

End Class
