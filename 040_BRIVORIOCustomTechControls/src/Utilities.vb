''' <summary>
''' The controls' helpers: error messages, and the host's bitmap pictures as images.
''' </summary>
Friend Class Utilities

    Friend Shared Sub ShowError(ByVal Msg As String)
        MessageBox.Show(Msg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' The bitmap behind the picture's handle; Nothing when the handle gives none.
    ''' </summary>
    Friend Shared Function IpictureBMPtoImage(ByVal Ipic As stdole.IPictureDisp) As Image
        Try
            Return Bitmap.FromHbitmap(New IntPtr(Ipic.Handle))
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
