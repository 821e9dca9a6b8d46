Partial Friend Class frmPMWindow

    ''' <summary>
    ''' The features listed in the grid (the document's group and the features picked since).
    ''' </summary>
    Private m_Features As FeaturesItems

    ''' <summary>
    ''' The document whose machining mode the technology menus follow.
    ''' </summary>
    Private WithEvents m_doc As Esprit.Document

    Private Sub frmPMWindow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        m_doc = AddInApp.espApplication.Document
    End Sub

    ''' <summary>
    ''' Ends what the window started when it closes: the refresh timers stop, the feature list
    ''' stops following the document.
    ''' </summary>
    Private Sub CleanUpObjects()
        If m_GUITimer IsNot Nothing Then
            m_GUITimer.Stop()
            m_GUITimer = Nothing
        End If
        If m_Initializetimer IsNot Nothing Then
            m_Initializetimer.Stop()
            m_Initializetimer = Nothing
        End If
        m_doc = Nothing
        If m_Features IsNot Nothing Then
            m_Features.UnhookEvents()
            CustomGridFeatures.DataSource = Nothing
            m_Features = Nothing
        End If
    End Sub

End Class
