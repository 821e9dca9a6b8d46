Imports AddInDesignerObjects
Imports BRIVORIO.Cut20Technology
Imports Microsoft.Win32
Imports Xunit

' 037: the Cut20 technology add-in as the host connects and disconnects it (Connect with the host
' stand-in's application): its status in its settings key.
<Collection("Registry")>
Public Class Cut20TechnologyTests
    Implements IDisposable

    ''' <summary>
    ''' The add-in's settings key under HKEY_CURRENT_USER; the tests only read its Status value.
    ''' </summary>
    Private Const SettingsKey As String = "SOFTWARE\CallaNia\ESPRIT\AddInSettings\BRIVORIO.Cut20Technology"
    Private ReadOnly App As New CamHost.HostApplication()
    Private Custom As Array = New Object() {}

    Public Sub New()
        ' Each test starts without the key; the False argument makes a missing key no error, so
        ' this also works on the first run.
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The key is removed again, so no state is left for the next test in the Registry
        ' collection.
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
    End Sub

    ''' <summary>
    ''' Status gives Nothing when the key is missing, because of the ?. on the null key; otherwise
    ''' it gives the Status value.
    ''' </summary>
    Private Shared Function Status() As Object
        Using key = Registry.CurrentUser.OpenSubKey(SettingsKey)
            Return key?.GetValue("Status")
        End Using
    End Function

    <Fact>
    Public Sub DisconnectingSwitchesTheAddInOff()
        ' The key is made first and left empty, so the add-in has a key to write ON into when it
        ' connects.
        Registry.CurrentUser.CreateSubKey(SettingsKey).Close()
        Dim addIn As New Connect()
        addIn.OnConnection(App, ext_ConnectMode.ext_cm_AfterStartup, App.AddIn, Custom)
        Assert.Equal("ON", Status())
        addIn.OnDisconnection(ext_DisconnectMode.ext_dm_UserClosed, Custom)
        Assert.Equal("OFF", Status())
    End Sub

    <Fact>
    Public Sub WithoutItsSettingsKeyNoStatusIsWritten()
        Dim addIn As New Connect()
        addIn.OnConnection(App, ext_ConnectMode.ext_cm_AfterStartup, App.AddIn, Custom)
        addIn.OnDisconnection(ext_DisconnectMode.ext_dm_HostShutdown, Custom)
        ' Connecting and then disconnecting at host shutdown leave the key absent: the add-in
        ' writes into the key only when it already exists.
        Assert.Null(Registry.CurrentUser.OpenSubKey(SettingsKey))
    End Sub
End Class
