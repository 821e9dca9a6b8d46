' Models code modules (each a class or an enum by CodeModuleType, built from code items) and the
' collection of them held by one rule module. Saving writes ESPRIT_RULE_DEFINITION_FILE, then the
' module header, then every item block. Clipboard copy and paste go through a RuleFiles folder
' under the user's temp directory. Copy and CopyAll empty that folder, save modules into it and
' put the paths on the clipboard. CanPaste accepts only a drop list whose first file lies in that
' folder; Paste then reloads the whole folder and adds the modules under unique names. Add and
' removal climb Parent to RuleModules to raise notifications.
Imports System
Imports System.Text
Imports BRIVORIO.CYBERIORuleProcessor.IxriRia
Imports System.Windows.Forms

Namespace Rules
    Public Class CodeModule
        Private m_Parent As CodeModules
        Private m_ESPRITCodeModule As Boolean

        Public Property Parent() As CodeModules
            Get
                Return m_Parent
            End Get
            Friend Set(ByVal Value As CodeModules)
                m_Parent = Value
            End Set
        End Property

        ''' <summary>
        ''' Writes Folder\Name.txt, so Folder C:\Rules and Name Main give C:\Rules\Main.txt. The
        ''' folder must already exist. An existing file is deleted first, and a failure there is
        ''' rethrown as a plain Exception that carries the path.
        ''' </summary>
        Public Sub SaveToFolder(ByVal Folder As String)
            If Not System.IO.Directory.Exists(Folder) Then
                Throw New System.IO.DirectoryNotFoundException("Directory not found!" + vbCrLf + vbCrLf + Folder)
            End If

            Dim strFile As String
            strFile = Folder & "\" & Name & ".txt"
            If System.IO.File.Exists(strFile) Then
                Try
                    System.IO.File.Delete(strFile)
                Catch ex As Exception
                    Throw New Exception("Unknown Error deleting file!" + vbCrLf + vbCrLf + strFile)
                End Try
            End If

            Dim FileNode As New StringBuilder
            FileNode.AppendLine("ESPRIT_RULE_DEFINITION_FILE")
            FileNode.AppendLine(GetFileNode)
            FileNode.AppendLine(CodeItems.GetFileNode)
            FileIO.WriteTextFile(strFile, FileNode.ToString, False)
        End Sub
        ''' <summary>
        ''' Same content as SaveToFolder, but to an exact path and without the folder check.
        ''' </summary>
        Public Sub SaveFile(ByVal FileName As String)
            If System.IO.File.Exists(FileName) Then
                Try
                    System.IO.File.Delete(FileName)
                Catch ex As Exception
                    Throw New Exception("Unknown Error deleting file!" + vbCrLf + vbCrLf + FileName)
                End Try
            End If

            Dim FileNode As New StringBuilder
            FileNode.AppendLine("ESPRIT_RULE_DEFINITION_FILE")
            FileNode.AppendLine(GetFileNode)
            FileNode.AppendLine(CodeItems.GetFileNode)
            FileIO.WriteTextFile(FileName, FileNode.ToString, False)
        End Sub

        ''' <summary>
        ''' Reads Parent.Parent.Name, so the module must be in a CodeModules attached to a
        ''' RuleModule. Unlike item blocks, these keys have a space after the colon; an enum module,
        ''' for example, gives CODE_MODULE_TYPE: 1.
        ''' </summary>
        Public Function GetFileNode() As String
            Dim FileNode As New StringBuilder
            FileNode.AppendLine("BEGIN_CODEMODULE")
            FileNode.AppendLine(Space(4) + "PARENT_RULE_MODULE_NAME: " + Parent.Parent.Name)
            FileNode.AppendLine(Space(4) + "CODE_MODULE_NAME: " + Name)
            FileNode.AppendLine(Space(4) + "CODE_MODULE_TYPE: " + CInt(Me.ModuleType).ToString)
            FileNode.AppendLine("END_CODEMODULE")
            Return FileNode.ToString
        End Function
        Private m_ModuleType As Constants.CodeModuleType
        Public Property ModuleType() As Constants.CodeModuleType
            Get
                Return m_ModuleType
            End Get
            Set(ByVal Value As Constants.CodeModuleType)
                m_ModuleType = Value
            End Set
        End Property
        Sub New(ByVal Name As String, ByVal ModuleType As Constants.CodeModuleType)
            m_Name = Name
            m_ModuleType = ModuleType
        End Sub
        Private m_Name As String
        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal Value As String)
                m_Name = Value
            End Set
        End Property
        Private m_Tag As Object
        Public Property Tag() As Object
            Get
                Return m_Tag
            End Get
            Set(ByVal Value As Object)
                m_Tag = Value
            End Set
        End Property
        Private mCodeItems As CodeItems
        Public Property CodeItems() As CodeItems
            Get
                ' Created on first read, and Parent is pointed back at this module on every read.
                ' That keeps the CodeItems-to-CodeModule link that CodeItems.Add and
                ' OnRemoveComplete climb.
                If mCodeItems Is Nothing Then
                    mCodeItems = New CodeItems
                End If
                mCodeItems.Parent = Me
                Return mCodeItems
            End Get
            Friend Set(ByVal Value As CodeItems)
                mCodeItems = Value
            End Set
        End Property
        Private m_RuleModule As RuleModule
        Public Property RuleModule() As RuleModule
            Get
                Return m_RuleModule
            End Get
            Friend Set(ByVal Value As RuleModule)
                m_RuleModule = Value
            End Set
        End Property
        Public Property ESPRITCodeModule() As Boolean
            Get
                Return m_ESPRITCodeModule
            End Get
            Friend Set(ByVal Value As Boolean)
                m_ESPRITCodeModule = Value
            End Set
        End Property
    End Class

    Public Class CodeModules
        Inherits System.Collections.CollectionBase

        Sub New()
            m_CanSave = True
        End Sub
        ''' <summary>
        ''' Saves each module to its own Name.txt in Folder; an exception from one module stops the
        ''' remaining saves.
        ''' </summary>
        Public Sub SaveFiles(ByVal Folder As String)
            Dim oRuleModule As CodeModule
            For Each oRuleModule In Me
                oRuleModule.SaveToFolder(Folder)
            Next
        End Sub
        ''' <summary>
        ''' Does nothing unless CanPaste passes. The clipboard list only serves as a non-empty
        ''' check: the modules themselves come from loading the whole temp folder with
        ''' RuleModules.LoadFolder and taking the first rule module's code modules. Each module is
        ''' renamed by GetUniqueName, so pasting Main where Main and Main(1) exist adds Main(2).
        ''' </summary>
        Public Sub Paste()
            If CanPaste() = False Then
                Exit Sub
            End If

            Dim RuleFileList As Specialized.StringCollection = Nothing
            Try
                ' A failed clipboard read is swallowed and leaves the list Nothing, which skips
                ' the paste.
                RuleFileList = Clipboard.GetFileDropList
            Catch ex As Exception
            End Try

            ' Read Rule From File(s) and Add it to cyrrent Module, asumming there is only one
            Dim RuleFilder As String = GetTempRuleFolder()
            If Not RuleFileList Is Nothing AndAlso RuleFileList.Count > 0 Then
                Dim oRuleModules As New RuleModules
                oRuleModules.LoadFolder(RuleFilder)
                If oRuleModules.Count > 0 AndAlso oRuleModules(0).CodeModules.Count > 0 Then
                    For Each oCodeModule As CodeModule In oRuleModules(0).CodeModules
                        Dim Name As String = GetUniqueName(oCodeModule.Name)
                        oCodeModule.Name = Name
                        oCodeModule.Parent = Me
                        ' Add assigns Parent again, raises the add notification and would throw on
                        ' a taken name; GetUniqueName has just picked a free one.
                        Add(oCodeModule)
                    Next
                End If
            End If
        End Sub
        ''' <summary>
        ''' Returns True only when the clipboard holds a drop list whose first path's folder equals
        ''' the temp RuleFiles folder, compared by full path ignoring case. GetTempRuleFolder ends
        ''' in a separator, so GetDirectoryName of it yields the folder itself. With TEMP set to
        ''' C:\Tmp, a file C:\Tmp\RuleFiles\Main.txt and the folder both give C:\Tmp\RuleFiles.
        ''' Calling this also creates that folder if it is missing.
        ''' </summary>
        Public Function CanPaste() As Boolean
            If Not System.Windows.Forms.Clipboard.ContainsFileDropList Then
                Return False
            End If

            Dim RuleFileList As Specialized.StringCollection = Nothing
            Try
                RuleFileList = Clipboard.GetFileDropList
            Catch ex As Exception
            End Try

            ' Read Rule From File(s) and Add it to cyrrent Module, asumming there is only one
            Dim RuleFilder As String = GetTempRuleFolder()
            If Not RuleFileList Is Nothing AndAlso RuleFileList.Count > 0 Then
                Dim di1 As New IO.DirectoryInfo(IO.Path.GetDirectoryName(RuleFileList(0)))
                Dim di2 As New IO.DirectoryInfo(IO.Path.GetDirectoryName(RuleFilder))
                If di1.FullName.ToLower.Equals(di2.FullName.ToLower) Then
                    Return True
                End If
            End If
            Return False
        End Function

        ''' <summary>
        ''' Empties the temp RuleFiles folder, saves this one module there as Name.txt and replaces
        ''' the clipboard with a one-path drop list, which is the shape CanPaste and Paste expect.
        ''' The module does not have to belong to this collection.
        ''' </summary>
        Public Sub Copy(ByVal oCodeModule As CodeModule)
            ClearTempRuleFolder()

            Clipboard.Clear()
            Dim RuleFileList As New System.Collections.Specialized.StringCollection
            Dim Folder As String = GetTempRuleFolder()
            Dim FilePath As String

            FilePath = Folder & "\" & oCodeModule.Name & ".txt"
            oCodeModule.SaveFile(FilePath)
            RuleFileList.Add(GetTempRuleFolder() & "\" & oCodeModule.Name & ".txt")
            System.Windows.Forms.Clipboard.SetFileDropList(RuleFileList)

        End Sub
        ''' <summary>
        ''' The drop list is set again after each save, so once the loop ends the clipboard lists
        ''' every saved file.
        ''' </summary>
        Public Sub CopyAll()
            ClearTempRuleFolder()

            Clipboard.Clear()
            Dim RuleFileList As New System.Collections.Specialized.StringCollection
            Dim Folder As String = GetTempRuleFolder()
            Dim FilePath As String
            For Each oCodeModule As CodeModule In Me
                FilePath = Folder & "\" & oCodeModule.Name & ".txt"
                oCodeModule.SaveFile(FilePath)
                RuleFileList.Add(FilePath)
                System.Windows.Forms.Clipboard.SetFileDropList(RuleFileList)
            Next
        End Sub
        ''' <summary>
        ''' Deletes only the files directly inside the folder and leaves subfolders alone; a file
        ''' that cannot be deleted makes FileInfo.Delete throw.
        ''' </summary>
        Private Sub ClearTempRuleFolder()
            Dim Folder As String = GetTempRuleFolder()
            If IO.Directory.Exists(Folder) Then
                Dim oDirectoryInfo As New System.IO.DirectoryInfo(Folder)
                For Each FileInfo As System.IO.FileInfo In oDirectoryInfo.GetFiles
                    FileInfo.Delete()
                Next
            End If
        End Sub
        ''' <summary>
        ''' Uses TEMP, falling back to TMP, and appends \RuleFiles\, creating the folder if needed;
        ''' TEMP C:\Tmp gives C:\Tmp\RuleFiles\. GetEnvironmentVariable returns Nothing for an unset
        ''' variable, and VB string = treats Nothing as equal to "", so an unset TEMP moves on to
        ''' TMP.
        ''' </summary>
        Private Function GetTempRuleFolder() As String
            GetTempRuleFolder = ""
            Try
                GetTempRuleFolder = System.Environment.GetEnvironmentVariable("TEMP")
            Catch ex As Exception
            End Try
            If GetTempRuleFolder = "" Then
                Try
                    GetTempRuleFolder = System.Environment.GetEnvironmentVariable("TMP")
                Catch ex As Exception
                End Try
            End If
            If GetTempRuleFolder = "" Then
                Throw New Exception("Cannot find temporary folder using system Environment Variable TMP or TEMP")
            End If

            GetTempRuleFolder += "\RuleFiles\"
            If Not System.IO.Directory.Exists(GetTempRuleFolder) Then
                Try
                    System.IO.Directory.CreateDirectory(GetTempRuleFolder)
                Catch ex As Exception
                    Throw ex
                End Try
            End If
        End Function

        ''' <summary>
        ''' Starts True in the constructor; the Friend property limits reads and writes to this
        ''' assembly.
        ''' </summary>
        Private m_CanSave As Boolean
        Friend Property CanSave() As Boolean
            Get
                Return m_CanSave
            End Get
            Set(ByVal Value As Boolean)
                m_CanSave = Value
            End Set
        End Property
        Private m_Parent As RuleModule
        Public Property Parent() As RuleModule
            Get
                Return m_Parent
            End Get
            Friend Set(ByVal Value As RuleModule)
                m_Parent = Value
            End Set
        End Property
        ' Default Property
        ' Allows you lose the name of the collection
        ' and use the ClassName(index) syntax instead
        Default Public Property Item(ByVal index As Integer) As CodeModule
            Get
                Return CType(List(index), CodeModule)
            End Get
            Set(ByVal value As CodeModule)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Follows the same pattern as CodeItems.Add, but three Parent levels up (CodeModules,
        ''' RuleModule, RuleModules): name check, Parent set, add notification, then List.Add. The
        ''' collection must already belong to a rule module inside a RuleModules.
        ''' </summary>
        Public Function Add(ByVal value As CodeModule) As Integer
            If Contains(value.Name) Then
                Throw New Exception("CodeModule with this name exists in the collection")
            End If
            value.Parent = Me
            value.Parent.Parent.Parent.FireOnAddCodeModuleEvent(value)

            Return List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As CodeModule) As Integer
            Return List.IndexOf(value)
        End Function
        ''' <summary>
        ''' Same name check, Parent assignment and notification as Add.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CodeModule)
            If Contains(value.Name) Then
                Throw New Exception("CodeModule with this name exists in the collection")
            End If
            value.Parent = Me
            value.Parent.Parent.Parent.FireOnAddCodeModuleEvent(value)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CodeModule)
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' Find gets Name untrimmed, so spaces around the argument prevent a match; an unknown name
        ''' is ignored.
        ''' </summary>
        Public Sub Remove(ByVal Name As String)
            Dim oCodeModule As CodeModule = Find(Name)
            If Not oCodeModule Is Nothing Then
                List.Remove(oCodeModule)
            End If
        End Sub
        Public Function Contains(ByVal value As CodeModule) As Boolean
            Contains = List.Contains(value)
        End Function
        Public Function Find(ByVal ByValCodeModuleName As String) As CodeModule
            Dim oCodeModule As CodeModule
            For Each oCodeModule In Me
                If LCase(oCodeModule.Name.Trim).Equals(LCase(ByValCodeModuleName)) Then
                    Return oCodeModule
                End If
            Next
            Return Nothing
        End Function
        Public Function Contains(ByVal CodeModuleName As String) As Boolean
            Return Find(Trim(CodeModuleName)) IsNot Nothing
        End Function
        Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
        End Sub
        Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
            ' No validation rules at this time.
        End Sub
        Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
            ' No validation rules at this time.
        End Sub
        ''' <summary>
        ''' After the module leaves the list, raises the delete notification on RuleModules and then
        ''' deletes Name.txt from its DefaultUserRulesFolder if the file exists. Any error in that
        ''' file step is swallowed, so the removal still stands.
        ''' </summary>
        Protected Overrides Sub OnRemoveComplete(ByVal index As Integer, ByVal value As Object)
            MyBase.OnRemoveComplete(index, value)
            Dim oCodeModule As CodeModule = CType(value, CodeModule)
            Parent.Parent.FireOnDeleteCodeModuleEvent(oCodeModule)
            Try
                Dim filePath As String = Parent.Parent.DefaultUserRulesFolder + "\" & oCodeModule.Name & ".txt"
                If IO.File.Exists(filePath) Then
                    IO.File.Delete(filePath)
                End If
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' Returns Nothing unless CM is this very instance in the collection. The copy is named by
        ''' GetCopyClassName and added while still empty, so its add notification fires before any
        ''' items exist; it is then marked as not an ESPRIT module. It receives a new CodeItem for
        ''' each source item with the same name, type, code and help strings; Tag values are not
        ''' carried over.
        ''' </summary>
        Public Function CreateCopy(ByVal CM As CodeModule) As CodeModule
            If Contains(CM) = False Then
                Return Nothing
            End If

            Dim CopyName As String = GetCopyClassName(CM.Name)
            Dim newCodeModule As New CodeModule(CopyName, CM.ModuleType)
            Add(newCodeModule)
            newCodeModule.ESPRITCodeModule = False

            For Each vbCodeModule As CodeItem In CM.CodeItems
                Dim vbCodeItem As New CodeItem(vbCodeModule.Name, vbCodeModule.CodeItemType, vbCodeModule.Code, vbCodeModule.HelpString1, vbCodeModule.HelpString2)
                newCodeModule.CodeItems.Add(vbCodeItem)
            Next
            Return newCodeModule
        End Function
        Private Function GetCopyClassName(ByVal Name As String) As String
            Dim Cnt As Integer
            Dim NewName As String = Name
            Cnt = 1
            ' With Main taken this tries Copy(1) of Main, then Copy(2) of Main, and so on, each
            ' time comparing names case-insensitively through Contains.
            While (Contains(NewName) = True)
                NewName = "Copy(" & CStr(Cnt) & ") of " & Name
                Cnt = Cnt + 1
            End While
            GetCopyClassName = NewName
        End Function
        Public Function GetUniqueName(ByVal Name As String) As String
            Dim Cnt As Integer
            Dim NewName As String = Name
            Cnt = 1
            ' Appends (n) to the original name, so Main gives Main(1), then Main(2); passing
            ' Main(1) while it exists gives Main(1)(1).
            While (Contains(NewName) = True)
                NewName = Name + "(" & CStr(Cnt) & ")"
                Cnt = Cnt + 1
            End While
            GetUniqueName = NewName
        End Function

        Private m_Tag As Object
        Public Property Tag() As Object
            Get
                Return m_Tag
            End Get
            Set(ByVal Value As Object)
                m_Tag = Value
            End Set
        End Property
        ' Use OnValidate to validate any action that affects the entire collection.
        Protected Overrides Sub OnValidate(ByVal value As Object)
            ' Make sure the value will be allowed in the collection.
            If Not GetType(CodeModule).IsAssignableFrom(value.GetType) Then
                ' CollectionBase calls OnValidate for values passed through List, so only
                ' CodeModule instances or subclasses get in.
                Throw New ArgumentException("value must be of type CodeModule.", "value")
            End If

        End Sub

    End Class

    ''' <summary>
    ''' GetFileNode writes these numbers into rule files with CInt, so renumbering them would change
    ''' what saved files mean.
    ''' </summary>
    Public Class Constants
        Public Enum CodeModuleType
            ClassModuleType = 0
            EnumModuleType = 1
        End Enum
        Public Enum CodeItemType
            PropertyCodeItem = 0
            MethodCodeItem = 1
            EnumItemCodeitem = 2
        End Enum
    End Class
End Namespace
