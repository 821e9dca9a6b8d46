''' <summary>
''' Hosts frmMain as a tab inside the project manager. DisposeTab saves settings and removes the
''' tab.
''' </summary>
Friend Class PMOpTab
    Implements IDisposable

    'Variables for the gui
    Private m_TabWindow As frmMain
    Private m_espProjectManager As Esprit.ProjectManager
    Private m_espProjectManagerTab As Esprit.PMTab
    Private m_TabIcon As Icon

    'Variables for the machine
    Private InitialSaveOpenPath As String = String.Empty
    Friend m_CurrentMode As EspritConstants.espMachiningType

    Friend Sub New()

        'Get icon from the resources.
        m_TabIcon = New Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("ESPRIT.OperationTab.Tab.ico"))

        'Instantiate the window.
        m_TabWindow = New frmMain()

        'Add the reference to the ProjectManager within Esprit.
        m_espProjectManager = Commands.AddInApp.espApplication.ProjectManager
        ' The window and icon handles are passed as 32-bit integers, because the PMTabs call takes
        ' them that way.
        m_espProjectManagerTab = m_espProjectManager.PMTabs.Add(m_TabWindow.Handle.ToInt32, My.Resources.Operations, m_TabIcon.Handle.ToInt32, "50*Pelravo")

        'Sets the window's parent as a pointer to the Tab.
        Try
            SetParent(m_TabWindow.Handle.ToInt32, m_espProjectManager.PMTabs.HWND)
        Catch ex As EntryPointNotFoundException
            ' Without user32 (Mono) the host puts the window on its tab itself.
        End Try

        Try
            ' Activation can fail depending on the application's state. The error is ignored so
            ' construction still completes.
            m_espProjectManager.PMTabs.ActivateTab(1)
        Catch ex As Exception
            'We are not in the activedoc changed.
        End Try

    End Sub

    Public ReadOnly Property OpGrid() As OpGrid
        Get
            Return Me.m_TabWindow.OPGrid
        End Get
    End Property


#Region " External commands "

    <System.Runtime.InteropServices.DllImport("User32")> _
        Private Shared Function SetParent(ByVal hWndChild As Integer, ByVal hWndNewParent As Integer) As Integer
    End Function

#End Region

    Friend Sub DisposeTab()

        'Save the grid's column settings.
        If Not m_TabWindow.OPGrid Is Nothing Then
            ' Column settings are saved first, because they are read from the grid before the
            ' window is disposed.
            m_TabWindow.OPGrid.SaveColumnsSettings()
        End If

        'Destroy the connection to the tab object.
        If Not m_espProjectManager Is Nothing Then
            ' The tab is removed through its own handle, so m_espProjectManagerTab must still be
            ' set here. It is released last, after the window is disposed.
            m_espProjectManager.PMTabs.Remove(m_espProjectManagerTab.HWND)
            m_espProjectManager = Nothing
        End If

        'Dispose of the icon object.
        If Not m_TabIcon Is Nothing Then
            m_TabIcon.Dispose()
            m_TabIcon = Nothing
        End If

        'Dispose of the main window object.
        If Not m_TabWindow Is Nothing Then
            m_TabWindow.Dispose()
            m_TabWindow = Nothing
        End If

        'Release the espProjectManagerTab object.
        If Not m_espProjectManagerTab Is Nothing Then
            m_espProjectManagerTab = Nothing
        End If

    End Sub

    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) below.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub


    Protected Overridable Sub Dispose(ByVal FreeManaged As Boolean)
        If Not Me.disposedValue Then

        End If
        Me.disposedValue = True
    End Sub

End Class
