''' <summary>
''' Holds the objects that live for one Esprit session of the add-in: the host application, the
''' document-event listener, the settings, the tree image list and the window. Creation takes two
''' steps: the constructor stores the host, and Initialize builds the event listener. The listener
''' reads the host back through Commands.AddInApp, so that field must already point at this instance
''' before Initialize runs. Settings and TreeImages are built on first read, and Dispose tears
''' everything down in a fixed order, marking the instance so later calls do nothing.
''' </summary>
Friend Class AddInApplication
    Implements IDisposable


#Region " Private Members "

    Private m_FXWindow As frmFXWindow
    Private m_espEvents As espAppDocEvents
    Private m_Settings As Settings
    Private m_App As Esprit.Application
    Private m_TreeImages As Images

#End Region

#Region " Public Members "

    ''' <remarks>
    ''' Provides the FX Window
    ''' </remarks>
    Public Property FXWindow() As frmFXWindow
        Get
            Return m_FXWindow
        End Get
        Set(ByVal Value As frmFXWindow)
            m_FXWindow = Value
        End Set
    End Property

#End Region

#Region " Constructors \ Destructors. "
    ''' <summary>
    ''' Only stores the host; nothing else exists until Initialize or one of the lazy properties
    ''' runs.
    ''' </summary>
    Friend Sub New(ByRef espApp As Esprit.Application)


        'Set ESPRIT app object to our private variable
        m_App = espApp
    End Sub

    Friend Sub Initialize()

        'Initialize our Application Document Events Object
        m_espEvents = New espAppDocEvents

    End Sub

#End Region

#Region " Properties "
    Friend Property espEvents() As espAppDocEvents
        Get
            Return m_espEvents
        End Get
        Set(ByVal Value As espAppDocEvents)
            m_espEvents = Value
        End Set
    End Property

    Public ReadOnly Property Settings() As Settings
        Get
            ' Created on first read, so Dispose saves settings only if some code has read this
            ' property.
            If m_Settings Is Nothing Then
                m_Settings = New Settings
            End If
            Return (m_Settings)
        End Get
    End Property

    Friend ReadOnly Property espApplication() As Esprit.Application
        Get
            Return m_App
        End Get
    End Property

    Friend ReadOnly Property ApplicationName() As String
        Get
            Return My.Resources.IDS_1
        End Get
    End Property


    Public Property TreeImages() As Images
        Get
            ' Built on first read; the setter can replace the list, and Dispose disposes whichever
            ' list is held at that time.
            If m_TreeImages Is Nothing Then
                m_TreeImages = New Images
            End If
            Return m_TreeImages
        End Get
        Set(ByVal value As Images)
            m_TreeImages = value
        End Set
    End Property
#End Region


#Region "IDisposable Support"
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' The window's tab is removed before the form is disposed, and settings are saved before
        ' the image list and listener go; a second call skips all of this because the flag below
        ' is set on the first pass.
        If Not Me.disposedValue Then
            If m_FXWindow IsNot Nothing Then
                m_FXWindow.KillTab()
                m_FXWindow.Dispose()
                m_FXWindow = Nothing
            End If
            If m_Settings IsNot Nothing Then
                m_Settings.Save()
            End If
            If m_TreeImages IsNot Nothing Then
                m_TreeImages.Dispose()
                m_TreeImages = Nothing
            End If
            If m_espEvents IsNot Nothing Then
                m_espEvents.Dispose()
                m_espEvents = Nothing
            End If
            If m_App IsNot Nothing Then
                m_App = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable "

    '' Do not change or add Overridable to these methods.
    '' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region
End Class
