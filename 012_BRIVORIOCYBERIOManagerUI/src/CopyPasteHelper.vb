''' <summary>
''' Moves data between the application and the Windows clipboard in two forms: a serializable
''' CustomClipboardObject that holds a list of Guids tagged with an ObjectType, and file-drop lists
''' of paths. The copy side stores the object under a data format named after the type's full name,
''' and the read side looks up that same name, so the two must stay in step. CanPasteCustom reads
''' the object back and checks its type. The temp-folder helpers build a per-application subfolder
''' under TEMP or TMP, which supplies temporary .prc file names and can be emptied. Pasting a
''' process step technology depends on the file-drop list holding at least one existing .prc file.
''' </summary>
Friend Class CopyPasteHelper


    ''' <summary>
    ''' Null input or an empty Ids list returns early, so the clipboard keeps whatever it held
    ''' before.
    ''' </summary>
    Friend Shared Sub CopyCustomClipboardObject(ByVal Obj As CustomClipboardObject)
        If Obj Is Nothing Then Exit Sub
        If Obj.Ids.Count = 0 Then Exit Sub
        ' GetFormat registers or looks up a format whose name is the type's full name, and
        ' GetCustomClipBoardObject reads with that same string.
        Dim SerializationFormat As System.Windows.Forms.DataFormats.Format = DataFormats.GetFormat(GetType(CustomClipboardObject).FullName)
        ' add the custom object to clipboard
        Dim _DataObject As IDataObject = New DataObject
        ' With autoConvert False, the object is offered only under this one format name.
        _DataObject.SetData(SerializationFormat.Name, False, Obj)
        ' A failure to clear, for example when another process holds the clipboard, is ignored and
        ' SetDataObject below still runs.
        Try
            Clipboard.Clear()
        Catch ex As Exception

        End Try
        ' Passing copy as False means the data does not stay on the clipboard after the
        ' application exits.
        Clipboard.SetDataObject(_DataObject, False)
    End Sub

    ''' <summary>
    ''' Returns True only for a stored object with at least one Id and a matching type; for example,
    ''' Ids copied as Key give False when asked for Process.
    ''' </summary>
    Friend Shared Function CanPasteCustom(ByVal objType As CustomClipboardObject.ObjectType) As Boolean
        Dim Obj As CustomClipboardObject = GetCustomClipBoardObject()
        If Obj Is Nothing Then Return False
        If Obj.Ids.Count = 0 Then Return False
        Return Obj.CustomObjectType = objType
    End Function

    ''' <summary>
    ''' Returns Nothing when the clipboard has no data under the custom format name.
    ''' </summary>
    Friend Shared Function GetCustomClipBoardObject() As CustomClipboardObject
        Dim ObjToPaste As CustomClipboardObject = Nothing
        ' Build the object containing what needs to be pasted
        Dim _DataObject As IDataObject = Clipboard.GetDataObject()
        Dim ClipboardFormat As String = GetType(CustomClipboardObject).FullName
        If _DataObject.GetDataPresent(ClipboardFormat) Then
            ObjToPaste = DirectCast(_DataObject.GetData(ClipboardFormat), CustomClipboardObject)
        End If
        Return ObjToPaste
    End Function

    ''' <summary>
    ''' Tries TEMP first and then TMP, and throws DirectoryNotFoundException with a resource message
    ''' when neither names an existing folder.
    ''' </summary>
    Friend Shared Function GetTempFolder() As String
        Dim TempFolder As String = ""

        TempFolder = Environment.GetEnvironmentVariable("TEMP")
        If System.IO.Directory.Exists(TempFolder) = False Then
            TempFolder = Environment.GetEnvironmentVariable("TMP")
        End If
        If System.IO.Directory.Exists(TempFolder) = False Then
            Throw New System.IO.DirectoryNotFoundException(My.Resources.String88)
        End If
        ' Example: if TEMP points to an existing folder X, the result is X\ESPRIT.CYBERIOManagerUI,
        ' created on first use.
        TempFolder &= "\ESPRIT.CYBERIOManagerUI"
        If System.IO.Directory.Exists(TempFolder) = False Then
            System.IO.Directory.CreateDirectory(TempFolder)
        End If
        Return TempFolder
    End Function

    ''' <summary>
    ''' Deletes only the files directly inside the folder and leaves subfolders alone; an exception
    ''' from Delete stops the loop.
    ''' </summary>
    Friend Shared Sub ClearClipboardTempFolder()
        Dim TempFolder As String = "", fi As System.IO.FileInfo
        TempFolder = GetTempFolder()
        If System.IO.Directory.Exists(TempFolder) = False Then Exit Sub
        Dim diTempfiles As New System.IO.DirectoryInfo(TempFolder)
        For Each fi In diTempfiles.GetFiles
            fi.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Replaces the clipboard content with a one-entry file-drop list; a missing file throws before
    ''' the clipboard is touched.
    ''' </summary>
    Friend Shared Sub CopyFileToClipboard(ByVal FileName As String)
        Dim filePs As New System.Collections.Specialized.StringCollection
        If System.IO.File.Exists(FileName) Then
            Clipboard.Clear()
            filePs.Add(FileName)
            Clipboard.SetFileDropList(filePs)
        Else
            Throw New System.IO.FileNotFoundException
        End If
    End Sub

    ''' <summary>
    ''' Does not check whether the paths exist before it clears and replaces the clipboard.
    ''' </summary>
    Friend Shared Sub CopyFilesToClipboard(ByVal Files As System.Collections.Specialized.StringCollection)
        Clipboard.Clear()
        Clipboard.SetFileDropList(Files)
    End Sub

    Public Shared Function GetTempPRCFileName() As String
        Dim TempFolder As String = ""
        TempFolder = GetTempFolder()
        ' The file name comes from Utilities.GetTempPath_FileName with extension "prc" and is
        ' placed in the application temp subfolder.
        TempFolder &= "\" & Utilities.GetTempPath_FileName("", "prc", True)
        Return TempFolder
    End Function

    ''' <summary>
    ''' Keeps paths whose extension is .prc in any letter case (e.g. "A.PRC") and that exist on
    ''' disk, and returns Nothing rather than an empty collection when none qualify.
    ''' </summary>
    Public Shared Function GetPRCFilesFromClipboard() As System.Collections.Specialized.StringCollection
        Dim sTemp As String
        Dim fileC As System.Collections.Specialized.StringCollection = Nothing
        If Clipboard.ContainsFileDropList Then
            Dim sEnum As System.Collections.Specialized.StringEnumerator = Clipboard.GetFileDropList().GetEnumerator
            While sEnum.MoveNext()
                sTemp = sEnum.Current
                If System.IO.Path.GetExtension(sTemp).ToLower = ".prc" Then
                    If System.IO.File.Exists(sTemp) = True Then
                        ' The collection is created only on the first match, so Nothing signals
                        ' that no file qualified.
                        If fileC Is Nothing Then
                            fileC = New System.Collections.Specialized.StringCollection
                        End If
                        fileC.Add(sTemp)
                    End If
                End If
            End While
        End If
        Return fileC
    End Function

    Friend Shared Function CanPasteProcessStepTechnology() As Boolean
        ' True when at least one existing .prc file is on the clipboard.
        Return GetPRCFilesFromClipboard() Is Nothing = False

    End Function

End Class

<Serializable()> _
Friend Class CustomClipboardObject
    Enum ObjectType
        Process
        Value
        Key
        FeatureType
    End Enum

    Private m_CustomObjectType As ObjectType
    Private m_Ids As List(Of System.Guid)

    Public Sub New()

    End Sub

    Public Sub New(ByVal Ids As List(Of System.Guid), ByVal objType As ObjectType)
        m_CustomObjectType = objType
        m_Ids = Ids
    End Sub

    Public Property CustomObjectType() As ObjectType
        Get
            Return m_CustomObjectType
        End Get
        Set(ByVal value As ObjectType)
            m_CustomObjectType = value
        End Set
    End Property

    Public Property Ids() As List(Of System.Guid)
        Get
            If m_Ids Is Nothing Then
                m_Ids = New List(Of System.Guid)
            End If
            Return m_Ids
        End Get
        Set(ByVal value As List(Of System.Guid))
            m_Ids = value
        End Set
    End Property
End Class
