' Converts COM IPictureDisp pictures into System.Drawing images or a BMP file, and re-encodes
' image files as JPEG. The IPictureDisp handle is wrapped in an IntPtr and passed to the GDI+
' factory for its kind, bitmap or icon. The JPEG path looks up the installed JPEG encoder through
' GetEncoderInfo and passes the quality as its single encoder parameter.
Imports System.Drawing.Imaging

Namespace IxriRia
    Public Class Imaging
        'for ipicturedis passed to this luv
        Public Shared Function IpictureBMPtoImage(ByVal Ipic As stdole.IPictureDisp) As Image

            ' Nothing in gives Nothing out, as does any failure in the conversion below, so
            ' callers must test the result.
            If Ipic Is Nothing Then Return Nothing

            Dim PictureHandle As IntPtr
            Try
                PictureHandle = New IntPtr(Ipic.Handle)
                Return Bitmap.FromHbitmap(PictureHandle)
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        Public Shared Function IpictureIcontoImage(ByVal Ipic As stdole.IPictureDisp) As Image

            If Ipic Is Nothing Then Return Nothing

            Dim PictureHandle As IntPtr
            Try
                PictureHandle = New IntPtr(Ipic.Handle)
                ' ToBitmap draws the icon into a new Bitmap, which is what gets returned.
                Dim PictureIcon As System.Drawing.Icon = Icon.FromHandle(PictureHandle)
                Return PictureIcon.ToBitmap
            Catch ex As Exception
                Return Nothing
            End Try


        End Function

        Public Shared Sub IpicToBMPFile(ByVal Ipic As stdole.IPictureDisp, ByVal Filename As String)
            If Ipic Is Nothing Then Return

            Try
                Dim PictureHandle As IntPtr = New IntPtr(Ipic.Handle)
                Dim bm As Bitmap = Bitmap.FromHbitmap(PictureHandle)
                Try
                    bm.Save(Filename, ImageFormat.Bmp)
                Finally
                    ' The Bitmap is disposed after the save whether or not the save succeeds; any
                    ' error is passed on to the caller.
                    bm.Dispose()
                End Try
            Catch ex As Exception
                Throw ex
            End Try

        End Sub
        Public Shared Function Test() As Boolean
            Return True
        End Function

        Public Shared Sub BMPtoJPEG(ByVal BMPFile As String, ByVal Compression As Integer)
            Dim sb As New Text.StringBuilder
            sb.Append(IO.Path.GetDirectoryName(BMPFile))
            ' The JPEG goes next to the source with the same base name, so "C:\img\part.bmp"
            ' becomes "C:\img\part.jpg", replacing any existing file of that name.
            sb.Append("\" & IO.Path.GetFileNameWithoutExtension(BMPFile))
            sb.Append(".jpg")
            BMPtoJPEG(BMPFile, sb.ToString, Compression)
        End Sub

        Private Shared Function BMPtoJPEG(ByVal BMPFile As String, ByVal outputfile As String, ByVal Compression As Integer) As Boolean
            ' The source file stays open while origImg lives, so it cannot be replaced until the
            ' Dispose below.
            Dim origImg As New Bitmap(BMPFile)
            Dim myEncoder As Encoder
            Dim myEncoderParameter As EncoderParameter
            Dim myEncoderParameters As EncoderParameters
            Dim isSaveSuccessful As Boolean


            Dim mimeTypeIndex As ImageCodecInfo = GetEncoderInfo("image/jpeg")

            myEncoder = Encoder.Compression

            ' Create an EncoderParameters object. An EncoderParameters object has an array of EncoderParameter objects. In this case, there is only one  EncoderParameter object in the array.
            myEncoderParameters = New EncoderParameters(1)

            ' Save the image as a JPEG file with quality level.
            ' TRY 0 (worst image) to 100 (best image)
            myEncoderParameter = New EncoderParameter(Encoder.Quality, CLng(Compression))
            myEncoderParameters.Param(0) = myEncoderParameter
            ' Written through a file stream: the graphics library is handed no path, which Mono would
            ' not map as it maps a file's (backslashes).
            Using file As IO.Stream = IO.File.Create(outputfile)
                origImg.Save(file, mimeTypeIndex, myEncoderParameters)
            End Using


            myEncoderParameter.Dispose()
            myEncoderParameters.Dispose()
            origImg.Dispose()

            System.GC.Collect()
            Return isSaveSuccessful
        End Function
        Friend Shared Function GetEncoderInfo(ByVal mimeType As String) As ImageCodecInfo
            Dim j As Integer
            Dim encoders As ImageCodecInfo()
            encoders = ImageCodecInfo.GetImageEncoders()
            ' A linear search for the first installed encoder whose MIME type matches exactly;
            ' returns Nothing when none does.
            For j = 0 To encoders.Length - 1
                If encoders(j).MimeType = mimeType Then
                    Return encoders(j)
                End If
            Next j
            Return Nothing
        End Function
    End Class
End Namespace
