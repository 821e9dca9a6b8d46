Partial Friend Class frmPMWindow

    ''' <summary>
    ''' The features listed in the grid (the document's group and the features picked since).
    ''' </summary>
    Private m_Features As FeaturesItems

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
        If m_Features IsNot Nothing Then
            m_Features.UnhookEvents()
            CustomGridFeatures.DataSource = Nothing
            m_Features = Nothing
        End If
    End Sub

End Class
