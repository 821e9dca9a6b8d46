' Holds the add-in's single host application reference and the objects built around it. Initialize
' creates the tab. The expression evaluator, tech images and settings are each created the first
' time their property is read, then reused. Callers construct this with the host application and
' must call Initialize before reading PMTab. They finish with Dispose, which tears the objects
' down in a fixed order.
Imports BRIVORIO.Controls
Imports System.Windows.Forms
Imports BRIVORIO.CYBERIORuleProcessor

Friend Class AddInApplication : Implements IDisposable
    Private m_PMTab As PMTab
    Private m_ExpressionEvaluator As ExpressionEvaluator
    Private m_TechImages As TechImages
    Private m_Settings As Settings

    Private m_App As Esprit.Application

    Public ReadOnly Property PMTab() As PMTab
        Get
            Return Me.m_PMTab
        End Get
    End Property

    Friend Sub New(ByRef espApp As Esprit.Application)
        m_App = espApp
    End Sub

    ''' <summary>
    ''' Until this runs, PMTab returns Nothing.
    ''' </summary>
    Friend Sub Initialize()
        m_PMTab = New PMTab()
    End Sub


    Public ReadOnly Property ExpressionEvaluator() As ExpressionEvaluator
        Get
            ' Created once with the host application given to the constructor, then kept until
            ' Dispose.
            If m_ExpressionEvaluator Is Nothing Then
                m_ExpressionEvaluator = New ExpressionEvaluator(m_App)
            End If
            Return (m_ExpressionEvaluator)
        End Get
    End Property

    Public ReadOnly Property TechImages() As TechImages
        Get
            If (m_TechImages Is Nothing) Then
                m_TechImages = New TechImages()
            End If
            Return (m_TechImages)
        End Get
    End Property

    Public ReadOnly Property Settings() As Settings
        Get
            If (m_Settings Is Nothing) Then
                m_Settings = New Settings()
            End If
            Return (m_Settings)
        End Get
    End Property
    Friend ReadOnly Property espApplication() As Esprit.Application
        Get
            Return m_App
        End Get
    End Property
#Region " IDisposable Support "
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' A second call finds disposedValue set and does nothing; the disposing flag does not
        ' change what is released.
        If Not Me.disposedValue Then
            If Not m_ExpressionEvaluator Is Nothing Then
                m_ExpressionEvaluator.Dispose()
                m_ExpressionEvaluator = Nothing
            End If

            If Not m_PMTab Is Nothing Then
                m_PMTab.Dispose()
                m_PMTab = Nothing
            End If

            If Not m_TechImages Is Nothing Then
                m_TechImages.Dispose()
                m_TechImages = Nothing
            End If

            ' Settings is saved only if its property was read at least once, because the object is
            ' created lazily; it is saved, not disposed.
            If Not m_Settings Is Nothing Then
                m_Settings.Save()
                m_Settings = Nothing
            End If

            If Not (m_App Is Nothing) Then
                m_App = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
    End Sub
#End Region

End Class
