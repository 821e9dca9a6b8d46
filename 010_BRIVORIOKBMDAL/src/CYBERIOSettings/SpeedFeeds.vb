' Holds one integer setting, the Z feed-rate factor, kept under the "SpeedFeeds" registry key and
' built with the same reset-then-reload steps as the other setting groups.
Namespace CYBERIOSettings

    Public Class SpeedFeeds
        Private m_ZFeedRateFactor As Integer
        Public Sub New()
            Me.Reset()
            Me.Reload()
        End Sub
        Public Sub Reload()
            m_ZFeedRateFactor = CInt(Settings.GetRegSetting("SpeedFeeds", "ZFeedRateFactor", m_ZFeedRateFactor))
        End Sub
        Public Sub Save()
            Settings.SaveRegSetting("SpeedFeeds", "ZFeedRateFactor", m_ZFeedRateFactor)
        End Sub
        Public Sub Reset()
            ' During construction this 50 becomes the fallback that Reload passes to
            ' GetRegSetting; the setter accepts any Integer.
            m_ZFeedRateFactor = 50
        End Sub
        Public Property ZFeedRateFactor() As Integer
            Get
                Return m_ZFeedRateFactor
            End Get
            Set(ByVal value As Integer)
                m_ZFeedRateFactor = value
            End Set
        End Property
    End Class

End Namespace
