' Holds the top-level collection of rule modules and fills it from several sources: the enum types
' exported by a constants assembly, public members scanned from .bas files, and marker-delimited
' .txt rule definition files in an application folder and a user folder. Each rule module owns
' code modules, and each code module owns code items; the text-file loader looks modules up by
' case-insensitive name and merges into existing ones instead of adding duplicates. Add, Insert
' and removal raise add and delete events, and Friend methods let other types raise the code
' module and code item events through this collection. Rule modules flagged as ESPRIT modules are
' skipped by SaveUserFiles, so the order of loading decides what is later saved.
Option Explicit On

Namespace Rules
''' <summary>
''' Typed CollectionBase of RuleModule objects whose names are unique, compared after trimming and
''' ignoring case. Add and Insert enforce this, but the name and index setters replace entries
''' without checking names.
''' </summary>
Public Class RuleModules
    Inherits CollectionBase


    ''' <summary>
    ''' Add events are raised before the module enters the list, so a handler that reads the
    ''' collection does not yet see the new entry.
    ''' </summary>
    Public Event OnAddRuleModule(ByVal Sender As Object, ByVal e As RuleModuleEventArgs)
    Public Event OnAddCodeModule(ByVal Sender As Object, ByVal e As CodeModuleEventArgs)
    Public Event OnAddCodeItem(ByVal Sender As Object, ByVal e As CodeItemEventArgs)
    ''' <summary>
    ''' The rule module delete event is raised from OnRemoveComplete after removal; the code module
    ''' and code item delete events come only through the Friend methods below.
    ''' </summary>
    Public Event OnDeleteRuleModule(ByVal Sender As Object, ByVal e As RuleModuleEventArgs)
    Public Event OnDeleteCodeModule(ByVal Sender As Object, ByVal e As CodeModuleEventArgs)
    Public Event OnDeleteCodeItem(ByVal Sender As Object, ByVal e As CodeItemEventArgs)

    ''' <summary>
    ''' Friend, so other types in the same assembly can raise these events on this root collection
    ''' for changes deeper in the hierarchy.
    ''' </summary>
    Friend Sub FireOnDeleteRuleModuleEvent(ByVal oRuleModule As BRIVORIO.CYBERIORuleProcessor.Rules.RuleModule)
        RaiseEvent OnDeleteRuleModule(Me, New RuleModuleEventArgs(oRuleModule))
    End Sub
    Friend Sub FireOnDeleteCodeModuleEvent(ByVal oCodeModule As BRIVORIO.CYBERIORuleProcessor.Rules.CodeModule)
        RaiseEvent OnDeleteCodeModule(Me, New CodeModuleEventArgs(oCodeModule))
    End Sub
    Friend Sub FireOnDeleteCodeItemEvent(ByVal oCodeItem As BRIVORIO.CYBERIORuleProcessor.Rules.CodeItem)
        RaiseEvent OnDeleteCodeItem(Me, New CodeItemEventArgs(oCodeItem))
    End Sub
    Friend Sub FireOnAddRuleModuleEvent(ByVal oRuleModule As BRIVORIO.CYBERIORuleProcessor.Rules.RuleModule)
        RaiseEvent OnAddRuleModule(Me, New RuleModuleEventArgs(oRuleModule))
    End Sub
    Friend Sub FireOnAddCodeModuleEvent(ByVal oCodeModule As BRIVORIO.CYBERIORuleProcessor.Rules.CodeModule)
        RaiseEvent OnAddCodeModule(Me, New CodeModuleEventArgs(oCodeModule))
    End Sub
    Friend Sub FireOnAddCodeItemEvent(ByVal oCodeItem As BRIVORIO.CYBERIORuleProcessor.Rules.CodeItem)
        RaiseEvent OnAddCodeItem(Me, New CodeItemEventArgs(oCodeItem))
    End Sub
    ''' <summary>
    ''' Loads the application folder first, then the user folder, each as its own rule module named
    ''' from the string table. A second call throws, because Add rejects names that already exist.
    ''' </summary>
    Public Sub LoadVbModules()
        LoadModules(DefaultESPRITVBModulesFolder, Globals.Strings.Item("String12"))
        LoadModules(DefaultUserVBModulesFolder, Globals.Strings.Item("String13"))
    End Sub
    ''' <summary>
    ''' A missing folder is skipped silently, unlike LoadFolder, which throws. Every file with a
    ''' .bas extension, in any letter case, becomes one class-type code module under a new rule
    ''' module called Name.
    ''' </summary>
    Public Sub LoadModules(ByVal Folder As String, ByVal Name As String)
        If (Not System.IO.Directory.Exists(Folder)) Then
            Exit Sub
        End If
        Dim oDirInfo As New System.IO.DirectoryInfo(Folder)
        Dim oRuleModule As New CYBERIORuleProcessor.Rules.RuleModule(Name)
        Me.Add(oRuleModule)
        oRuleModule.Parent = Me
        ' Marks the module as ESPRIT-supplied, so SaveUserFiles will not write it back out.
        oRuleModule.ESPRITCodeModule = True
        Dim oFileInfo As System.IO.FileInfo
        For Each oFileInfo In oDirInfo.GetFiles
            If oFileInfo.Extension.ToLower = ".bas" Then
                ' The code module is named after the file without its extension, so "Geometry.bas"
                ' gives "Geometry"; other files in the folder are ignored.
                Dim oCodeModule As New CYBERIORuleProcessor.Rules.CodeModule(System.IO.Path.GetFileNameWithoutExtension(oFileInfo.FullName), CYBERIORuleProcessor.Rules.Constants.CodeModuleType.ClassModuleType)
                oCodeModule.Parent = oRuleModule.CodeModules
                oCodeModule.ESPRITCodeModule = True
                oRuleModule.CodeModules.Add(oCodeModule)

                ' These locals carry over from line to line, but each matched line reassigns every
                ' one of them before the item is built.
                Dim ItemName As String = ""
                Dim CodeItemType As BRIVORIO.CYBERIORuleProcessor.Rules.Constants.CodeItemType = Constants.CodeItemType.MethodCodeItem
                Dim OneLiner As String = ""
                Dim HelpString2 As String = ""
                Dim ItemDefinition As String = ""

                Dim Lines As ArrayList = IxriRia.FileIO.GetTextFileArray(oFileInfo.FullName)
                For Each sLine As String In Lines
                    ' A case-sensitive substring test anywhere in the line, so the keyword may
                    ' also be found inside a comment or a string. Private members and Property Let
                    ' or Set are not picked up.
                    If InStr(sLine, "Public Sub", CompareMethod.Binary) <> 0 Or InStr(sLine, "Public Function", CompareMethod.Binary) <> 0 Or InStr(sLine, "Public Property Get", CompareMethod.Binary) <> 0 Then
                        If InStr(sLine, "Public Property Get", CompareMethod.Binary) <> 0 Then
                            CodeItemType = Constants.CodeItemType.PropertyCodeItem
                        Else
                            CodeItemType = Constants.CodeItemType.MethodCodeItem
                        End If
                        ' Keeps the text up to the first ")", then strips the keyword and cuts at
                        ' "(". For example, "Public Function Area(r As Double) As Double 'help"
                        ' gives "Area". A matched line without "(" before its first ")" is skipped.
                        ItemName = Mid(sLine, 1, InStr(1, sLine, ")", CompareMethod.Binary))
                        ItemName = Replace(ItemName, "Public Sub ", "", 1, -1, CompareMethod.Binary)
                        ItemName = Replace(ItemName, "Public Function ", "", 1, -1, CompareMethod.Binary)
                        ItemName = Replace(ItemName, "Public Property Get ", "", 1, -1, CompareMethod.Binary)
                        If InStr(1, ItemName, "(", CompareMethod.Binary) = 0 Then Continue For
                        ItemName = Left(ItemName, InStr(1, ItemName, "(", CompareMethod.Binary) - 1)

                        ' Builds a signature with each parameter wrapped in << >>. For example,
                        ' "Public Function Area(ByVal r As Double, ByRef n As Integer)" becomes
                        ' "Area(<<r As Double>>,<< n As Integer>>)" once the keywords are stripped
                        ' and the markers inserted below.
                        ItemDefinition = Mid(sLine, 1, InStr(1, sLine, ")", CompareMethod.Binary))

                        ItemDefinition = Replace(ItemDefinition, "Public Sub ", "", 1, -1, CompareMethod.Binary)
                        ItemDefinition = Replace(ItemDefinition, "Public Function ", "", 1, -1, CompareMethod.Binary)
                        ItemDefinition = Replace(ItemDefinition, "Public Property Get ", "", 1, -1, CompareMethod.Binary)
                        ItemDefinition = Replace(ItemDefinition, "ByVal ", "", 1, -1, CompareMethod.Binary)
                        ItemDefinition = Replace(ItemDefinition, "ByRef ", "", 1, -1, CompareMethod.Binary)
                        ItemDefinition = Replace(ItemDefinition, ",", ">>,<<", 1, -1, CompareMethod.Binary)
                        ItemDefinition = Replace(ItemDefinition, "(", "(<<", 1, -1, CompareMethod.Binary)
                        ItemDefinition = Replace(ItemDefinition, ")", ">>)", 1, -1, CompareMethod.Binary)
                        ' An empty parameter list turns "Area()" into "Area(<<>>)"; removing
                        ' "<<>>" gives back "Area()".
                        ItemDefinition = Replace(ItemDefinition, "<<>>", "", 1, -1, CompareMethod.Binary)

                        ' Every "Public " is removed, and the text is cut before the first
                        ' apostrophe. For example, "Public Sub Clear() 'resets" gives "Sub Clear()
                        ' " with the trailing space kept.
                        OneLiner = Replace(sLine, "Public ", "", 1, -1, CompareMethod.Binary)
                        If InStr(1, OneLiner, "'", CompareMethod.Binary) > 0 Then
                            OneLiner = Mid(OneLiner, 1, InStr(1, OneLiner, "'", CompareMethod.Binary) - 1)
                        End If
                        ' The help text is everything after the first apostrophe, so the same
                        ' example gives "resets"; a line with no apostrophe gets an empty help
                        ' string.
                        If InStr(sLine, "'", CompareMethod.Binary) > 0 Then
                            HelpString2 = Mid(sLine, InStr(sLine, "'", CompareMethod.Binary) + 1)
                        Else
                            HelpString2 = ""
                        End If
                        ' Each matched line yields one code item, flagged and parented like its
                        ' module.
                        Dim oCodeItem As New CYBERIORuleProcessor.Rules.CodeItem(ItemName, CodeItemType, ItemDefinition, OneLiner, HelpString2)
                        oCodeItem.Parent = oCodeModule.CodeItems
                        oCodeItem.ESPRITCodeModule = True
                        oCodeModule.CodeItems.Add(oCodeItem)
                    End If
                Next sLine
            End If
        Next oFileInfo

    End Sub
    ''' <summary>
    ''' Reflects over the constants interop assembly under the program path. Each exported enum
    ''' becomes an enum-type code module, and each of its values becomes a code item, all under one
    ''' "ESPRIT Constants" rule module.
    ''' </summary>
    Public Sub LoadESPRITConstants()
        Dim sConstantFile As String = EspritInfo.CurrentPath & "\prog\Interop.EspritConstants.dll"
        ' Fails before anything is added when the assembly file is absent.
        If (Not System.IO.File.Exists(sConstantFile)) Then
            Throw New System.IO.FileNotFoundException("Missing file! " + vbCrLf + vbCrLf + sConstantFile)
        End If
        Dim oTypes() As System.Type

        'create rule module and add to collection
        Dim oRuleModule As New RuleModule("ESPRIT Constants")
        ' Calling this twice throws here, because the rule module name is already taken.
        If (Me.Contains(oRuleModule.Name)) Then Throw New Exception("ESPRIT Constants already loaded")
        Me.Add(oRuleModule)

        Dim ESPIndex As Integer
        Dim oCodeModule As CodeModule
        Dim oCodeItem As CodeItem
        Dim itemName As String
        Dim Definition As String
        Dim Help1 As String
        Dim Help2 As String
        Dim Value As Integer
        Try
            ' Only exported (public) types are examined; non-enum types are passed over.
            oTypes = System.Reflection.Assembly.LoadFile(sConstantFile).GetExportedTypes
            For ESPIndex = 0 To oTypes.Length - 1
                Try
                    If (oTypes(ESPIndex).IsEnum) Then

                        'look for existing module
                        oCodeModule = oRuleModule.CodeModules.Find(oRuleModule.Name)
                        ' A new module takes the enum's type name. CanSave is cleared on the
                        ' CodeModules collection so these generated modules are not saved as rule
                        ' files.
                        If (oCodeModule Is Nothing) Then
                            'add new module
                            oCodeModule = New CYBERIORuleProcessor.Rules.CodeModule(oTypes(ESPIndex).Name, Constants.CodeModuleType.EnumModuleType)
                            oRuleModule.CodeModules.CanSave = False
                            oRuleModule.CodeModules.Add(oCodeModule)
                        End If

                        ' Each enum value is converted to Integer for the loop, which is what the
                        ' help text shows.
                        For Each Value In [Enum].GetValues(oTypes(ESPIndex))
                            itemName = ""
                            Definition = ""
                            Help1 = ""
                            Help2 = ""
                            itemName = [Enum].GetName(oTypes(ESPIndex), Value)
                            Definition = [Enum].GetName(oTypes(ESPIndex), Value)
                            ' For a member Left with value 3, the name and the code are both
                            ' "Left", and the help string is "Left = 3".
                            Help2 = [Enum].GetName(oTypes(ESPIndex), Value) & " = " & Value.ToString

                            oCodeItem = Nothing
                            ' Two members with the same value give the same name from GetName, so
                            ' the second fails the Contains check and is not added twice.
                            If (Not oCodeModule.CodeItems.Contains(Definition)) Then
                                oCodeItem = New CodeItem(Definition, Constants.CodeItemType.EnumItemCodeitem, itemName, Help2, "")
                                oCodeModule.CodeItems.Add(oCodeItem)
                                oCodeItem.Parent = oCodeModule.CodeItems
                            End If
                        Next
                    End If

                Catch ex As Exception
                    Throw ex
                End Try
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' The two ESPRIT properties point at the application data area and the two User properties at
    ''' the per-user data area, for the VB module folder and the rules folder.
    ''' </summary>
    Public ReadOnly Property DefaultESPRITVBModulesFolder() As String
        Get
            Return EspritInfo.GetAppDataPath(EspritInfo.ESPRITDataPaths.KBMVBModulesFolder)
        End Get
    End Property
    Public ReadOnly Property DefaultESPRITRulesFolder() As String
        Get
            Return EspritInfo.GetAppDataPath(EspritInfo.ESPRITDataPaths.CYBERIORulesFolder)
        End Get
    End Property
    Public ReadOnly Property DefaultUserRulesFolder() As String
        Get
            Return EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.CYBERIORulesFolder)
        End Get
    End Property
    Public ReadOnly Property DefaultUserVBModulesFolder() As String
        Get
            Return EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.KBMVBModulesFolder)
        End Get
    End Property
    ''' <summary>
    ''' Loads the application rules folder, then sets the ESPRIT flag on every rule module, code
    ''' module and code item in the whole collection, not only those from that folder.
    ''' </summary>
    Public Sub LoadESPRITObjects()
        LoadFolder(DefaultESPRITRulesFolder)
        'set ESPRITcodeModule flag to true
        Dim oRuleModule As BRIVORIO.CYBERIORuleProcessor.Rules.RuleModule
        Dim oCodeModule As BRIVORIO.CYBERIORuleProcessor.Rules.CodeModule
        Dim oCodeItem As BRIVORIO.CYBERIORuleProcessor.Rules.CodeItem
        ' Whatever was loaded before this call is flagged too, including the constants and .bas
        ' modules, and so is excluded from SaveUserFiles.
        For Each oRuleModule In Me
            oRuleModule.ESPRITCodeModule = True
            For Each oCodeModule In oRuleModule.CodeModules
                oCodeModule.ESPRITCodeModule = True
                For Each oCodeItem In oCodeModule.CodeItems
                    oCodeItem.ESPRITCodeModule = True
                Next oCodeItem
            Next oCodeModule
        Next oRuleModule
    End Sub
    Public Sub LoadUserObjects()
        LoadFolder(DefaultUserRulesFolder)
    End Sub
    ''' <summary>
    ''' The order matters: if user objects were loaded before LoadESPRITObjects, they would be
    ''' flagged and never saved. A user file that names an ESPRIT rule module merges into that
    ''' flagged module. The constants step throws if the assembly is missing or already loaded.
    ''' </summary>
    Public Sub LoadAllObjects()
        LoadESPRITConstants()
        LoadVbModules()
        LoadESPRITObjects()
        LoadUserObjects()
    End Sub
    ''' <summary>
    ''' A missing folder throws. Each file is handed to LoadFile, which ignores non-.txt files, and
    ''' the first file that fails stops the loop with the earlier files already merged.
    ''' </summary>
    Public Sub LoadFolder(ByVal Folder As String)
        If (Not System.IO.Directory.Exists(Folder)) Then
            Throw New System.IO.DirectoryNotFoundException
        End If
        Dim oDirInfo As New System.IO.DirectoryInfo(Folder)
        Dim FileInfo As System.IO.FileInfo
        For Each FileInfo In oDirInfo.GetFiles
            LoadFile(FileInfo.FullName)
        Next FileInfo
    End Sub
    ''' <summary>
    ''' Returns Nothing for a non-.txt path without reading it. Otherwise it checks the file marker,
    ''' finds or creates the rule module and code module, then merges the code items, appending the
    ''' file name to any error.
    ''' </summary>
    Public Function LoadFile(ByVal FileName As String) As CodeModule
        If Not System.IO.Path.GetExtension(FileName.ToLower) = ".txt" Then Return Nothing
        If (Not System.IO.File.Exists(FileName)) Then
            Throw New System.IO.FileNotFoundException
        End If
        Dim Lines As New ArrayList
        Lines = IxriRia.FileIO.GetTextFileArray(FileName)
        ' The file must contain a line that reads ESPRIT_RULE_DEFINITION_FILE, ignoring case and
        ' surrounding spaces.
        If Not IsValidFile(Lines) Then
            Throw New Exception("Invalid File!" & vbCrLf & vbCrLf & FileName)
        End If
        Dim oCodeModule As CodeModule
        Try
            oCodeModule = CreateCodeModuleFromFileLines(Lines)
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & vbCrLf & FileName)
        End Try
        If oCodeModule Is Nothing Then
            Throw New Exception("Error adding Code Module" & vbCrLf & vbCrLf & FileName)
        End If
        Try
            ' Any failure while merging items is reported with the generic message and the file
            ' name; the inner message is not kept.
            CreateCodeItemsFromFileLines(Lines, oCodeModule)
        Catch ex As Exception
            Throw New Exception("Error adding Code Items" & vbCrLf & vbCrLf & FileName)
        End Try
        Return oCodeModule
    End Function
    Private m_Tag As Object
    ''' <summary>
    ''' Free slot for a caller's object; nothing in this class reads it.
    ''' </summary>
    Public Property Tag() As Object
        Get
            Return m_Tag
        End Get
        Set(ByVal Value As Object)
            m_Tag = Value
        End Set
    End Property
    ''' <summary>
    ''' Reads the header block between the module markers, then returns the named code module under
    ''' the named rule module, creating either one if it is not found.
    ''' </summary>
    Private Function CreateCodeModuleFromFileLines(ByVal FileLines As System.Collections.ArrayList) As CodeModule

        'get start and ending of code module definition
        Dim iBeginCodeModule As Integer = -1
        Dim iEndCodeModule As Integer = -1
        Dim I As Integer
        ' The loop does not stop at a match, so if a marker appears more than once, its last
        ' occurrence sets the bounds.
        For I = 0 To FileLines.Count - 1
            Dim sLine As String = CStr(FileLines.Item(I))
            If LCase(sLine).Trim.Equals(LCase("BEGIN_CODEMODULE")) Then
                iBeginCodeModule = I
            End If
            If LCase(sLine).Trim.Equals(LCase("END_CODEMODULE")) Then
                iEndCodeModule = I
            End If
        Next
        If iBeginCodeModule = -1 Then Throw New Exception("Invalid file, missing marker -> BEGIN_CODEMODULE")
        If iEndCodeModule = -1 Then Throw New Exception("Invalid file, missing marker -> END_CODEMODULE")

        Dim sModuleName As String = ""
        Dim sRuleModuleName As String = ""
        ' When no CODE_MODULE_TYPE line is present, the type stays at the enum's default value.
        Dim oCodeModuleType As BRIVORIO.CYBERIORuleProcessor.Rules.Constants.CodeModuleType

        ' The key prefixes are case-sensitive substring tests. For example,
        ' "PARENT_RULE_MODULE_NAME: Drilling" gives "Drilling", and a later line with the same key
        ' overwrites it.
        For I = iBeginCodeModule + 1 To iEndCodeModule - 1
            Dim sLine As String = CStr(FileLines.Item(I))
            If InStr(sLine, "PARENT_RULE_MODULE_NAME:") <> 0 Then
                sRuleModuleName = Replace(sLine, "PARENT_RULE_MODULE_NAME:", "").Trim
            End If
            If InStr(sLine, "CODE_MODULE_NAME:") <> 0 Then
                sModuleName = Replace(sLine, "CODE_MODULE_NAME:", "").Trim
            End If
            If InStr(sLine, "CODE_MODULE_TYPE:") <> 0 Then
                Try
                    ' The text after the key must convert to an integer, which is cast to
                    ' CodeModuleType; non-numeric text raises the "Invalid CODE_MODULE_TYPE"
                    ' error.
                    oCodeModuleType = CType(CInt(Replace(LCase(sLine), LCase("CODE_MODULE_TYPE:"), "").Trim), BRIVORIO.CYBERIORuleProcessor.Rules.Constants.CodeModuleType)
                Catch ex As Exception
                    Throw New Exception("Invalid CODE_MODULE_TYPE definition")
                End Try
            End If
        Next I

        If sRuleModuleName = "" Then Throw New Exception("Invalid PARENT_RULE_MODULE_NAME")
        If sModuleName = "" Then Throw New Exception("Invalid CODE_MODULE_NAME")

        Dim oRuleModule As CYBERIORuleProcessor.Rules.RuleModule
        ' Find compares names ignoring case, so "drilling" reuses an existing "Drilling" rule
        ' module.
        oRuleModule = Me.Find(sRuleModuleName)

        If (oRuleModule Is Nothing) Then
            Try
                oRuleModule = New BRIVORIO.CYBERIORuleProcessor.Rules.RuleModule(sRuleModuleName)
                Me.Add(oRuleModule)
            Catch ex As Exception
                Throw New Exception("Error adding rule module" & ex.Message)
            End Try
        End If
        Dim oCodeModule As CodeModule
        Try
            ' An existing code module is reused, and its items are merged by
            ' CreateCodeItemsFromFileLines.
            oCodeModule = oRuleModule.CodeModules.Find(sModuleName)
            If (oCodeModule Is Nothing) Then
                oCodeModule = New CodeModule(sModuleName, oCodeModuleType)
                oRuleModule.CodeModules.Add(oCodeModule)
            End If
        Catch ex As Exception
            Throw New Exception("Error adding code module" & ex.Message)
        End Try

        Return oCodeModule
    End Function
    ''' <summary>
    ''' Collects each block from a line containing BEGIN_CODEITEM through a line containing
    ''' END_CODEITEM, markers included, and turns it into an item. An item with a matching name is
    ''' updated in place; otherwise the new item is added.
    ''' </summary>
    Private Sub CreateCodeItemsFromFileLines(ByVal FileLines As ArrayList, ByVal oCodeModule As CodeModule)
        Dim oCodeItemEntries As New ArrayList
        Dim GetCodeItemEntries As Boolean = False
        For Each sLine As String In FileLines
            ' Both marker tests ignore case and match anywhere in the line; BEGIN clears what the
            ' previous block collected.
            If InStr(LCase(sLine), LCase("BEGIN_CODEITEM")) <> 0 Then
                GetCodeItemEntries = True
                oCodeItemEntries.Clear()
            End If
            If GetCodeItemEntries = True Then
                oCodeItemEntries.Add(sLine)
            End If
            If InStr(LCase(sLine), LCase("END_CODEITEM")) <> 0 Then
                GetCodeItemEntries = False
                Try
                    Dim oCodeItem As CYBERIORuleProcessor.Rules.CodeItem
                    oCodeItem = GetCodeItemFromCodeFileNode(oCodeItemEntries)
                    Dim oCodeItem2 As CYBERIORuleProcessor.Rules.CodeItem
                    ' A block with no NAME line yields Nothing, so reading Name fails here, and
                    ' LoadFile reports it as "Error adding Code Items".
                    oCodeItem2 = oCodeModule.CodeItems.Find(oCodeItem.Name)
                    If (oCodeItem2 Is Nothing) Then
                        oCodeModule.CodeItems.Add(oCodeItem)
                    Else
                        ' Merging copies the code, both help strings and the type, but keeps the
                        ' existing object, so references to it stay valid.
                        oCodeItem2.Code = oCodeItem.Code
                        oCodeItem2.HelpString1 = oCodeItem.HelpString1
                        oCodeItem2.HelpString2 = oCodeItem.HelpString2
                        oCodeItem2.CodeItemType = oCodeItem.CodeItemType
                    End If

                Catch ex As Exception
                    Throw New Exception(ex.Message)
                End Try
            End If
        Next sLine
    End Sub
    ''' <summary>
    ''' Parses one item block and returns Nothing when no name is found. The type defaults to
    ''' PropertyCodeItem when there is no TYPE line.
    ''' </summary>
    Private Function GetCodeItemFromCodeFileNode(ByVal Lines As ArrayList) As CodeItem
        Dim _Code As String = ""
        Dim _HelpString1 As String = ""
        Dim _HelpString2 As String = ""
        Dim _Name As String = ""
        Dim _Type As BRIVORIO.CYBERIORuleProcessor.Rules.Constants.CodeItemType = Constants.CodeItemType.PropertyCodeItem

        Dim I As Integer
        For I = 0 To Lines.Count - 1
            Dim sLine As String = CStr(Lines.Item(I))
            ' Every line in the block is tested, including lines inside the code and help
            ' sections, and the last line that contains "NAME:" or "TYPE:" wins.
            If InStr(sLine, "NAME:") <> 0 Then
                _Name = Replace(sLine, "NAME:", "").Trim
            End If
            If InStr(sLine, "TYPE:") <> 0 Then
                Try
                    _Type = CType(CInt(Replace(sLine, "TYPE:", "").Trim), BRIVORIO.CYBERIORuleProcessor.Rules.Constants.CodeItemType)
                Catch ex As Exception
                    Throw New Exception("Invalid TYPE definition for" & _Name)
                End Try
            End If
            ' The code lines up to END_CODE are trimmed and joined with no separator, so "  x = 1"
            ' followed by "  y = 2" becomes "x = 1y = 2". The help sections below are joined the
            ' same way.
            If sLine.Trim = "BEGIN_CODE" Then
                Dim n As Integer
                For n = I + 1 To Lines.Count - 1
                    If CStr(Lines.Item(n)).Trim = "END_CODE" Then Exit For
                    _Code &= CStr(Lines.Item(n)).Trim
                Next n
            End If
            If sLine.Trim = "BEGIN_HELPSTRING1" Then
                Dim n As Integer
                For n = I + 1 To Lines.Count - 1
                    If CStr(Lines.Item(n)).Trim = "END_HELPSTRING1" Then Exit For
                    _HelpString1 &= CStr(Lines.Item(n)).Trim
                Next n
            End If
            If sLine.Trim = "BEGIN_HELPSTRING2" Then
                Dim n As Integer
                For n = I + 1 To Lines.Count - 1
                    If CStr(Lines.Item(n)).Trim = "END_HELPSTRING2" Then Exit For
                    _HelpString2 &= CStr(Lines.Item(n)).Trim
                Next n
            End If
        Next I

        Dim oCodeItem As CodeItem = Nothing
        If (Not _Name = "") Then
            Dim ReplaceCarraigReturns As String = Replace(_Code, vbCrLf, "")
            ReplaceCarraigReturns = Replace(_Code, vbCr, "")
            ReplaceCarraigReturns = Replace(_Code, vbLf, "")
            oCodeItem = New CodeItem(_Name, _Type, ReplaceCarraigReturns, _HelpString1, _HelpString2)
        End If

        Return oCodeItem
    End Function
    ''' <summary>
    ''' Appends (1), (2) and so on until no rule module matches. For example, with "Rules" and
    ''' "Rules(1)" present, "Rules" gives "Rules(2)". The match ignores case and surrounding spaces.
    ''' </summary>
    Public Function GetUniqueName(ByVal Name As String) As String
        Dim Test As String = Name
        Dim I As Integer = 1
        Do Until Me.Contains(Test) = False
            Test = Name & "(" & I.ToString & ")"
            I += 1
        Loop
        Return Test
    End Function
    Private Function IsValidFile(ByVal FileLines As ArrayList) As Boolean
        For Each sLine As String In FileLines
            If LCase(sLine).Trim.Equals(LCase("ESPRIT_RULE_DEFINITION_FILE")) Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Writes only rule modules without the ESPRIT flag, into the user rules folder.
    ''' </summary>
    Public Sub SaveUserFiles()
        Dim oRuleModule As RuleModule
        For Each oRuleModule In Me
            If (Not oRuleModule.ESPRITCodeModule) Then
                oRuleModule.SaveFiles(DefaultUserRulesFolder)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Gets the module by case-insensitive name, or Nothing if there is none.
    ''' </summary>
    Default Public Property Item(ByVal RuleModuleName As String) As CYBERIORuleProcessor.Rules.RuleModule
        Get
            Return Find(RuleModuleName)
        End Get
        Set(ByVal Value As CYBERIORuleProcessor.Rules.RuleModule)
            ' Setting a name that does not exist does nothing. Setting one that exists replaces it
            ' in place with no name check, no Parent update and no add event.
            Dim ExistingValue As RuleModule = Find(RuleModuleName)
            If (Not ExistingValue Is Nothing) Then
                List(List.IndexOf(ExistingValue)) = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Only the stored name is trimmed, so callers are expected to pass a trimmed name, as
    ''' Contains(String) does.
    ''' </summary>
    Public Function Find(ByVal RuleModuleName As String) As RuleModule
        Dim oRuleModule As RuleModule
        For Each oRuleModule In Me
            If LCase(oRuleModule.Name.Trim).Equals(LCase(RuleModuleName)) Then
                Return oRuleModule
            End If
        Next
        Return Nothing
    End Function
    Default Public Property Item(ByVal index As Integer) As RuleModule
        Get
            Return CType(List(index), RuleModule)
        End Get
        Set(ByVal Value As RuleModule)
            List(index) = Value
        End Set
    End Property
    ''' <summary>
    ''' Rejects a duplicate name, takes ownership by setting Parent, raises the add event, then
    ''' appends the module and returns its index.
    ''' </summary>
    Public Function Add(ByVal value As RuleModule) As Integer
        If (Contains(value.Name)) Then
            Throw New Exception("RuleModule with this name exists in the collection")
        End If
        value.Parent = Me
        FireOnAddRuleModuleEvent(value)
        Return (List.Add(value))
    End Function
    Public Function IndexOf(ByVal value As RuleModule) As Integer
        Return (List.IndexOf(value))
    End Function
    ''' <summary>
    ''' Same checks and event as Add, but places the module at index.
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal value As RuleModule)
        If (Contains(value.Name)) Then
            Throw New Exception("RuleModule with this name exists in the collection")
        End If
        value.Parent = Me
        FireOnAddRuleModuleEvent(value)
        List.Insert(index, value)
    End Sub
    ''' <summary>
    ''' Removal passes through CollectionBase, so OnRemoveComplete raises the delete event
    ''' afterwards.
    ''' </summary>
    Public Sub Remove(ByVal value As RuleModule)
        List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As RuleModule) As Boolean
        Return (List.Contains(value))
    End Function
    Public Function Contains(ByVal RuleModuleName As String) As Boolean
        ' Trims the name before Find, so " Rules " matches "Rules".
        Return Find(Trim(RuleModuleName)) IsNot Nothing
    End Function
    ''' <summary>
    ''' These hooks are left empty; the add checks live in Add and Insert, and the index setter
    ''' raises no event.
    ''' </summary>
    Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
    End Sub
    Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
    End Sub
    Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
    End Sub
    ''' <summary>
    ''' The removed object is cast back to a RuleModule, which OnValidate guarantees, so that it can
    ''' be passed to the delete event.
    ''' </summary>
    Protected Overrides Sub OnRemoveComplete(ByVal index As Integer, ByVal value As Object)
        MyBase.OnRemoveComplete(index, value)
        Dim oRuleModule As RuleModule = CType(value, RuleModule)
        FireOnDeleteRuleModuleEvent(oRuleModule)
    End Sub
    ''' <summary>
    ''' CollectionBase runs this on add, insert, set and remove, so only a RuleModule or a subclass
    ''' can enter the list.
    ''' </summary>
    Protected Overrides Sub OnValidate(ByVal value As Object)
        If Not GetType(RuleModule).IsAssignableFrom(value.GetType) Then
            Throw New ArgumentException("value must be of type RuleModule.", "value")
        End If
    End Sub
End Class
End Namespace
