' Holds the editor's window size, position and view options, sets defaults, then passes the
' instance to a registry helper that loads or saves it under one current-user key.
Imports BRIVORIO.TechEditor.IxriRia
Friend Class Settings
	Public Width As Integer
	Public Height As Integer
	Public Top As Integer
	Public Left As Integer
	Public ToolViewStyle As Integer
	Public ShowHidden As Boolean
	Public DefaultDDMenuItem As String
	Public TechFilePath As String
	Public Debug As Boolean
	Public ToolViewerExpandedNodes As String

	Public Sub New()
		' Reset runs first so each field has a default before Reload reads stored values.
		Me.Reset()
		Me.Reload()
	End Sub

	Public Sub Reset()
		Me.ToolViewerExpandedNodes = ""
		Me.TechFilePath = ""
		Me.DefaultDDMenuItem = ""
		Me.ToolViewStyle = 0
		Me.ShowHidden = False
		Me.Width = 520
		Me.Height = 500
		Me.Top = 0
		Me.Left = 0
		Me.Debug = False
	End Sub

	Public Sub Reload()
        Dim RegSettings As New RegistrySettings()
        RegSettings.Load(RegistrySettings.RootNode.CurrentUser, "Software\D.P.Technology\esprit\ExtensionSettings\EspritTechEditor", Me)
	End Sub

	Public Sub Save()
        Dim RegSettings As New RegistrySettings()
        ' Uses the same root and key as Reload, so saved values are what the next Reload reads.
        RegSettings.Save(RegistrySettings.RootNode.CurrentUser, "Software\D.P.Technology\esprit\ExtensionSettings\EspritTechEditor", Me)
	End Sub

End Class
