' Collects files into one ABCpdf document, loaded by file URL, and saves it as a PDF. The
' constructor installs the licence and sets a drawing rectangle inset 40 units on each side and
' pinned top-left. AddFiles adds each file that exists, and Save writes the result over any
' existing file. Calls go in order: construct, add files, save, then Dispose to release the
' document.
Imports System.Text
Imports WebSupergoo.ABCpdf8
Imports System.IO
Friend Class PDFFile
    Implements IDisposable
    Private Doc As Doc
    Friend Sub New()
        Dim serial As New StringBuilder
        serial.Append("YOUR-ABCPDF-LICENSE-KEY")
        Try
            XSettings.InstallRedistributionLicense(serial.ToString)
        Catch ex As Exception
            Throw New Exception("Error installing redistribution license for AbcPdf engine." & vbCrLf & vbCrLf & ex.Message)
        End Try
        Doc = New Doc
        Doc.Clear()
        Doc.HtmlOptions.PageCacheClear()
        Doc.HtmlOptions.PageCacheEnabled = False
        Doc.Rect.Inset(40, 40)
        Doc.Rect.Pin = XRect.Corner.TopLeft
    End Sub
    Friend Sub AddFiles(Files As List(Of String))
        Dim comment As String = String.Empty
        For x As Integer = 0 To Files.Count - 1
            ' Missing paths are skipped silently.
            If File.Exists(Files.Item(x)) Then
                AddFile(Files.Item(x))
            End If
        Next
    End Sub
    Private Sub AddFile(Filename As String)
        Filename = "file://" & Filename
        Dim page As Integer
        Doc.Page = Doc.AddPage
        Dim id As Integer = Doc.AddImageUrl(Filename, True, 0, False)
        ' The first chunk is framed, then a page is added and the content is chained onto it for
        ' as long as the last chunk reports being truncated.
        Do While True
            Doc.FrameRect()
            If Doc.GetInfo(id, "Truncated") <> "1" Then Exit Do
            Doc.Page = Doc.AddPage
            id = Doc.AddImageToChain(id)
        Loop
        ' Flattening runs over every page in the document, including pages added for earlier
        ' files.
        For page = 1 To Doc.PageCount
            Doc.PageNumber = page
            Doc.Flatten()
        Next
    End Sub
    Friend Sub Save(Filename As String)
        Try
            Try
                ' A failed delete is ignored, so a locked target only fails later at Doc.Save.
                If File.Exists(Filename) Then
                    File.Delete(Filename)
                End If
            Catch ex As Exception

            End Try
            Doc.Save(Filename)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Doc.Dispose()
        Doc = Nothing
        GC.Collect()
    End Sub
End Class
