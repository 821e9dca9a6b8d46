''' <summary>
''' Holds the add-in's state for one session: the host application passed to the constructor, a
''' document-events object, the operation tab, and settings that are created lazily. The constructor
''' leaves the events object as Nothing, so Initialize must run before espEvents is used.
''' Dispose(Boolean) tears everything down once, guarded by disposedValue. It drops the application
''' reference, disposes the events object, saves the settings if they were ever created, and closes
''' the tab through DisposeTab before calling its Dispose.
''' </summary>
Friend Class AddInApplication : Implements IDisposable

    '------------------------------------------------------------------------------
    Private m_espEvents As espAppDocEvents
    Private m_PMOpTab As PMOpTab
    Private m_App As Esprit.Application
    Private m_Settings As Settings
    Private disposedValue As Boolean = False        ' To detect redundant calls

    '------------------------------------------------------------------------------
    Friend Sub New(ByRef espApp As Esprit.Application)
        m_App = espApp
    End Sub

    Friend Sub Initialize()
        m_espEvents = New espAppDocEvents
    End Sub

    Public Property espEvents() As espAppDocEvents
        Get
            Return m_espEvents
        End Get
        Set(ByVal value As espAppDocEvents)
            m_espEvents = value
        End Set
    End Property

    Public Property PMOpTab() As PMOpTab
        Get
            Return m_PMOpTab
        End Get
        Set(ByVal value As PMOpTab)
            m_PMOpTab = value
        End Set
    End Property

    Friend ReadOnly Property espApplication() As Esprit.Application
        Get
            espApplication = m_App
        End Get
    End Property

    Friend ReadOnly Property ApplicationName() As String
        Get
            ApplicationName = My.Resources.AppName
        End Get
    End Property

    Friend ReadOnly Property Settings() As Settings
        Get
            ' Settings are built on first read, so Dispose only saves them when some caller has
            ' touched this property.
            If m_Settings Is Nothing Then
                m_Settings = New Settings
            End If
            Settings = m_Settings
        End Get
    End Property

    '------------------------------------------------------------------------------
    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If Not m_App Is Nothing Then
                m_App = Nothing
            End If
            If Not m_espEvents Is Nothing Then
                m_espEvents.Dispose()
                m_espEvents = Nothing
            End If
            'Settings
            If Not Me.m_Settings Is Nothing Then
                ' Saving happens here, at teardown, so changes made to the settings during the
                ' session are written when the add-in is disposed.
                Me.m_Settings.Save()
                Me.m_Settings = Nothing
            End If

            'PMOptab

            If Me.PMOpTab IsNot Nothing Then
                ' DisposeTab runs before the tab's own Dispose, and the property is cleared
                ' afterwards so the tab is no longer reachable from this object.
                Me.PMOpTab.DisposeTab()
                Me.PMOpTab.Dispose()
                Me.PMOpTab = Nothing
            End If
            ' The flag is set only after every step above has finished. A repeated Dispose then
            ' does nothing, but if a step throws, the flag stays False.
            Me.disposedValue = True
        End If
    End Sub

#Region " IDisposable Support "
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
