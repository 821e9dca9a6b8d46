' Holds the add-in's state for the host application object passed in at construction. Initialize
' must run after construction: it sets the resource culture from the host's language, then creates
' and initializes the AutoSave object. The help and Settings objects are created only on first
' access. Dispose tears down whatever exists, and saves settings only if they were ever created.
Imports BRIVORIO.AutoSave.IxriRia

Public Class AddInApplication
    Implements IDisposable
    Private m_AutoSave As AutoSave
    Private m_App As Esprit.Application
    Private m_HTMLHelp As EspritHelp
    Private m_Settings As Settings
    Private disposedValue As Boolean = False 'To detect redundant calls

    Friend Sub New(ByRef espApp As Esprit.Application)
        m_App = espApp
    End Sub

    ''' <summary>
    ''' Inititializes addin
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub Initialize()
        ' Set first so that every later resource lookup, including ApplicationName, returns text
        ' in the host's configured language.
        My.Resources.Culture = ESPRITResouceUtility.GetCultureFromEspLangauge(CType(Me.espApplication, Esprit.IDualApplication).Configuration.Language)
        System.Windows.Forms.Application.EnableVisualStyles()
        System.Windows.Forms.Application.DoEvents()
        ' AutoSave stays Nothing until this runs, so the AutoSave property returns Nothing before
        ' Initialize.
        m_AutoSave = New AutoSave()
        m_AutoSave.Initialize()
    End Sub

    Public ReadOnly Property AutoSave As AutoSave
        Get
            Return m_AutoSave
        End Get
    End Property

    ''' <summary>
    ''' Returns the host application
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property espApplication() As Esprit.Application
        Get
            Return m_App
        End Get
    End Property

    ''' <summary>
    ''' Abbreviated Name of this Add-in
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ApplicationName As String
        Get
            Return My.Resources.IDS_1
        End Get
    End Property

    Friend ReadOnly Property HTMLHelp As EspritHelp
        Get
            If m_HTMLHelp Is Nothing Then
                ' Created on first use only; after Dispose clears it, a later access creates a
                ' fresh instance.
                m_HTMLHelp = New EspritHelp("Esprit.chm")
            End If
            Return m_HTMLHelp
        End Get
    End Property

    Public ReadOnly Property Settings As Settings
        Get
            If m_Settings Is Nothing Then
                m_Settings = New Settings()
            End If
            Return m_Settings
        End Get
    End Property


#Region "IDisposable Support"
    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The flag makes repeated calls do nothing; the disposing argument is not consulted, so
        ' the same teardown runs either way.
        If Not Me.disposedValue Then
            If Not m_AutoSave Is Nothing Then
                m_AutoSave.Dispose()
                m_AutoSave = Nothing
            End If

            ' Settings are saved only when something read the Settings property during the
            ' session, and the instance itself is kept.
            If Not m_Settings Is Nothing Then m_Settings.Save()

            If Not m_HTMLHelp Is Nothing Then
                m_HTMLHelp.Dispose()
                m_HTMLHelp = Nothing
            End If

            If Not m_App Is Nothing Then
                m_App = Nothing
            End If

        End If
        Me.disposedValue = True
    End Sub


    ''' <summary>
    ''' Disposes of this instance
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
