''' <summary>
''' The auto-save options. Each public field is stored as a registry value of the same name under
''' the current user's extension settings.
''' </summary>
Public Class Settings
    Public AutoSaveEnabled As Boolean
    Public BackUpOnFileLoad As Boolean
    Public BackUpToFileFolder As Boolean
    Public BackUpFolder As String
    Public BackUpByCommands As Boolean
    ''' <summary>Minutes between timed backups.</summary>
    Public TimeInterval As Integer
    ''' <summary>Commands (those not skipped) between backups.</summary>
    Public CommandInterval As Integer
    Public NumberOfBackUpFiles As Integer
    Public DeleteOlderFiles As Boolean
    Public DeleteOlderDays As Integer
    Public ShowCommandsInOptions As Boolean
    Public ShowCommandsInOutputWindow As Boolean

    Friend Const RegistryKey As String = "Software\CallaNia\esprit\ExtensionSettings\AutoSave"

    Sub New()
        Reset()
        Reload()
    End Sub

    Sub Reset()
        AutoSaveEnabled = True
        BackUpOnFileLoad = False
        BackUpToFileFolder = True
        BackUpFolder = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "AutoSave")
        BackUpByCommands = False
        TimeInterval = 10
        CommandInterval = 50
        NumberOfBackUpFiles = 3
        DeleteOlderFiles = False
        DeleteOlderDays = 5
        ShowCommandsInOptions = True
        ShowCommandsInOutputWindow = False
    End Sub

    Sub Reload()
        Dim RS As New IxriRia.RegistrySettings
        RS.Load(IxriRia.RegistrySettings.RootNode.CurrentUser, RegistryKey, Me)
    End Sub

    Sub Save()
        Dim RS As New IxriRia.RegistrySettings
        RS.Save(IxriRia.RegistrySettings.RootNode.CurrentUser, RegistryKey, Me)
    End Sub

End Class
