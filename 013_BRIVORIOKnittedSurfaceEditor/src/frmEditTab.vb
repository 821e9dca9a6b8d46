''' <summary>
''' Hosts a knitted surface editor control on a new project manager tab of the ESPRIT host. The
''' constructor loads a tab icon from embedded resources chosen by creation type, adds the tab with
''' this window's handle, reparents the window onto the tab strip, and then fills Panel1 with an
''' editor initialized for that type. KillTab undoes this: it restores the tab that was active at
''' construction when the add-in asks for that, removes the tab and disposes the icon. The toolbar
''' buttons pass cancel, finish and help on to the editor.
''' </summary>
Friend Class frmEditTab
    Private Declare Function SetParent Lib "User32" (ByVal hWndChild As Integer, _
                                                 ByVal hWndNewParent As Integer) As Integer

    Private m_espProjectManager As Esprit.ProjectManager
    Private m_espProjectManagerTab As Esprit.PMTab
    Private m_TabIcon As System.Drawing.Icon
    Private m_ActiveTab As Esprit.PMTab

    Private m_KnittedSurfaceEditor As KnittedSurfaceEditor

    Friend m_AppFiredClearDigitizeItemEvent As Boolean

    Public Sub New(ByVal KSCreationtype As KnittedSurfaceEditor.CreationType)
        InitializeComponent()
        Me.Panel1.AutoScroll = False


        ' The culture is set before any resource is read, so the tab caption taken from
        ' My.Resources further down comes out in the host's configured language.
        My.Resources.Culture = ESPRITResouceUtility.GetCultureFromEspLangauge(Commands.AddInApp.espApplication.Configuration.Language)

        ' Each creation type maps to one embedded icon file; for KS_4Borders the stream requested
        ' below is "ESPRIT.KnittedSurfaceEditor.4Borders.ico".
        Dim icon  As String = ""
        Select Case KSCreationtype
            Case KnittedSurfaceEditor.CreationType.KS_4Borders
                icon = "4Borders.ico"
            Case KnittedSurfaceEditor.CreationType.KS_3Borders
                icon = "3Borders.ico"
            Case KnittedSurfaceEditor.CreationType.KS_ClosedSurface
                icon = "Closed.ico"
            Case KnittedSurfaceEditor.CreationType.KS_RadialSurface
                icon = "Radial.ico"
            Case KnittedSurfaceEditor.CreationType.KS_MidSurface
                icon = "MidSurface.ico"
        End Select

        Dim assembly As Reflection.Assembly
        Dim stream As System.IO.Stream


        assembly = Reflection.Assembly.GetExecutingAssembly
        stream = assembly.GetManifestResourceStream("ESPRIT.KnittedSurfaceEditor." & icon)
        ' The stream is disposed as soon as the Icon has been built from it; the icon itself is
        ' kept until KillTab.
        Using stream
            m_TabIcon = New System.Drawing.Icon(stream)
        End Using


        m_espProjectManager = Commands.AddInApp.espApplication.ProjectManager

        ' The tab that was active before this one is remembered so KillTab can switch back to it;
        ' if reading it fails, it stays Nothing and that restore is skipped.
        Try
            m_ActiveTab = m_espProjectManager.PMTabs.ActiveTab
        Catch ex As Exception

        End Try

        Try
            m_espProjectManagerTab = _
                m_espProjectManager.PMTabs.Add( _
                Me.Handle.ToInt32, _
                My.Resources.Tab_Caption, _
                m_TabIcon.Handle.ToInt32, _
                "300*Krunchy")

            Try
                SetParent(Me.Handle.ToInt32(), m_espProjectManager.PMTabs.HWND)
            Catch ex As EntryPointNotFoundException
                ' Without user32 (Mono) the host puts the window on its tab itself.
            End Try

        Catch ex As Exception
            ' If adding the tab fails, the constructor stops here, so no editor is created and
            ' m_KnittedSurfaceEditor stays Nothing.
            Return
        End Try

        Try
            m_espProjectManager.PMTabs.ActivateTab(m_espProjectManagerTab.Index)
        Catch ex As Exception
            ' The tab is in place, only not active: the editor is still put on it below.
        End Try

        m_espProjectManager.Visible = True

        With Me
            ' Painting is held off while the editor is created, docked and added, and turned back
            ' on once it sits in Panel1.
            WinApi.SuspendPainting(Me)

            m_KnittedSurfaceEditor = New KnittedSurfaceEditor
            m_KnittedSurfaceEditor.Dock = DockStyle.Fill

            ' Failures in InitializeControl are swallowed, and the editor is still added to the
            ' panel.
            Try
				m_KnittedSurfaceEditor.InitializeControl(KSCreationtype)
            Catch ex As Exception

            End Try

            Me.Panel1.Controls.Add(m_KnittedSurfaceEditor)
            m_KnittedSurfaceEditor.BringToFront()

            WinApi.ResumePainting(Me)

            Commands.AddInApp.espApplication.Document.InvalidateWindows()

        End With

    End Sub

    Friend Sub KillTab()
        If Not m_espProjectManager Is Nothing Then
            ' The active tab is restored before this tab is removed. Every field is cleared
            ' afterwards, so a second call finds them Nothing and does nothing.
            m_espProjectManager.MinimumWidth = 0

            If (Commands.AddInApp.RestorePreviousTab = True) Then
                ' Try to restore active tab to what it was at startup
                If (Not m_ActiveTab Is Nothing) Then
                    Try
                        m_espProjectManager.PMTabs.ActiveTab = m_ActiveTab
                    Catch ex As Exception
                        'Do not throw the error here
                    End Try
                End If
            End If

            If Not m_espProjectManagerTab Is Nothing Then
                ' The tab is removed by its window handle, not by its index.
                m_espProjectManager.PMTabs.Remove(m_espProjectManagerTab.HWND)
                m_espProjectManagerTab = Nothing
            End If

            m_espProjectManager = Nothing
        End If

        If Not m_TabIcon Is Nothing Then
            m_TabIcon.Dispose()
            m_TabIcon = Nothing
        End If
    End Sub
#Region "Toolbar"

	''' <summary>
	''' Each toolbar handler only forwards to the editor created in the constructor.
	''' </summary>
	Private Sub ToolStripButtonExit_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButtonExit.Click
		m_KnittedSurfaceEditor.CancelEdit()
	End Sub

	Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton1.Click
		m_KnittedSurfaceEditor.EndEdit()
	End Sub

	Private Sub HelpToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles HelpToolStripButton.Click
		m_KnittedSurfaceEditor.ShowHelp()
	End Sub

#End Region

End Class
