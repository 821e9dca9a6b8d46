''' <summary>
''' Settings keeps the window's top-left position and the screen device's name and size. Its
''' constructor first applies defaults with Reset and then overlays them with values loaded from a
''' per-user registry key. Save writes the same object back to that key. Utilities shows message
''' boxes captioned with the application name and sets the resource culture from a language value
''' stored in the registry.
''' </summary>
Public Class Settings
    Public Left As Integer
    Public Top As Integer
    Public ScreenDeviceName As String
    Public ScreenDeviceWidth As Integer
    Public ScreenDeviceHeight As Integer

    Sub New()
        ' Ensure valid settings even if serialization
        ' Fails or loads a corrupted file
        Reset()
        Reload()
    End Sub

    Sub Reset()

        Top = 150
        Left = 150
        ScreenDeviceWidth = 0
        ScreenDeviceHeight = 1
        ScreenDeviceName = ""

    End Sub

    Sub Reload()

        Dim RS As IxriRia.RegistrySettings = New IxriRia.RegistrySettings
        ' Load and Save use the same CurrentUser key path and both pass Me, so Reload reads back
        ' exactly what Save wrote; changing one path without the other would lose stored settings.
        RS.Load(IxriRia.RegistrySettings.RootNode.CurrentUser, _
                "Software\CallaNia\esprit\ExtensionSettings\GroupDisplayEditor", _
                Me)
    End Sub

    Sub Save()
        Dim RS As IxriRia.RegistrySettings = New IxriRia.RegistrySettings
        RS.Save(IxriRia.RegistrySettings.RootNode.CurrentUser, _
                "Software\CallaNia\esprit\ExtensionSettings\GroupDisplayEditor", _
                Me)
    End Sub

End Class

Public Class Utilities
    Public Sub New()

    End Sub

    Friend Shared Sub ShowError(ByVal Message As String)
        ' Every message helper uses the AppName resource as its caption, so all dialogs share one
        ' title.
        MessageBox.Show(Message, My.Resources.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Friend Shared Function ShowYesNoQuestion(ByVal Message As String) As DialogResult
        ' The DialogResult is returned so callers can branch on Yes or No.
        Return MessageBox.Show(Message, My.Resources.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function

    Friend Shared Function ShowYesNoCancelQuestion(ByVal Message As String) As DialogResult
        Return MessageBox.Show(Message, My.Resources.AppName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
    End Function

    Friend Shared Sub ShowInformation(ByVal Message As String)
        MessageBox.Show(Message, My.Resources.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Friend Shared Sub ShowWarning(ByVal Message As String)
        MessageBox.Show(Message, My.Resources.AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Public Shared Sub InitCulture(ByVal language As EspritConstants.espLanguage)
        ' The LanguageOption value is read from the current user's Config key, with 0 passed as
        ' the fallback argument.
        Dim lngLanguage As Integer = IxriRia.Registry.GetRegValue(IxriRia.Registry.RootNode.CurrentUser, "Software\CallaNia\esprit\Config", "LanguageOption", 0)
        ' Setting the culture here affects all later resource lookups, including the AppName
        ' caption used by the message helpers.
        My.Resources.Resources.Culture = ESPRITResouceUtility.GetCultureFromEspritRegistrySetting(lngLanguage)
    End Sub

End Class
