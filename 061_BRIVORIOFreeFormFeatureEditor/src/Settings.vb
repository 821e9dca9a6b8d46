' Keeps the editor's three panel heights and expanded flags, and stores them under a registry key
' for the current user. The constructor applies the Reset defaults first and then calls Reload to
' read the stored values over them. Save writes the fields back.
Imports System.Security
Public Class Settings
    Public PartHeight As Integer
    Public CheckHeight As Integer
    Public StockHeight As Integer
    Public PartExpanded As Boolean
    Public CheckExpanded As Boolean
    Public StockExpanded As Boolean

    Public Sub New()
        Reset()
        Reload()
    End Sub

    Public Sub Reset()
        PartHeight = 150
        CheckHeight = 150
        StockHeight = 150
        PartExpanded = True
        CheckExpanded = True
        StockExpanded = True
    End Sub


    Public Sub Reload()
        Dim RegistrySettings As New IxriRia.RegistrySettings
        ' Save uses the same root and key path, so change both together.
        RegistrySettings.Load(IxriRia.RegistrySettings.RootNode.CurrentUser, _
                                "Software\CallaNia\esprit\ExtensionSettings\FreeFormFeatureEditor", Me)
    End Sub


    Public Sub Save()
        Dim RegistrySettings As New IxriRia.RegistrySettings
        RegistrySettings.Save(IxriRia.RegistrySettings.RootNode.CurrentUser, _
            "Software\CallaNia\esprit\ExtensionSettings\FreeFormFeatureEditor", Me)
    End Sub

End Class
