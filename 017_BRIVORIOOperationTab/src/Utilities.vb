' Small static helpers for converting angles and for moving images between COM picture handles and
' .NET Image and Icon objects. Each conversion catches every exception and returns Nothing
' instead.
Imports System.Drawing
Class Utilities

    Friend Shared Function RadiansToDegrees(ByVal AngleRadians As Double) As Double
        ' Multiplies by 180/π, so π/2 gives 90.
        Return AngleRadians * (180 / Math.PI)
    End Function


    Friend Shared Function BMPtoImage(ByVal Ipic As stdole.IPictureDisp) As System.Drawing.Image

        Try
            ' create .NET bitmap from IPictureDisp object
            Dim hbitmap As New IntPtr(Ipic.Handle)
            ' Treats the picture handle as a GDI bitmap handle.
            Dim bmp As Bitmap = Image.FromHbitmap(hbitmap)
            BMPtoImage = bmp

        Catch ex As Exception
            BMPtoImage = Nothing
        End Try
    End Function


    Friend Shared Function IcontoImage(ByVal Ipic As stdole.IPictureDisp) As System.Drawing.Image
        Try
            Dim hbmp As New System.IntPtr(Ipic.Handle)
            ' Treats the picture handle as an icon handle, then renders it to a Bitmap.
            Dim Icon As Drawing.Icon = Drawing.Icon.FromHandle(hbmp)
            Dim bmp As Bitmap = Icon.ToBitmap

            IcontoImage = bmp
        Catch ex As Exception
            IcontoImage = Nothing
        End Try
    End Function

    Friend Shared Function ImageToIcon(ByVal Img As System.Drawing.Image) As System.Drawing.Icon
        Try
            Dim G As Drawing.Graphics
            ' Graphics.FromImage throws for indexed pixel formats, so such images make the method
            ' return Nothing.
            G = Drawing.Graphics.FromImage(Img)
            G.Dispose()
            Dim ic As Icon
            Dim bmp As New Bitmap(Img)
            ' The icon is built from a new HICON taken from the copy, so the copy can be disposed
            ' straight after.
            ic = Drawing.Icon.FromHandle(bmp.GetHicon())
            bmp.Dispose()
            ImageToIcon = ic
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


End Class
