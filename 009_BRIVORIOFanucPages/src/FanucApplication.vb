''' <summary>
''' Starts the SettingsReader form in its own message loop.
''' </summary>
Public Class FanucApplication

    Public Sub Show()
        Dim startForm As New SettingsReader
        Application.Run(startForm)
    End Sub

End Class
