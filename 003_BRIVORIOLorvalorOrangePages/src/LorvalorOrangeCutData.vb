''' <summary>
''' One cut handed to the host or kept in a cut list file: its name, number and setting, and the
''' power, feed rate and offset with the part heights the setting covers.
''' </summary>
Public Class LorvalorOrangeCutData
    Public CutName As String = ""
    Public CutNumber As Integer
    Public Setting As Integer
    Public Power As Integer
    Public Feedrate As Double
    Public Offset As Double
    Public Hmin As Double
    Public Hmax As Double
End Class
