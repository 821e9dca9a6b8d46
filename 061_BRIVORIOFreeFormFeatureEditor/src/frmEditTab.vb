''' <summary>
''' Borderless form whose window is reparented into a project manager tab to host the FreeFormEditor
''' control.
''' </summary>
Friend Class frmEditTab

    'Required Declarations:
    <System.Runtime.InteropServices.DllImport("User32", EntryPoint:="SetParent")> _
    Private Shared Function SetParent(ByVal hWndChild As Integer, ByVal hWndNewParent As Integer) As Integer
    End Function

    'ESPRIT Declarations
    Private m_espProjectManager As Esprit.ProjectManager
    Private m_espProjectManagerTab As Esprit.PMTab

    Private m_TabIcon As System.Drawing.Icon

    ''' <summary>
    ''' The tab that was active before this one was added; KillTab restores it when
    ''' RestorePreviousTab is set.
    ''' </summary>
    Private m_ActiveTab As Esprit.PMTab
    Private m_FreeFormEditor As FreeFormEditor
    Friend m_AppFiredClearDigitizeItemEvent As Boolean


    Public Sub New()
        MyClass.New(Nothing)
    End Sub

    ''' <summary>
    ''' Feature goes to InitializeControl unchanged; the parameterless constructor passes Nothing.
    ''' </summary>
    Public Sub New(ByVal Feature As Esprit.FreeFormFeature)
        MyBase.New()

        InitializeComponent()

        Panel1.AutoScroll = False

        'Vud default we relocalize this dialog to the current language

        My.Resources.Culture = ESPRITResouceUtility.GetCultureFromEspLangauge(Commands.AddInApp.espApplication.Configuration.Language)

        'Create project manager tab for this dialog
        Using stream As System.IO.Stream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.FreeFormFeatureEditor.tab.ico")
            m_TabIcon = New System.Drawing.Icon(stream)
        End Using

        m_espProjectManager = Commands.AddInApp.espApplication.ProjectManager

        'Remember active tab so we can re-activate it after clearing Digitze Item event
        m_ActiveTab = m_espProjectManager.PMTabs.ActiveTab

        Dim localex As Exception

        ' Reading Me.Handle here creates the form's window, which both the tab and SetParent need.
        Try
            'this is causing some issues If we call it during a Tech edit because of the set-up
            'the DPTabs1 ... etc.  might be causing some issues.  It may have to do with rolling
            'the set-up also.
            m_espProjectManagerTab = m_espProjectManager.PMTabs.Add( _
                    Me.Handle.ToInt32(), My.Resources.Tab_Caption, _
                    m_TabIcon.Handle.ToInt32(), "300*Krunchy")


            Try
                SetParent(Me.Handle.ToInt32(), m_espProjectManager.PMTabs.HWND)
            Catch ex As EntryPointNotFoundException
                ' Without user32 (Mono) the host puts the window on its tab itself.
            End Try

        Catch ex As Exception
            ' On failure the constructor returns without creating the editor; KillTab checks each
            ' field for Nothing, so it still works on such an instance.
            localex = ex
            Exit Sub
        End Try


        Try
            'SOmetiems we cannot seem to activate the tab, I am having
            'a hard time tracking down why this happens but as indicated above
            'it seems to be because of browsing for values in the setups
            'rolling the setup seems to be a way to eleviate the issue.
            m_espProjectManager.PMTabs.ActivateTab(m_espProjectManagerTab.Index)
        Catch ex As Exception
            ' The tab is in place, only not active: the editor is still put on it below.
            localex = ex
        End Try

        'we can call this any time we want and it will show the project manager
        m_espProjectManager.Visible = True

        ' Painting is suspended while the editor is added, and resumed once it is in place.
        With Me
            'we have to suspend the painting of this form right here now
            'otherwise because we move it into a tab it will start drawing itself
            'and we get all sorts of flashing.
            WinApi.SuspendPainting(Me)

            m_FreeFormEditor = New FreeFormEditor


            ' Dock is set before the editor is added so it fills Panel1 on its first layout.
            m_FreeFormEditor.Dock = Windows.Forms.DockStyle.Fill
            m_FreeFormEditor.InitializeControl(Feature)

            Panel1.Controls.Add(m_FreeFormEditor)
            m_FreeFormEditor.BringToFront()

            WinApi.ResumePainting(Me)

            'this isn't running properly for some reason the refresh of
            'technologies doesn't work.
            'but as soon as the tab is de-activated and re-activated everything
            'works as it should but for some reason
            Commands.AddInApp.espApplication.Document.InvalidateWindows()
        End With
    End Sub

    ''' <summary>
    ''' Safe to call more than once: released fields are set to Nothing, so repeat calls skip them.
    ''' </summary>
    Friend Sub KillTab()

        If m_espProjectManager IsNot Nothing Then
            m_espProjectManager.MinimumWidth = 0

            'reactivate the old tab
            If Commands.AddInApp.RestorePreviousTab = True AndAlso Not m_ActiveTab Is Nothing Then
                ' Reactivation failures are swallowed so the tab removal below still runs.
                Try
                    'Activate previous active tab
                    m_espProjectManager.PMTabs.ActiveTab = m_ActiveTab
                Catch ex As Exception

                End Try
            End If

            'Remove this app's project manager tab
            If m_espProjectManagerTab IsNot Nothing Then
                m_espProjectManager.PMTabs.Remove(m_espProjectManagerTab.HWND)
                m_espProjectManagerTab = Nothing
            End If
            m_espProjectManager = Nothing

        End If

        ' The icon is disposed only after the tab that was given its handle has been removed.
        If m_TabIcon IsNot Nothing Then
            m_TabIcon.Dispose()
            m_TabIcon = Nothing
        End If

    End Sub

    Private Sub ToolStripButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonHelp.Click
        Me.m_FreeFormEditor.ShowHelp()
    End Sub


    Private Sub ToolStripButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCancel.Click
        Me.m_FreeFormEditor.CancelEdit()
    End Sub

    Private Sub ToolStripButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOK.Click
        Me.m_FreeFormEditor.EndEdit()
    End Sub


End Class
