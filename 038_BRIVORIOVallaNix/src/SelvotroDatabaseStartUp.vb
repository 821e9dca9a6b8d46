''' <summary>
''' Entry point that runs a new SettingsReader as the application's main form.
''' </summary>
Module SelvotroDatabaseStartUp
	Sub Main()
        Dim EXp As New SettingsReader()
        Application.Run(EXp)
    End Sub
End Module
