' Shared helpers for cleaning file names, reading and writing text files, showing the common
' Windows Forms dialogs, listing directory trees and building temporary file names. All text reads
' and writes use Encoding.Default, so a file written by WriteTextFile reads back unchanged through
' GetTextFile and GetTextFileArray. The dialog helpers show a modal dialog over the owner form and
' return an empty string when the user cancels or picks nothing. GetFiles relies on GetDirectories
' to collect the whole tree first. The GetTempFileName overloads funnel into two bodies that
' borrow a unique name from the system temp folder.
Imports System.IO

Namespace IxriRia
    Public Class FileIO
        ''' <summary>
        ''' Keeps everything up to the last backslash as the folder, strips reserved characters from
        ''' the rest, then trims spaces at both ends of the name. For "C:\out\a?b:c .txt " the
        ''' folder is "C:\out\" and the name becomes "abc .txt". With no backslash, InStrRev returns
        ''' 0, the folder part is empty and the whole input is cleaned.
        ''' </summary>
        Public Shared Function ValidateFileName(ByVal FileName As String) As String
            Dim sChars(8) As String

            sChars(0) = "\"
            sChars(1) = "/"
            sChars(2) = ":"
            sChars(3) = "*"
            sChars(4) = "?"
            sChars(5) = """"
            sChars(6) = "<"
            sChars(7) = ">"
            sChars(8) = "|"

            Dim sPath As String

            sPath = Mid(FileName, 1, InStrRev(FileName, "\"))


            Dim sNewFilename As String

            sNewFilename = Mid(FileName, InStrRev(FileName, "\") + 1)

            Dim i As Integer
            ' Starting at 1 skips the backslash in slot 0, which cannot occur in the name because
            ' the split was made at the last backslash.
            For i = 1 To sChars.GetUpperBound(0)
                sNewFilename = Replace(sNewFilename, sChars(i), "")
            Next i
            ValidateFileName = sPath + Trim(sNewFilename)

        End Function
        Public Shared Sub WriteTextFile(ByVal Filename As String, ByVal sContents As String, ByVal append As Boolean)
            Dim sr As StreamWriter = Nothing

            ' Opening is kept apart from writing, so the Finally below runs only once a writer
            ' exists; an open failure is rethrown unchanged.
            Try
                sr = New System.IO.StreamWriter(Filename, append, System.Text.Encoding.Default)
            Catch ex As Exception
                Throw
            End Try

            Try
                sr.Write(sContents)
            Finally
                sr.Close()
            End Try
            sr = Nothing

        End Sub
        Public Shared Function GetTextFile(ByVal Filename As String) As String
            Dim sr As System.IO.StreamReader

            sr = New System.IO.StreamReader(Filename, System.Text.Encoding.Default)

            GetTextFile = sr.ReadToEnd()

            sr.Close()
            sr = Nothing

        End Function
        Public Shared Function GetTextFileArray(ByVal Filename As String) As ArrayList
            Dim sr As System.IO.StreamReader

            sr = New System.IO.StreamReader(Filename, System.Text.Encoding.Default)

            GetTextFileArray = New ArrayList

            ' Peek returns -1 at the end of the stream, so an empty file gives an empty list, and
            ' each element is one line without its line terminator.
            Do While sr.Peek >= 0
                GetTextFileArray.Add(sr.ReadLine())
            Loop

            sr.Close()
            sr = Nothing

        End Function


        Public Shared Function GetFolder(ByVal Owner As System.Windows.Forms.Form, ByVal Title As String, ByVal Folder As String) As String

            Dim fBrowser As New System.Windows.Forms.FolderBrowserDialog()
            Dim ex As Exception


            With fBrowser
                ' A starting folder that the dialog rejects is ignored rather than stopping the
                ' call.
                Try
                    .SelectedPath = Folder
                Catch ex
                End Try
                .Description = Title
            End With

            Dim result As System.Windows.Forms.DialogResult = fBrowser.ShowDialog(Owner)

            ' Cancel, or OK with no selection, falls through to the empty string.
            If result = DialogResult.OK Then
                If fBrowser.SelectedPath <> "" Then
                    Return fBrowser.SelectedPath
                End If
            End If


            Return ""

        End Function
        Public Shared Function GetSaveFileName(ByVal Owner As System.Windows.Forms.Form, ByVal Title As String, ByVal Filter As String, ByVal Filename As String) As String
            Dim fBrowser As New System.Windows.Forms.SaveFileDialog

            GetSaveFileName = String.Empty

            With fBrowser
                .AddExtension = True
                .FileName = Filename
                .Filter = Filter
                .Title = Title
                .FilterIndex = 0
            End With

            Dim result As System.Windows.Forms.DialogResult = fBrowser.ShowDialog(Owner)

            If result = DialogResult.OK Then
                If fBrowser.FileName <> "" Then
                    GetSaveFileName = fBrowser.FileName
                End If
            End If
            fBrowser.Dispose()
        End Function
        Public Shared Function GetOpenFileName(ByVal Owner As System.Windows.Forms.Form, ByVal Title As String, ByVal Filter As String, ByVal DefaultExt As String, ByVal Filename As String) As String
            Dim fBrowser As New System.Windows.Forms.OpenFileDialog
            GetOpenFileName = String.Empty

            With fBrowser
                .AddExtension = True
                .DefaultExt = DefaultExt
                .Filter = Filter
                .FilterIndex = 0
                .Title = Title
                .CheckFileExists = True
                .FileName = Filename
            End With

            Dim result As System.Windows.Forms.DialogResult = fBrowser.ShowDialog(Owner)

            If result = DialogResult.OK Then
                If fBrowser.FileName <> "" Then
                    GetOpenFileName = fBrowser.FileName
                End If
            End If
            fBrowser.Dispose()
        End Function

        Public Shared Sub SaveTextFile(ByVal Title As String, ByVal Filter As String, ByVal mText As String, ByVal OwnerForm As Windows.Forms.Form)
            Dim fBrowser As New System.Windows.Forms.SaveFileDialog
            With fBrowser
                .AddExtension = True
                .DefaultExt = "txt"
                .Filter = Filter
                .Title = Title
            End With

            Dim result As System.Windows.Forms.DialogResult = fBrowser.ShowDialog(OwnerForm)


            If result = DialogResult.OK Then
                If fBrowser.FileName <> "" Then
                    ' This does not append, so choosing an existing file replaces its content, as
                    ' the dialog's overwrite prompt states.
                    FileIO.WriteTextFile(fBrowser.FileName, mText, False)
                End If
            End If
        End Sub

        Public Shared Sub GetDirectories(ByVal RootDirectory As System.IO.DirectoryInfo, ByRef DirectoryList As ArrayList)
            Dim DirList As System.IO.DirectoryInfo()
            Dim ChildDir As System.IO.DirectoryInfo

            ' This call is outside the Try, so a failure listing the root's own subfolders reaches
            ' the caller, while failures further down are swallowed child by child.
            DirList = RootDirectory.GetDirectories("*")
            Try
                For Each ChildDir In DirList
                    ' Each child is added before its own subtree is walked, which gives
                    ' depth-first order: a folder always comes before its descendants. A child
                    ' whose subfolders cannot be listed stays in the list with nothing beneath it.
                    Try
                        DirectoryList.Add(ChildDir)
                        GetDirectories(New System.IO.DirectoryInfo(ChildDir.FullName), DirectoryList)

                    Catch e As Exception
                    End Try
                Next ChildDir

            Catch e As Exception
                Console.WriteLine("EnumDirectories failed: {0}", e.ToString)
            End Try

        End Sub
        Public Shared Sub GetFiles(ByVal RootDirectory As System.IO.DirectoryInfo, ByRef FileList As ArrayList)
            Dim DirList As ArrayList = New ArrayList
            Dim ChildDir As System.IO.DirectoryInfo
            Dim ChildFiles As System.IO.FileInfo()

            ' The whole tree is collected first. The root's files are added next, followed by each
            ' subfolder's files in that depth-first order.
            GetDirectories(RootDirectory, DirList)
            ChildFiles = RootDirectory.GetFiles()

            For Each ChildFile As System.IO.FileInfo In ChildFiles
                FileList.Add(ChildFile)
            Next ChildFile

            Try
                For Each ChildDir In DirList
                    Try
                        ChildFiles = ChildDir.GetFiles()
                        For Each ChildFile As System.IO.FileInfo In ChildFiles
                            FileList.Add(ChildFile)
                        Next ChildFile

                    Catch e As Exception
                    End Try
                Next ChildDir

            Catch e As Exception
                Console.WriteLine("EnumFiles failed: {0}", e.ToString)
            End Try

        End Sub

        Public Shared Function GetTempFileName(ByVal Extension As String, ByVal bReturnFileNameOnly As Boolean) As String
            Return FileIO.GetTempFileName("", Extension, bReturnFileNameOnly)

        End Function
        Public Shared Function GetTempFileName(ByVal Prefix As String, ByVal Extension As String, ByVal bReturnFileNameOnly As Boolean) As String
            Dim sFile As String
            Dim sPath As String

            If Mid(Extension, 1, 1) = "." Then
                Extension = Mid(Extension, 2)
            End If

            ' GetTempFileName creates an empty file to reserve a unique name. That file is deleted
            ' at once and only its name is reused, so no file is left in the temp folder.
            sFile = IO.Path.GetTempFileName()
            IO.File.Delete(sFile)
            sPath = IO.Path.GetDirectoryName(sFile)
            sFile = IO.Path.GetFileName(sFile)

            ' replace extension and add pre-fix
            If bReturnFileNameOnly Then
                ' For a temp name "tmp5F.tmp", prefix "rpt" and extension ".csv", the leading dot
                ' is dropped first and the result is "rpttmp5F.csv", or that name under the temp
                ' folder when a full path is asked for.
                sFile = Prefix & IO.Path.ChangeExtension(sFile, Extension)
            Else
                sFile = sPath & "\" & Prefix & IO.Path.ChangeExtension(sFile, Extension)
            End If
            Return sFile

        End Function
        Public Shared Function GetTempFileName(ByVal Path As String, ByVal Prefix As String, ByVal Extension As String) As String
            Dim sFile As String

            ' A trailing backslash is added when missing, so "C:\out" and "C:\out\" give the same
            ' result.
            If Mid(Path, Path.Length, 1) <> "\" Then
                Path = Path & "\"
            End If

            If Mid(Extension, 1, 1) = "." Then
                Extension = Mid(Extension, 2)
            End If

            sFile = IO.Path.GetTempFileName()
            IO.File.Delete(sFile)
            sFile = IO.Path.GetFileName(sFile)

            ' replace extension and add pre-fix
            sFile = Path & Prefix & IO.Path.ChangeExtension(sFile, Extension)

            Return sFile

        End Function
        Public Shared Function GetTempFileName(ByVal Path As String, ByVal Extension As String) As String
            Return FileIO.GetTempFileName(Path, "", Extension)

        End Function

    End Class
End Namespace
