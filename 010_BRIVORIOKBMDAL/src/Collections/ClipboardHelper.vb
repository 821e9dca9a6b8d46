Imports System.IO
Imports System.Windows.Forms

Namespace Collections
Public Class ClipboardHelper
    Public Shared Sub SetCustomClipboardObject(ByVal Obj As Object)
        If Obj Is Nothing Then Return
        ' The format is named after the type's full name, which GetCustomClipBoardObject uses for
        ' the lookup.
        Dim f As DataFormats.Format = DataFormats.GetFormat(Obj.GetType.FullName)
        Dim o As IDataObject = New DataObject
        ' With autoConvert False, the data is offered only in this format.
        o.SetData(f.Name, False, Obj)
        Try
            ' A failed Clear, for example while another process holds the clipboard, is ignored.
            ' SetDataObject below can still throw.
            Clipboard.Clear()
        Catch ex As Exception

        End Try
        ' copy False: the data stays on the clipboard only while this application runs.
        Clipboard.SetDataObject(o, False)
    End Sub

    Public Shared Function GetCustomClipBoardObject(ByVal ObjType As Type) As Object
        Dim o As Object = Nothing
        Dim d As IDataObject = Clipboard.GetDataObject
        Dim typename As String = ObjType.FullName
        If d.GetDataPresent(typename) Then
            o = d.GetData(typename)
        End If
        ' Returns the object only when its runtime type is exactly ObjType. Other data gives
        ' Nothing.
        If (Not o Is Nothing) AndAlso o.GetType.Equals(ObjType) Then Return o
        Return Nothing
    End Function

    Public Shared Function GetCYBERIOTempFolder() As String
        Dim TempPath As String = ""
        ' TEMP is tried first, then TMP. The call throws if neither names an existing folder. The
        ' ESPRIT.KBMDAL subfolder is created on demand.
        TempPath = System.Environment.GetEnvironmentVariable("TEMP")
        If Not Directory.Exists(TempPath) Then
            TempPath = System.Environment.GetEnvironmentVariable("TMP")
        End If
        If Not Directory.Exists(TempPath) Then
            Throw New DirectoryNotFoundException(Globals.Strings("String20"))
        End If
        TempPath &= "\ESPRIT.KBMDAL"

        If Not Directory.Exists(TempPath) Then
            Directory.CreateDirectory(TempPath)
        End If

        Return TempPath

    End Function

    Public Shared Sub ClearCYBERIOTempFolder()
        Dim TempPath As String = GetCYBERIOTempFolder()
        If Not Directory.Exists(TempPath) Then Exit Sub
        Dim TempDirInfo As New DirectoryInfo(TempPath)
        ' Only top-level files are deleted. Subfolders are left alone.
        For Each f As FileInfo In TempDirInfo.GetFiles
            Try
                f.Delete()
            Catch ex As Exception
                'This file probably can not be deleted because it is in use. We will just ignore it because it will get deleted on the next call.
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Throws FileNotFoundException when the file is missing. The clipboard is cleared only when
    ''' the file exists.
    ''' </summary>
    Public Shared Sub CopyFileToClipboard(ByVal FileName As String)
        Dim SC As New System.Collections.Specialized.StringCollection
        If File.Exists(FileName) Then
            Clipboard.Clear()
            SC.Add(FileName)
            Clipboard.SetFileDropList(SC)
        Else
            Throw New FileNotFoundException
        End If
    End Sub

    Public Shared Sub CopyFilesToClipboard(ByVal Files As System.Collections.Specialized.StringCollection)
        ' Errors are ignored. If SetFileDropList fails after Clear, the clipboard is left empty.
        Try
            Clipboard.Clear()
            Clipboard.SetFileDropList(Files)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns a unique file path for a temporary file.
    ''' </summary>
    ''' <param name="Prefix">If set, the temp file will be prefixed with this string.</param>
    ''' <param name="Extension">The extension of the temp file.</param>
    ''' <param name="bReturnFileNameOnly">If true, the return value will contain the file name only. Otherwise, the full path is returned.</param>
    ''' <returns></returns>
    Public Shared Function GetUniqueTempFileName(ByVal Prefix As String, ByVal Extension As String, ByVal bReturnFileNameOnly As Boolean) As String
        ' A leading dot is stripped, so ".etl" and "etl" give the same result.
        If Mid$(Extension, 1, 1) = "." Then Extension = Mid$(Extension, 2)

        ' GetTempFileName creates an empty .tmp file, which is deleted again. Only its generated
        ' name is reused, with the new extension. For example, tmp1A2B.tmp with prefix "T" and
        ' extension "etl" becomes T_tmp1A2B.etl.
        Dim UniquePath As String = Path.GetTempFileName()
        File.Delete(UniquePath)
        Dim TempDir As String = Path.GetDirectoryName(UniquePath)
        UniquePath = Path.GetFileName(UniquePath)
        If bReturnFileNameOnly Then
            UniquePath = IIf(Prefix = "", "", Prefix & "_") & Path.ChangeExtension(UniquePath, Extension)
        Else
            UniquePath = TempDir & "\" & IIf(Prefix = "", "", Prefix & "_") & Path.ChangeExtension(UniquePath, Extension)
        End If
        Return UniquePath
    End Function

    Public Shared Function GetUniqueTechFileName(ByVal bIsToolFile As Boolean) As String
        Dim TempDir As String = GetCYBERIOTempFolder()

        ' Only the name comes from the system temp folder. The path points into the KBMDAL folder,
        ' for example ...\ESPRIT.KBMDAL\tmp1A2B.prc.
        TempDir &= "\" & GetUniqueTempFileName("", IIf(bIsToolFile, "etl", "prc"), True)
        Return TempDir
    End Function


    ''' <summary>
    ''' Returns Nothing when the clipboard holds no existing .prc or .etl file. Extensions are
    ''' matched case-insensitively.
    ''' </summary>
    Public Shared Function GetTechFilesFromClipboard(ByVal bIncludeETLFiles As Boolean) As Specialized.StringCollection
        Dim FileCollection As Specialized.StringCollection = Nothing

        If Clipboard.ContainsFileDropList() Then
            Dim FilePath As String

            For Each FilePath In Clipboard.GetFileDropList()
                Select Case Path.GetExtension(FilePath).ToLower
                    Case ".prc"
                        If File.Exists(FilePath) Then
                            If FileCollection Is Nothing Then FileCollection = New Specialized.StringCollection
                            FileCollection.Add(FilePath)
                        End If
                    Case ".etl"
                        If File.Exists(FilePath) Then
                            ' An existing .etl file still creates the collection even when ETL
                            ' files are excluded. So the result can be an empty collection rather
                            ' than Nothing.
                            If FileCollection Is Nothing Then FileCollection = New Specialized.StringCollection
                            If bIncludeETLFiles Then FileCollection.Add(FilePath)
                        End If
                End Select
            Next
        End If
        Return FileCollection
    End Function

    ''' <summary>
    ''' Names are compared case-insensitively. Each clash moves to the next candidate: "Copy of X",
    ''' then "Copy(1) of X", "Copy(2) of X" and so on. For example, with "Mill" and "Copy of Mill"
    ''' in List, "Mill" returns "Copy(1) of Mill".
    ''' </summary>
    Public Shared Function GetUniqueName(ByRef List As List(Of String), ByVal Name As String) As String
        Dim LoopCtr As Integer = 0
        Dim Seed As String = Name
        Dim Duplicate As Boolean
        Do
            Duplicate = False
            For Each n As String In List
                If String.Compare(n, Name, True) = 0 Then
                    If LoopCtr = 0 Then
                        Name = "Copy of " & Seed
                    Else
                        Name = "Copy(" & LoopCtr.ToString & ") of " & Seed
                    End If
                    LoopCtr += 1
                    Duplicate = True
                    Exit For
                End If

            Next

            ' The original name returned here may still clash with an entry, and it is not added
            ' to List.
            If LoopCtr > 2000 Then
                'If there are too many duplicate names, we will stop at that point and return the original name.
                'This application was designed expecting less than 2000 entries.
                Return Seed
            End If

            If Not Duplicate Then
                ' List is changed in place, but only when a new name was made. A name that was
                ' already unique is returned without being added.
                If String.Compare(Name, Seed, True) <> 0 Then List.Add(Name)
                Return Name
            End If

        Loop
    End Function

End Class
End Namespace
