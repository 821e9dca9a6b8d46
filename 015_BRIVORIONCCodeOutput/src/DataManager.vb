' Holds the shared state of one NC code output session in module-level fields and offers helpers
' around it. Callers fill the name fields, and EvaluateName reads them to swap each angle-bracket
' token in a template for its current value. InitializePostList and InitEspritNcOutput convert
' between Esprit's NCOutputs and this add-in's NcOutputItem objects in both directions. The other
' helpers validate names, paths and post processor files. PostsDirectory, EditorPath and
' DefaultPostProcessorFolder all need espritApp to be assigned first.
Imports System.Windows.Forms
Imports System.IO
Imports Esprit
Imports BRIVORIO.NCCodeOutput.Managers

Public Module DataManager

    '=====================General Applicaiton Data in the Xml=================================================
    Public espritApp As Esprit.Application
    Public DocumentDirectory As String = String.Empty 'the first part of the fullpath, the folder where the esprit document (drawing) is located 
    Public DocumentName As String = String.Empty
    Public ProgramName As String = String.Empty
    Public ProgramNumber As String = String.Empty
    Public NcCodeDirectory As String = String.Empty
    Public NcFileName As String = String.Empty
    Public Index As String = String.Empty
    Public MachineName As String = String.Empty

    'COMOBJECT dependent
    Private _PostsDirectory As String = String.Empty
    Private _editorPath As String = String.Empty
    ''' <summary>
    ''' Each read queries the Esprit configuration again and overwrites the backing field, so a
    ''' value given to the setter holds only until the next read.
    ''' </summary>
    Public Property PostsDirectory() As String
        Get
            _PostsDirectory = espritApp.Configuration.GetFileDirectory(EspritConstants.espFileType.espFileTypePostProcessor)
            Return _PostsDirectory
        End Get
        Set(ByVal value As String)
            _PostsDirectory = value
        End Set
    End Property

    ''' <summary>
    ''' Works the same way as PostsDirectory but returns the NC editor directory, so a value given
    ''' to the setter is replaced on the next read.
    ''' </summary>
    Public Property EditorPath() As String
        Get
            _editorPath = espritApp.Configuration.GetFileDirectory(EspritConstants.espFileType.espFileTypeNCEditor)
            Return _editorPath
        End Get
        Set(ByVal value As String)
            _editorPath = value
        End Set
    End Property

    ''' <summary>
    ''' Splits searchPattern on commas and runs one search per piece, so "*.nc,*.txt" runs two
    ''' searches. The list is re-sorted after each search, which leaves the result in alphabetical
    ''' order. A folder that does not exist gives an empty array rather than an exception.
    ''' </summary>
    Public Function GetFiles(path As String, searchPattern As String, searchOption As System.IO.SearchOption) As String()
        Dim fileList As New List(Of String)
        If Directory.Exists(path) Then
            Dim searchPatterns As String() = searchPattern.Split(New Char() {","c})
            Dim pattern As String
            For Each pattern In searchPatterns
                fileList.AddRange(Directory.GetFiles(path, pattern, searchOption))
                fileList.Sort() 'sort the files alphabetically
            Next
        End If
        Return fileList.ToArray()
    End Function

    ''' <summary>
    ''' These are the tokens EvaluateName recognizes in name templates. Each must stay distinct,
    ''' because GetCurrentKeyValueMap adds them to a Hashtable and Hashtable.Add throws on a
    ''' duplicate key.
    ''' </summary>
    Public DocumentDirectoryKey As String = "<DocumentDirectory>"
    Public NcCodeDirectoryKey As String = "<NCCodeDirectory>"
    Public DocumentNameKey As String = "<DocumentName>"
    Public ProgramNameKey As String = "<ProgramName>"
    Public ProgramNumberKey As String = "<ProgramNumber>"
    Public MachineNameKey As String = "<MachineName>"
    Public PostProcessorKey As String = "<PostProcessorName>"
    Public DateDMYKey As String = "<DateDDMMYY>"
    Public DateMDYKey As String = "<DateMMDDYY>"
    Public TimeHMSKey As String = "<TimeHHMMSS>"
    Public TimeHMKey As String = "<TimeHHMM>"

