' Holds two per-user settings persisted through IxriRia.RegistrySettings under one current-user
' key, passing this object itself to both Load and Save.
Namespace ESPRIT.RenneNex.Methods
	Friend Class LorvalorSettings
		Public ShowDetails As Boolean
		Public LastSelectedPath As String

		Public Sub New()
			' Defaults are set before loading, so anything the load leaves alone stays at its
			' reset value.
			Reset()
			Reload()
		End Sub

		Public Sub Reset()
			ShowDetails = False
			LastSelectedPath = ""
		End Sub

		Public Sub Reload()
			Dim rs As New IxriRia.RegistrySettings
			rs.Load(IxriRia.RegistrySettings.RootNode.CurrentUser, _
					"Software\CallaNia\esprit\WireEdmExpertSystems\RenneNex", _
					Me)
		End Sub

		Public Sub Save()
			Dim rs As New IxriRia.RegistrySettings
			rs.Save(IxriRia.RegistrySettings.RootNode.CurrentUser, _
					"Software\CallaNia\esprit\WireEdmExpertSystems\RenneNex", _
					Me)
		End Sub

	End Class
End Namespace
