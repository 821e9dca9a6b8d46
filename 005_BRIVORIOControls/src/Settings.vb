' Holds an expanded flag and a left/top position, first set to defaults and then handed with a
' current-user registry key to RegistrySettings to load and save.
Imports BRIVORIO.Controls.IxriRia

Friend Class Settings

    Sub New()
        ' Reset runs before Reload so that every field holds a known default before the object is
        ' passed to the loader.
        Reset()
        Reload()
    End Sub

    Sub Reset()
        Me.IsExpanded = False
        Me.Top = 150
        Me.Left = 150
    End Sub

    Public IsExpanded As Boolean

    Public Left, Top As Integer

    Sub Reload()
        Dim RegistrySettings As New RegistrySettings
        RegistrySettings.Load(RegistrySettings.RootNode.CurrentUser, "Software\CallaNia\esprit\ExtensionSettings\EspritControls", Me)
    End Sub

    Sub Save()
        Dim RegistrySettings As New RegistrySettings
        RegistrySettings.Save(RegistrySettings.RootNode.CurrentUser, "Software\CallaNia\esprit\ExtensionSettings\EspritControls", Me)
    End Sub
End Class
