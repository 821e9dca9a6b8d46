Imports Esprit
Imports EspritConstants
Imports BRIVORIO.ProcessManager.IxriRia


''' <summary>
''' Hosts the process manager window in one of two ways, chosen per user by the ShowInTab registry
''' value: as a tab in the host project manager, or as a floating top-most window.
''' </summary>
Friend Class PMTab
    Implements IDisposable
#Region " IDisposable Support "
    Private disposedValue As Boolean = False ' To detect redundant calls

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            ' Removes the tab using the window handle it was added with. The tab exists only when
            ' tab mode was chosen and the add succeeded.
            If m_espProjectManager IsNot Nothing AndAlso Not m_espProjectManagerTab Is Nothing Then
                m_espProjectManager.PMTabs.Remove(m_espProjectManagerTab.HWND)
            End If
            If Not m_PMWindow Is Nothing Then
                m_PMWindow.Close()
                m_PMWindow = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    Private m_espProjectManager As ProjectManager
    Private m_espProjectManagerTab As Esprit.PMTab
    Private m_TabIcon As System.Drawing.Icon
    Private m_PMWindow As New frmPMWindow

    Private Declare Function SetParent Lib "User32" Alias "SetParent" (ByVal hWndChild As Integer, ByVal hWndNewParent As Integer) As Integer
    Public Sub New()
        m_TabIcon = New System.Drawing.Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.ProcessManager.Tab.ico"))

        ' The registry read defaults to 1, so tab mode applies on first run. Writing the value
        ' back creates it for later editing; CInt(True) stores -1, which CBool still reads as
        ' True.
        Dim bAsTab As Boolean = True

        'Read the RegValue. See if tab or window?
        bAsTab = CBool(IxriRia.Registry.GetRegValue(IxriRia.Registry.RootNode.CurrentUser, "Software\CallaNia\esprit\ExtensionSettings\ProcessManager", "ShowInTab", 1))

        'Store the RegValue
        IxriRia.Registry.SetRegValue(IxriRia.Registry.RootNode.CurrentUser, "Software\CallaNia\esprit\ExtensionSettings\ProcessManager", "ShowInTab", CInt(bAsTab))

        If bAsTab Then
            m_espProjectManager = Commands.AddInApp.espApplication.ProjectManager
            m_espProjectManager.Visible = True

            Try
                ' Window and icon handles are passed as 32-bit integers. If Add throws, the tab
                ' stays Nothing, and the later steps check for that.
                m_espProjectManagerTab = m_espProjectManager.PMTabs.Add(m_PMWindow.Handle.ToInt32, My.Resources.ProcessManager, m_TabIcon.Handle.ToInt32)
            Catch ex As Exception

            End Try

            'reparent our PM MDI-Window to the HWND made available by the IPMTab interface
            Try
                SetParent(m_PMWindow.Handle.ToInt32, m_espProjectManager.PMTabs.HWND)
            Catch ex As EntryPointNotFoundException
                ' Without user32 (Mono) the host puts the window on its tab itself.
            End Try
            ' The tab is activated only if it was created above.
            Try
                If Not m_espProjectManagerTab Is Nothing Then
                    m_espProjectManager.PMTabs.ActiveTab = m_espProjectManagerTab
                End If
            Catch ex As Exception

            End Try

        Else
            ' In floating mode the form is sizable and top-most, with no minimize or maximize
            ' buttons, so it stays above the host window.
            m_PMWindow.Text = My.Resources.ProcessManager
            m_PMWindow.Icon = m_TabIcon
            m_PMWindow.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
            m_PMWindow.MaximizeBox = False
            m_PMWindow.MinimizeBox = False
            m_PMWindow.TopLevel = True
            m_PMWindow.TopMost = True
            m_PMWindow.Show()
        End If
    End Sub

    Public ReadOnly Property PMWindow() As frmPMWindow
        Get
            Return m_PMWindow
        End Get
    End Property



End Class
