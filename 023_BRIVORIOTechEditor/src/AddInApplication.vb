''' <summary>
''' The editor's session: the host application it was called with, the user's settings (read on
''' first use, saved when the session ends) and the shared images.
''' </summary>
Friend Class AddInApplication
    Implements IDisposable

    Private m_App As Esprit.Application
    Private m_Settings As Settings
    Private m_Images As Images

    Friend Sub New(ByVal espApp As Esprit.Application)
        m_App = espApp
    End Sub

    ''' <summary>
    ''' Nothing when the editor was called without an application (as a dialog).
    ''' </summary>
    Friend ReadOnly Property espApplication() As Esprit.Application
        Get
            Return m_App
        End Get
    End Property

    Friend ReadOnly Property Settings() As Settings
        Get
            If m_Settings Is Nothing Then m_Settings = New Settings
            Return m_Settings
        End Get
    End Property

    Friend ReadOnly Property Images() As Images
        Get
            If m_Images Is Nothing Then m_Images = New Images
            Return m_Images
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        If m_Settings IsNot Nothing Then
            m_Settings.Save()
            m_Settings = Nothing
        End If
        If m_Images IsNot Nothing Then
            m_Images.Dispose()
            m_Images = Nothing
        End If
        m_App = Nothing
    End Sub
End Class
