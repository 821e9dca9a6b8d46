Imports BRIVORIO.CadFeatureTree.IxriRia.RegistrySettings


Partial Public Class Settings

    Public BackgroundColor As Color
    Public BackgroundColor2 As Color
    Public SelectionBackColor As Color
    Public SelectionForeColor As Color
    Public OptionsLocation As Point
    Public ShowAllParentNodes As Boolean

    Public AutoUpdateSeconds As Integer
    Public AutoUpdateMinutes As Integer
    Public AutoUpdateHours As Integer
    Public AutoUpdate As Boolean

    Public CheckFileStatusOnOpen As Boolean

    ''' <summary>
    ''' Reset runs first so that Reload, which reads this object's values from the registry, has the
    ''' last word.
    ''' </summary>
    Public Sub New()
        Me.Reset()
        Me.Reload()
    End Sub

    ''' <summary>
    ''' The defaults: white background, blue selection with white text, no parent folder nodes,
    ''' no automatic update (every minute when it is switched on), file status read on refresh only.
    ''' </summary>
    Public Sub Reset()
        BackgroundColor = Color.White
        BackgroundColor2 = Color.White
        SelectionBackColor = Color.FromArgb(49, 106, 197)
        SelectionForeColor = Color.White
        OptionsLocation = Point.Empty
        ShowAllParentNodes = False
        AutoUpdateSeconds = 0
        AutoUpdateMinutes = 1
        AutoUpdateHours = 0
        AutoUpdate = False
        CheckFileStatusOnOpen = False
    End Sub

    ''' <summary>
    ''' Load and Save must use the same current-user key. Changing one path without the other would
    ''' stop saved settings from being read back.
    ''' </summary>
    Public Sub Reload()
        Dim rs As New IxriRia.RegistrySettings
        rs.Load(RootNode.CurrentUser, "Software\CallaNia\esprit\ExtensionSettings\CadFeatureTree", Me)
    End Sub

    Public Sub Save()
        Dim rs As New IxriRia.RegistrySettings
        rs.Save(RootNode.CurrentUser, "Software\CallaNia\esprit\ExtensionSettings\CadFeatureTree", Me)
    End Sub

End Class
