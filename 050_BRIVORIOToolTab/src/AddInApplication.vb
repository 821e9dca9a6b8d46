Option Strict On
Option Explicit On
Option Compare Binary

''' <summary>
''' Root object of the add-in. It holds the host application, the tool tab form, the event hookup,
''' the settings and the images, and releases all of them in Dispose.
''' </summary>
Public Class AddInApplication
    Implements IDisposable

#Region " Class Level Variables"
    'Class Level Variables
    Private m_ToolTab As frmMain
    Private m_espEvents As espEvents
    Private m_UIManager As BRIVORIO.CYBERIOManagerUI.UIManager
    Private m_App As Esprit.Application
    Private m_Settings As Settings
    Private m_AppImages As AppImages
#End Region
    ''' <summary>
    ''' Only stores the host reference. Events are not hooked up until Initialize is called.
    ''' </summary>
    Friend Sub New(ByRef espApp As Esprit.Application)
        m_App = espApp
    End Sub
    Friend Sub Initialize()
        m_espEvents = New espEvents
    End Sub
#Region "Properties"

    'ToolTab
    Public Property ToolTab() As frmMain
        Get
            Return m_ToolTab
        End Get
        Set(ByVal value As frmMain)
            m_ToolTab = value
        End Set
    End Property

    'espEvents
    Friend Property espEvents() As espEvents
        Get
            Return m_espEvents
        End Get
        Set(ByVal value As espEvents)
            m_espEvents = value
        End Set
    End Property

    'UIManager
    Public ReadOnly Property UIManager() As BRIVORIO.CYBERIOManagerUI.UIManager
        Get
            'Only create a new UIManager if it doesn't exist
            If m_UIManager Is Nothing Then
                'Create a new instance of the UIManager
                m_UIManager = New BRIVORIO.CYBERIOManagerUI.UIManager
            End If
            Return m_UIManager
        End Get
    End Property

    'espApplication
    Friend ReadOnly Property espApplication() As Esprit.Application
        Get
            Return m_App
        End Get
    End Property

    'ApplicationName
    Public ReadOnly Property ApplicationName() As String
        Get
            Return My.Resources.AppName
        End Get
    End Property

    'Settings
    Friend ReadOnly Property Settings() As Settings
        Get
            ' Created on first access. Dispose saves settings only if they were created, so
            ' settings never touched this session are not written back.
            If m_Settings Is Nothing Then
                'Create a new instance of the Settings class
                m_Settings = New Settings
            End If
            Return m_Settings
        End Get
    End Property

    'AppImages
    Friend ReadOnly Property AppImages() As AppImages
        Get
            ' Built on first access, which asks the host for the icon of every tool type.
            If m_AppImages Is Nothing Then
                'create new images collection
                m_AppImages = New AppImages
            End If
            Return m_AppImages
        End Get
    End Property

#End Region
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If m_UIManager IsNot Nothing Then
                'Release the ToolList 
                Commands.AddInApp.UIManager.DisposeToolListCuttingToolManager()
                'Nothing the UIManager
                m_UIManager = Nothing
            End If

            ' DestroyTab runs while the form is still alive, before Dispose releases its
            ' components.
            If ToolTab IsNot Nothing Then
                'call destroy the tabs first
                Me.ToolTab.DestroyTab()
                'tell the taskpane form to dispose its components
                Me.ToolTab.Dispose()
                'Nothing this ToolTab form
                Me.ToolTab = Nothing
            End If

            If m_Settings IsNot Nothing Then
                'save the settings
                m_Settings.Save()
                'destroy the settings
                m_Settings = Nothing
            End If

            If m_App IsNot Nothing Then
                m_App = Nothing
            End If

            If m_espEvents IsNot Nothing Then
                m_espEvents.Dispose()
                m_espEvents = Nothing
            End If

            If m_AppImages IsNot Nothing Then
                m_AppImages.Dispose()
                m_AppImages = Nothing
            End If

        End If
        ' Set even on a repeat call, so every call after the first does nothing.
        Me.disposedValue = True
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