#Region "Evaluator (fileName)"
    ''' <summary>
    ''' Replaces every occurrence of each known token with its value. For example,
    ''' "&lt;ProgramName&gt;_&lt;PostProcessorName&gt;" with ProgramName "Part1" and postShortName
    ''' "Mill" becomes "Part1_Mill". Text outside the tokens is kept as typed, and unknown tokens
    ''' stay unchanged.
    ''' </summary>
    Public Function EvaluateName(nameToEvaluate As String, ByVal postShortName As String) As String
        Dim evaluatedFileName As String = String.Empty
        evaluatedFileName = nameToEvaluate

        Dim keyValue As Hashtable = GetCurrentKeyValueMap(postShortName, 0)

        If Not keyValue Is Nothing AndAlso keyValue.Count > 0 Then
            Dim kEnumerator As System.Collections.IEnumerator = keyValue.Keys.GetEnumerator()

            While kEnumerator.MoveNext()
                nameToEvaluate = nameToEvaluate.Replace(kEnumerator.Current, keyValue(kEnumerator.Current))
            End While
        End If

        evaluatedFileName = nameToEvaluate

        Return evaluatedFileName
    End Function

    ''' <summary>
    ''' Builds a fresh map on every call, so the date and time tokens reflect the moment of
    ''' evaluation. Dates and times use dashes, which keeps the results usable inside file names,
    ''' where slashes and colons are not allowed.
    ''' </summary>
    Private Function GetCurrentKeyValueMap(ByVal postName As String, ByVal postIndex As String) As Hashtable
        Dim keyMap As New Hashtable()
        keyMap.Add(DocumentDirectoryKey, DocumentDirectory)
        keyMap.Add(NcCodeDirectoryKey, NcCodeDirectory)
        keyMap.Add(ProgramNameKey, ProgramName)
        keyMap.Add(ProgramNumberKey, ProgramNumber)
        keyMap.Add(DocumentNameKey, DocumentName)
        keyMap.Add(PostProcessorKey, postName)
        keyMap.Add(MachineNameKey, MachineName)
        keyMap.Add(DateDMYKey, DateTime.Now.ToString("dd-MM-yyyy"))
        keyMap.Add(TimeHMSKey, DateTime.Now.ToString("HH-mm-ss"))
        keyMap.Add(DateMDYKey, DateTime.Now.ToString("MM-dd-yyyy"))
        keyMap.Add(TimeHMKey, DateTime.Now.ToString("HH-mm"))

        Return keyMap
    End Function
#End Region

#Region "methods"
    ''' <summary>
    ''' Copies an NcOutputItem into a new Esprit.NCOutput, adding each post processor file in list
    ''' order. A Nothing item yields an NCOutput that keeps its default settings.
    ''' </summary>
    Public Function InitEspritNcOutput(ByVal p As NcOutputItem) As NCOutput
        Dim NcOutput As Esprit.NCOutput = New Esprit.NCOutput()
        If Not p Is Nothing Then
            'COMOBJECT dependent
            Dim post As String
            For Each post In p.PostsList
                NcOutput.AddPostProcessorFile(post) ' <post name & action>
            Next
            NcOutput.Enabled = p.Enabled    '= <Enabled>
            NcOutput.NCFileName = p.NcFileName '<NCCodeFile>
            NcOutput.NCFileFolder = p.NcFileFolder
            NcOutput.NCFileExtension = p.NcFileExtension
        End If

        Return NcOutput
    End Function

    'sorted ncoutputs in manager from .esp file
    Public Function InitializePostList(ByVal pp As Esprit.NCOutputs) As BRIVORIO.NCCodeOutput.Managers.NCOutputs
        ' Does the reverse of InitEspritNcOutput, building one NcOutputItem per Esprit output in
        ' the collection's order.
        Dim ncOuputs As New BRIVORIO.NCCodeOutput.Managers.NCOutputs
        Dim ncOutputsCount As Integer = pp.Count
        If ncOutputsCount > 0 Then
            ' Esprit's collection is indexed from 1, so the loop runs from 1 to Count inclusive.
            For e As Integer = 1 To ncOutputsCount
                Dim ncOutput As New BRIVORIO.NCCodeOutput.Managers.NcOutputItem

                For Each post As String In pp(e).PostProcessorFileNames
                    ncOutput.PostsList.Add(post)
                Next
                ncOutput.Enabled = pp(e).Enabled 'NCode action <Enabled>
                ncOutput.NcFileName = pp(e).NCFileName  '<NcFileName>
                ncOutput.NcFileFolder = pp(e).NCFileFolder
                ncOutput.NcFileExtension = pp(e).NCFileExtension
                ncOuputs.Add(ncOutput)
            Next
        End If

        Return ncOuputs
    End Function

    ''' <summary>
    ''' Checks only for characters that Path.GetInvalidFileNameChars rejects. These include the
    ''' directory separators, so a full path containing backslashes fails. A Nothing name throws.
    ''' </summary>
    Public Function ValidatePathName(ByVal name As String) As Boolean
        If (name.IndexOfAny(Path.GetInvalidFileNameChars) > -1) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Applies the same character check as ValidatePathName plus a 260-character cap on the whole
    ''' name. A name of exactly 260 characters still passes.
    ''' </summary>
    Public Function ValidateFileName(ByVal name As String) As Boolean
        'max length
        If (name.Length > 260) Then
            Return False
        End If
        'invalid characters
        If (name.IndexOfAny(Path.GetInvalidFileNameChars) > -1) Then
            Return False
        End If

        Return True
    End Function

    'postprocessor folder
    Public Function DefaultPostProcessorFolder()
        ' Reads the post processor folder from Esprit, stores it through PostsDirectory and
        ' returns it. The function has no declared return type, so callers receive the value as
        ' Object.
        Dim path As String = espritApp.Configuration.GetFileDirectory(EspritConstants.espFileType.espFileTypePostProcessor)
        PostsDirectory = path
        Return path
    End Function

    ''' <summary>
    ''' Shows an OK/Cancel box captioned with the NCCodeOutput resource string, with an exclamation
    ''' icon by default. It returns the chosen button so callers can branch on Cancel.
    ''' </summary>
    Public Function Message(ByVal messageText As String, Optional icon As MessageBoxIcon = MessageBoxIcon.Exclamation) As DialogResult
        Return MessageBox.Show(messageText, My.Resources.NCCodeOutput, MessageBoxButtons.OKCancel, icon)
    End Function

    ''' <summary>
    ''' Returns False for Nothing, or as soon as one listed post file is missing from
    ''' PostsDirectory. An item with an empty list passes. PostsDirectory is re-read from Esprit on
    ''' every pass of the loop.
    ''' </summary>
    Public Function HasValidPostFiles(ByVal item As NcOutputItem) As Boolean
        Dim isTheFolderValid As Boolean = True

        If Not item Is Nothing Then

            For Each p As String In item.PostsList
                If Not File.Exists(PostsDirectory + "/" + p) Then
                    isTheFolderValid = False
                    Exit For
                End If
            Next
        Else
            isTheFolderValid = False
        End If

        Return isTheFolderValid
    End Function


    ''' <summary>
    ''' A path whose root matches a DriveInfo drive name, such as "C:\", passes. A UNC path passes
    ''' only if its "\\server\share" root exists. Every other path returns True, including a
    ''' relative path, whose root is empty. Any exception returns False, for example from illegal
    ''' characters in GetPathRoot.
    ''' </summary>
    Public Function ValidFilePath(ByVal filePath As String) As Boolean

        Try
            Dim drives = DriveInfo.GetDrives().ToList()
            Dim availableDrives As New List(Of String)
            For Each drive As DriveInfo In drives
                availableDrives.Add(drive.Name)
            Next

            Dim rootS As String = Path.GetPathRoot(filePath)

            If availableDrives.Contains(rootS) Then
                Return True
            ElseIf filePath.StartsWith("\\") Then
                Dim serverName = Path.GetPathRoot(filePath)
                Return Directory.Exists(serverName)
            Else
                Return True
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

End Module
