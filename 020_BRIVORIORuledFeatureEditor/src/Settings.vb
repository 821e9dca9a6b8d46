' Holds the editor's user preferences: recognition type, cutting side, two panel heights, which
' sections are expanded and the color of each. The constructor first applies hard-coded defaults
' with Reset, then calls Reload, which hands this object to RegistrySettings to load from a key
' under the current user's hive. Save writes through the same helper and key.
Imports BRIVORIO.RuledFeatureEditor.IxriRia

Public Class Settings

  Public RecognitionType As Integer
  Public CuttingSide As Integer
  Public MatchLinesHeight As Integer
  Public FacesHeight As Integer

  Public UpperChainExpanded As Boolean
  Public LowerChainExpanded As Boolean
  Public MatchLinesExpanded As Boolean
  Public FacesExpanded As Boolean
  Public LowerEdgeExpanded As Boolean

  Public UpperChainColor As Color
  Public LowerChainColor As Color
  Public MatchLinesColor As Color
  Public FacesColor As Color
  Public LowerEdgeColor As Color

  Sub New()
    ' Reset runs before Reload so each field already holds a default when stored values are
    ' loaded.
    Reset()
    Reload()
  End Sub

  Public Sub Reset()
    RecognitionType = 0
    CuttingSide = 1

    MatchLinesHeight = 150
    FacesHeight = 150

    UpperChainExpanded = True
    LowerChainExpanded = True
    MatchLinesExpanded = True
    FacesExpanded = True
    LowerEdgeExpanded = True

    UpperChainColor = Color.Red
    LowerChainColor = Color.Blue
    MatchLinesColor = Color.Green
    FacesColor = Color.Cyan
    LowerEdgeColor = Color.Magenta
  End Sub

  Public Sub Reload()
    Dim reg As New RegistrySettings
    ' Reload and Save must name the same key path; changing only one would make saved preferences
    ' unreadable on the next load.
    reg.Load(RegistrySettings.RootNode.CurrentUser, "Software\CallaNia\esprit\ExtensionSettings\RuledFeatureEditor", Me)
  End Sub

  Public Sub Save()
    Dim reg As New RegistrySettings
    reg.Save(RegistrySettings.RootNode.CurrentUser, "Software\CallaNia\esprit\ExtensionSettings\RuledFeatureEditor", Me)
  End Sub
End Class
