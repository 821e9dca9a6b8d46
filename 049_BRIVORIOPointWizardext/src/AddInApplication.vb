''' <summary>
''' The import window's objects while it is open: the host application and the settings.
''' </summary>
Friend Class AddInApplication
    Implements IDisposable

    Private m_App As Esprit.Application
    Private m_Settings As Settings

    Friend Sub New(ByRef espApp As Esprit.Application)
        m_App = espApp
    End Sub

    Friend ReadOnly Property espApplication() As Esprit.Application
        Get
            Return m_App
        End Get
    End Property

    ''' <summary>
    ''' Read from the registry on first use.
    ''' </summary>
    Friend ReadOnly Property Settings() As Settings
        Get
            If m_Settings Is Nothing Then
                m_Settings = New Settings()
            End If
            Return m_Settings
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Settings = Nothing
        m_App = Nothing
    End Sub

End Class
