''' <summary>
''' Public fields for one parameter set; the strings start as Nothing and _NBS starts at 0.
''' </summary>
Public Class cutParameters
    Public _RUG_RA As String
    Public _TF As String
    Public _TKM As String
    Public _SPD As String
    Public _PALL As String
    Public _OPTION As String
    Public _TINFO As String
    Public _NBS As Integer
End Class
