''' <summary>
''' Application entry point that runs the SettingsReader form until closed.
''' </summary>
Module FanucDatabaseStartUp

    Public Sub Main()
        Dim startForm As New SettingsReader
        Application.Run(startForm)
    End Sub

End Module
