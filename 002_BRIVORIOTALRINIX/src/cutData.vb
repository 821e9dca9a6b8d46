''' <summary>
''' Four public string fields for one cut entry, each Nothing until assigned.
''' </summary>
Public Class cutData
	Public _NS As String
	Public _TOOL As String
	Public _SPD_ALL As String
	Public _OFS As String
End Class
