''' <summary>
''' Hosts the ruled feature editor as a tab in the host's project manager. The constructor remembers
''' the previously active tab, adds a tab bound to this form's window handle, reparents the form
''' into the tab strip and activates the tab. It then fills the panel with the editor while painting
''' is suspended. Toolbar buttons and Escape pass end, cancel and help requests to the editor.
''' KillTab undoes this setup by restoring the earlier tab, removing this tab and releasing the
''' icon, and it checks each field so it also works after an early constructor exit.
''' </summary>
Friend Class frmEditTab
 ''' <summary>
 ''' Handles are passed as Integer, matching the ToInt32 values the host's tab API takes.
 ''' </summary>
 Private Declare Function SetParent Lib "User32" (ByVal hWndChild As Integer, ByVal hWndNewParent As Integer) As Integer


 Private m_espProjectManager As Esprit.ProjectManager
 Private m_espProjectManagerTab As Esprit.PMTab
 Private m_TabIcon As Icon
 Private m_ActiveTab As Esprit.PMTab
 Private m_RuledFeatureEditor As RuledFeatureEditor
 Friend m_AppFiredClearDigitizeItemEvent As Boolean

 Public Sub New()
  InitializeComponent()
  My.Resources.Culture = ESPRITResouceUtility.GetCultureFromEspLangauge(Commands.AddInApp.espApplication.Configuration.Language)
  Using stream As IO.Stream = Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.RuledFeatureEditor.tab.ico")
   m_TabIcon = New Icon(stream)
  End Using
  m_espProjectManager = Commands.AddInApp.espApplication.ProjectManager
  ' Saved so KillTab can return the user to the tab that was active before this one was added.
  m_ActiveTab = m_espProjectManager.PMTabs.ActiveTab
  Try
   ' If adding the tab throws, the constructor returns early and the editor control is never
   ' created.
   m_espProjectManagerTab = m_espProjectManager.PMTabs.Add(Me.Handle.ToInt32, My.Resources.Tab_Caption, m_TabIcon.Handle.ToInt32, "300*Krunchy")
   Try
    SetParent(Me.Handle.ToInt32, m_espProjectManager.PMTabs.HWND)
   Catch ex As EntryPointNotFoundException
    ' Without user32 (Mono) the host puts the window on its tab itself.
   End Try
  Catch ex As Exception
   Exit Sub
  End Try
  Try
   m_espProjectManager.PMTabs.ActivateTab(m_espProjectManagerTab.Index)
  Catch ex As Exception
   ' The tab is in place, only not active: the editor is still put on it below.
  End Try
  m_espProjectManager.Visible = True
  ' Painting stays suspended while the editor is docked, initialized and added, and ResumePainting
  ' must follow so the form redraws once.
  WinApi.SuspendPainting(Me)
  m_RuledFeatureEditor = New RuledFeatureEditor
  m_RuledFeatureEditor.BringToFront()
  m_RuledFeatureEditor.Dock = System.Windows.Forms.DockStyle.Fill
  m_RuledFeatureEditor.InitializeControl()
  Panel1.Controls.Add(m_RuledFeatureEditor)
  WinApi.ResumePainting(Me)
 End Sub

 Friend Sub KillTab()
  If m_espProjectManager IsNot Nothing Then
   m_espProjectManager.MinimumWidth = 0
   If m_ActiveTab IsNot Nothing Then
    Try
     ' If the host rejects the saved tab, cleanup carries on.
     m_espProjectManager.PMTabs.ActiveTab = m_ActiveTab
    Catch ex As Exception
    End Try
   End If
   If m_espProjectManagerTab IsNot Nothing Then
    ' The tab is removed by its host window handle and the field is then cleared, so a second
    ' KillTab call skips this step.
    m_espProjectManager.PMTabs.Remove(m_espProjectManagerTab.HWND)
    m_espProjectManagerTab = Nothing
   End If
   m_espProjectManager = Nothing
  End If
  If m_TabIcon IsNot Nothing Then
   m_TabIcon.Dispose()
   m_TabIcon = Nothing
  End If
 End Sub

 Private Sub ToolStripButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOK.Click
  m_RuledFeatureEditor.EndEdit()
 End Sub

 Private Sub ToolStripButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCancel.Click
  m_RuledFeatureEditor.CancelEdit()
 End Sub

 Private Sub ToolStripButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonHelp.Click
  m_RuledFeatureEditor.ShowHelp()
 End Sub

 Private Sub frmEditTab_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
  If e.KeyCode = Keys.Escape Then
   m_RuledFeatureEditor.CancelEdit()
  End If
 End Sub
End Class
