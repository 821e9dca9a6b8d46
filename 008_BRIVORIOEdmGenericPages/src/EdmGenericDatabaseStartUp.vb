Module EdmGenericDatabaseStartUp

    Sub Main()

        'show the settings form for start up
        Dim frmMain As Form
        frmMain = New SettingsReader()
        ' Blocks until the settings form closes. The program ends when it returns.
        Application.Run(frmMain)

    End Sub


End Module
