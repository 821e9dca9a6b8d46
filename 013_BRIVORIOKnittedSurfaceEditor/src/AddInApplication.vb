Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms
Imports System.Diagnostics.Debug
Imports System.Runtime

''' <summary> AddInApplication </summary>
Friend Class AddInApplication
    Implements IDisposable

    ''' <summary> The underlying Esprit Application </summary>
    Private m_App As Esprit.Application

    ''' <summary>
    ''' Holds the per-command state: the ESPRIT application, the edit tab and the lazily created
    ''' settings. Dispose tears them down in a fixed order.
    ''' </summary>
    Private m_RestorePreviousTab As Boolean
    Private m_CurrentCommands As Commands
    Private m_EditTab As frmEditTab

    ''' <summary> Indicates, whether ESPRIT shows the previous Tab after command end </summary>
    ''' <remarks>
    ''' <para>
    ''' RestorePreviousTab indicates, whether ESPRIT shows the previous Tab after
    ''' command end or stays on the command-specific Edit tab                       </para>
    ''' <para>
    ''' Attributes: Public                                                          </para>
    ''' </remarks>
    Public Property RestorePreviousTab As Boolean
        Get
            Return m_RestorePreviousTab
        End Get
        Set(ByVal value As Boolean)
            m_RestorePreviousTab = value
        End Set
    End Property

    ''' <summary> Represents the actual active command </summary>
    ''' <remarks>
    ''' <para>
    ''' CurrentCommands represents the actual active command                        </para>
    ''' <para>
    ''' Attributes: Public                                                          </para>
    ''' </remarks>
    Public Property CurrentCommands As Commands
        Get
            Return m_CurrentCommands
        End Get
        Set(ByVal value As Commands)
            m_CurrentCommands = value
        End Set
    End Property

    ''' <summary> The command-specific Edit tab </summary>
    ''' <remarks>
    ''' <para>
    ''' Attributes: Public                                                          </para>
    ''' </remarks>
    Public Property EditTab As frmEditTab
        Get
            Return m_EditTab
        End Get
        Set(ByVal value As frmEditTab)
            m_EditTab = value
        End Set
    End Property

    ''' <summary> Creates the Application-object from the given arguments </summary>
    ''' <param name="espApp"> The origin application </param>
    ''' <remarks>
    ''' <para>
    ''' Attributes: Friend                                                          </para>
    ''' </remarks>
    Friend Sub New(ByRef espApp As Esprit.Application)

        m_App = espApp

    End Sub

    ''' <summary> The settings of this AddIn, created on first use </summary>
    ''' <remarks>
    ''' <para>
    ''' Attributes: Public                                                          </para>
    ''' </remarks>
    Public ReadOnly Property Settings As Settings
        Get
            ' Settings are created on first read only. If they are never read, Dispose has
            ' nothing to save.
            If m_Settings Is Nothing Then
                m_Settings = New Settings
            End If
            Return m_Settings
        End Get
    End Property

    Private m_Settings As Settings

    ''' <summary>
    ''' Internal Routine to allow me (or you) to accumulate  the esp
    ''' application objects from commands routines
    ''' </summary>
    Friend ReadOnly Property espApplication As Esprit.Application

        Get
            Return (m_App)
        End Get
    End Property

    ''' <summary>
    ''' AddIn access to the Name of this Application
    ''' </summary>
    Friend ReadOnly Property ApplicationName() As String
        Get
            Return (My.Resources.AppName)
        End Get
    End Property

#Region "IDisposable Support"

    Private disposedValue As Boolean = False ' To detect redundant calls

    ''' <summary> Our Custom Dispose method which properly cleans up the objects</summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Repeated calls do nothing once disposedValue is set. Settings are saved before the
        ' tab is killed, and the tab is killed before its form is disposed. Errors from
        ' disposing the form are swallowed, so the application reference below is still
        ' released.
        If Not Me.disposedValue Then
            If Not m_CurrentCommands Is Nothing Then
                ' Only drops the reference; the Commands object itself is not disposed here.
                m_CurrentCommands = Nothing
            End If
            If Not m_Settings Is Nothing Then
                m_Settings.Save()
            End If

            If Not m_EditTab Is Nothing Then
                m_EditTab.KillTab()
                Try
                    m_EditTab.Dispose()
                Catch ex As Exception
                End Try

                m_EditTab = Nothing
            End If

            If Not m_App Is Nothing Then
                ' The active selection set is cleared while m_App still reaches the document;
                ' after the next line it cannot be reached.
                m_App.Document.ActiveSelectionSet = Nothing
                m_App = Nothing
            End If

        End If
        disposedValue = True
    End Sub

    '''<summary>
    ''' Public Dispose Routine: Do not modify because we are a generic class
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code. Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
