''' <summary>
''' starts the EdmGeneric database 
''' </summary>
Public Class EdmGenericApplication

    ''' <summary>
    ''' shows the settings form
    ''' </summary>
    Public Sub Show()

        'show the settings form for the EdmGeneric database
        Dim frmMain As Windows.Forms.Form
        frmMain = New SettingsReader()
        ' Application.Run blocks until the settings form closes. It throws if a message loop
        ' already runs on this thread.
        Application.Run(frmMain)

    End Sub

End Class
