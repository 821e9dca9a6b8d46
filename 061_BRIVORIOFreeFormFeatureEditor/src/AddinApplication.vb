''' <summary>
''' Holds the state of one add-in session: the host application given at construction, the edit tab
''' form, the Commands object that opened it, a restore flag and settings that are created on first
''' use. Commands builds one of these for each create or edit request and assigns its properties.
''' Dispose then releases the session in a fixed order: it saves settings, kills and disposes the
''' tab, clears the document's selection set and finally drops the host reference.
''' </summary>
Friend Class AddInApplication
    Implements IDisposable
    Private m_RestorePreviousTab As Boolean ' a flag to manage when to clean up the page or to restore to the previous situation
    Private m_CurrentCommands As Commands
    Private m_EditTab As frmEditTab
    Private m_Settings As Settings
    Private m_App As Esprit.Application

    ''' <summary>
    ''' Commands sets this to True in EditFeature and CreateFeature and to False in
    ''' CreateFeatureBeforeTech; this class only stores it.
    ''' </summary>
    Property RestorePreviousTab() As Boolean
        Get
            Return m_RestorePreviousTab
        End Get
        Set(ByVal Value As Boolean)
            m_RestorePreviousTab = Value
        End Set
    End Property
    Property CurrentCommands() As Commands
        Get
            Return m_CurrentCommands
        End Get
        Set(ByVal Value As Commands)
            m_CurrentCommands = Value
        End Set
    End Property
    Property EditTab() As frmEditTab
        Get
            Return m_EditTab
        End Get
        Set(ByVal Value As frmEditTab)
            m_EditTab = Value
        End Set
    End Property


    Friend Sub New(ByRef espApp As Esprit.Application)
        MyBase.New()
        m_App = espApp

    End Sub
    ReadOnly Property Settings() As Settings
        Get
            ' Settings is created on first read, so Dispose saves settings only if some code read
            ' this property during the session.
            If m_Settings Is Nothing Then
                m_Settings = New Settings()
            End If

            Return m_Settings
        End Get
    End Property
    Friend ReadOnly Property espApplication() As Esprit.Application
        Get

            Return m_App

        End Get
    End Property
    Friend ReadOnly Property ApplicationName() As String
        Get
            Return My.Resources.Resources.AppName
        End Get
    End Property

#Region " IDisposable Support "

    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).

    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' A second call finds disposedValue True and skips every step, so settings are saved and
        ' the tab is killed at most once.
        If Not Me.disposedValue Then
            If m_CurrentCommands IsNot Nothing Then
                m_CurrentCommands = Nothing
            End If
            If m_Settings IsNot Nothing Then
                m_Settings.Save()
            End If
            If m_EditTab IsNot Nothing Then

                ' KillTab runs first and outside the Try; only exceptions from disposing the form
                ' are swallowed.
                m_EditTab.KillTab()
                Try
                    m_EditTab.Dispose()
                Catch ex As Exception

                End Try

                m_EditTab = Nothing
            End If
            If m_App IsNot Nothing Then
                ' The selection set is cleared while m_App is still held, because the document is
                ' reached through it.
                m_App.Document.ActiveSelectionSet = Nothing
                m_App = Nothing
            End If

        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
