' Shared helpers: one fully releases a COM object reference, and the other lets the user pick a
' color in a dialog.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Drawing

Friend Class Utilities


    Friend Shared Sub KillComObject(ByVal obj As Object)
        Try
            Dim Count As Integer
            ' Repeats until ReleaseComObject reports zero references. Any exception, such as one
            ' for a non-COM object, is swallowed.
            Do
                Count = Marshal.ReleaseComObject(obj)
            Loop Until Count = 0
            obj = Nothing
        Catch ex As Exception

        End Try
    End Sub

    Friend Shared Function GetColor(ByVal Owner As Form, ByVal DefaultColor As Color) As Color

        Dim ColorDialog As New ColorDialog
        Dim DlgResult As DialogResult

        With ColorDialog
            .AllowFullOpen = True
            .AnyColor = True
            .Color = DefaultColor
            .SolidColorOnly = False
            .FullOpen = True
        End With

        ' A cancelled dialog returns DefaultColor, so callers keep their current color.
        DlgResult = ColorDialog.ShowDialog(Owner)

        If DlgResult = Windows.Forms.DialogResult.OK Then
            Return ColorDialog.Color
        End If

        Return DefaultColor

    End Function

End Class
