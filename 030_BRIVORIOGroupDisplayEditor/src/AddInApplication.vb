''' <summary>
''' Holds the state of one add-in session: the host Esprit application passed to the constructor,
''' the settings window, and a Settings object that is created the first time Settings is read. The
''' localized application name comes from the resources. Dispose tears the session down in a fixed
''' order. It disposes the window, saves the settings and drops them, clears the active document's
''' selection set, and releases the host reference. Once disposedValue is set, later calls do
''' nothing. The disposing argument is never consulted, so the same cleanup runs on every first
''' call.
''' </summary>
Friend Class AddInApplication
    Implements IDisposable

#Region "Fields"
    Private m_AnalysisForm As FrmSettings
    Private m_Settings As Settings
    Private m_App As Esprit.Application
#End Region

#Region "CTor"
    Friend Sub New(ByRef espApp As Esprit.Application)
        MyBase.New()
        m_App = espApp
    End Sub
#End Region

#Region "Properties"

    Public Property AnalysisForm As FrmSettings
        Get
            Return m_AnalysisForm
        End Get
        Set(ByVal value As FrmSettings)
            m_AnalysisForm = value
        End Set
    End Property

    Public ReadOnly Property Settings As Settings
        Get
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
            Return My.Resources.AppName
        End Get
    End Property

#End Region

#Region "Methods"
    Private disposedValue As Boolean = False        ' So we can detect redundant calls

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If m_AnalysisForm IsNot Nothing Then
                m_AnalysisForm.Dispose()
                m_AnalysisForm = Nothing
            End If
            If m_Settings IsNot Nothing Then
                m_Settings.Save()
                m_Settings = Nothing
            End If
            If Not m_App Is Nothing Then
                m_App.Document.ActiveSelectionSet = Nothing
                m_App = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#End Region

End Class
