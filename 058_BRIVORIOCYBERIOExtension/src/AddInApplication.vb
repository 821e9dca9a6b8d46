Imports BRIVORIO.CYBERIORuleProcessor

''' <summary>
''' The add-in's objects while the host runs it: the host application, the rule evaluator, the
''' feature typing, the active document's settings and technology handler, and the event sink that
''' follows the host's documents.
''' </summary>
Friend Class AddInApplication
    Implements IDisposable

    Private m_App As Esprit.Application
    Private m_ExpressionEvaluator As ExpressionEvaluator
    Private m_FeatureManager As FeatureManager
    Private m_DocumentSettings As DocumentSettings
    Private m_espEvents As espEvents

    Friend Sub New(ByVal espApp As Esprit.Application)
        m_App = espApp
    End Sub

    ''' <summary>
    ''' Starts following the host's documents (and so the active document's events).
    ''' </summary>
    Friend Sub Initialize()
        m_espEvents = New espEvents
    End Sub

    Friend ReadOnly Property espApplication() As Esprit.Application
        Get
            Return m_App
        End Get
    End Property

    Friend ReadOnly Property ApplicationName() As String
        Get
            Return My.Resources.AppName
        End Get
    End Property

    Friend ReadOnly Property ExpressionEvaluator() As ExpressionEvaluator
        Get
            If m_ExpressionEvaluator Is Nothing Then m_ExpressionEvaluator = New ExpressionEvaluator(m_App)
            Return m_ExpressionEvaluator
        End Get
    End Property

    Friend ReadOnly Property FeatureManager() As FeatureManager
        Get
            If m_FeatureManager Is Nothing Then m_FeatureManager = New FeatureManager
            Return m_FeatureManager
        End Get
    End Property

    ''' <summary>
    ''' The handler of the active document's technology edits; it registers itself here.
    ''' </summary>
    Friend Property TechnologyHandler As TechnologyHandler

    ''' <summary>
    ''' The active document's settings; bound to the document when first asked for after it opened.
    ''' </summary>
    Friend ReadOnly Property DocumentSettings() As DocumentSettings
        Get
            If m_DocumentSettings Is Nothing Then m_DocumentSettings = New DocumentSettings
            Return m_DocumentSettings
        End Get
    End Property

    ''' <summary>
    ''' Lets go of the closed document's settings.
    ''' </summary>
    Friend Sub ReleaseDocumentSettings()
        If m_DocumentSettings Is Nothing Then Exit Sub
        m_DocumentSettings.Dispose()
        m_DocumentSettings = Nothing
    End Sub

    Friend ReadOnly Property espEvents() As espEvents
        Get
            Return m_espEvents
        End Get
    End Property

    ''' <summary>
    ''' True while the process manager edits the technologies (SetTechnology).
    ''' </summary>
    Friend Property InProcessManager As Boolean

    Friend ReadOnly Property IsValidConnection() As Boolean
        Get
            Return KBMDAL.Database.DataConnection.IsValidConnection
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        If m_espEvents IsNot Nothing Then
            m_espEvents.Dispose()
            m_espEvents = Nothing
        End If
        ReleaseDocumentSettings()
        If m_FeatureManager IsNot Nothing Then
            m_FeatureManager.Dispose()
            m_FeatureManager = Nothing
        End If
        If m_ExpressionEvaluator IsNot Nothing Then
            m_ExpressionEvaluator.Dispose()
            m_ExpressionEvaluator = Nothing
        End If
        m_App = Nothing
    End Sub

End Class
