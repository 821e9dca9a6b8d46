' Shows a technology page built by a DefaultTechHandler, either as a tab inside the host's project
' manager panel or as a standalone sizable dialog. The constructor picks the mode, adds the page,
' aligns all parameter captions to the widest one, and subscribes to the handler's provider so its
' suspend and resume events freeze and redraw the page. ProcessCmdKey routes key messages into the
' KeyDown handler, which gives Ctrl+Tab tab cycling, Tab and Shift+Tab moves between tech
' controls, Enter for OK and Escape for exit. When the page raises AfterDispose, DisposeTab
' restores the project manager's width and previous tab and removes the added tab.
Imports EspritConstants
Imports ValvaFen


Friend Class frmTechPage

    ''' <summary>
    ''' Set only in tab mode; DisposeTab uses a Nothing value here to tell that the form ran as a
    ''' dialog.
    ''' </summary>
    Friend m_espProjectManager As Esprit.ProjectManager
    Friend m_espProjectManagerTab As Esprit.PMTab
    Dim m_TabIcon As stdole.IPictureDisp
    Dim m_Tabicon2 As System.Drawing.Icon

    ''' <summary>
    ''' The tab that was active before this page was added; DisposeTab makes it active again.
    ''' </summary>
    Dim m_ActiveTab As Esprit.PMTab
    Private m_InTab As Boolean = False
    ''' <summary>
    ''' Width of the project manager before the page resized it; DisposeTab restores it only when it
    ''' is greater than 0.
    ''' </summary>
    Private m_Tabwidth As Integer

#Region " winapi "

    ''' <summary>
    ''' Used to re-parent this form's window into the project manager's tab container.
    ''' </summary>
    Private Declare Function SetParent Lib "User32" (ByVal hWndChild As Integer, ByVal hWndNewParent As Integer) As Integer

#End Region

    ''' <summary>
    ''' Declared WithEvents, so the suspend and resume painting handlers attach as soon as a
    ''' provider is assigned.
    ''' </summary>
    Private WithEvents m_utechno As BRIVORIO.Brasalio.Provider

    Public Sub New(ByRef oTechHandler As DefaultTechHandler, ByVal InTab As Boolean)
        InitializeComponent()
        System.Windows.Forms.Application.EnableVisualStyles()
        m_InTab = InTab
        Me.DoubleBuffered = True
        ' Must run first: the tab-mode branch passes m_TabIcon.Handle to PMTabs.Add, and the
        ' dialog branch converts m_TabIcon into the window icon.
        SetTabIcon(oTechHandler.EditTechnology.TechnologyType)

        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Dim l_PageWidth As Integer = TechControls.TechPageUtils.GetTabWidth(oTechHandler.TechGUIInfo)
        If InTab Then
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            ' Out-of-Proc-Calls vermindern
            m_espProjectManager = Commands.AddInApp.espApplication.ProjectManager
            ' The active tab and the width are captured before PMTabs.Add changes them, so
            ' DisposeTab can put both back.
            m_ActiveTab = m_espProjectManager.PMTabs.ActiveTab
            m_Tabwidth = m_espProjectManager.Width()
            m_espProjectManagerTab = m_espProjectManager.PMTabs.Add(Me.Handle.ToInt32, oTechHandler.EditTechnology.Name, m_TabIcon.Handle, "400*Krunchy")
            ' Handle setzen
            Try
                SetParent(Me.Handle.ToInt32, m_espProjectManager.PMTabs.HWND)
            Catch ex As EntryPointNotFoundException
                ' Without user32 (Mono) the host puts the window on its tab itself.
            End Try
        Else
            Me.FormBorderStyle = FormBorderStyle.Sizable
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ShowInTaskbar = False
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.Text = oTechHandler.EditTechnology.Name
            Me.MinimumSize = New System.Drawing.Size(l_PageWidth, 400)
            Me.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowOnly
            Me.AutoSize = True
            ' The COM picture is converted to a Bitmap and then to an Icon handle for the dialog's
            ' title bar.
            ' A picture whose handle cannot be read (a 64-bit handle under Mono) leaves the default icon.
            Dim tab_icon_image = IxriRia.Imaging.IpictureIcontoImage(m_TabIcon)
            If tab_icon_image IsNot Nothing Then
                Dim tab_icon_bm = New Bitmap(tab_icon_image)
                Dim sIcon = System.Drawing.Icon.FromHandle(tab_icon_bm.GetHicon)
                Me.Icon = sIcon
            End If
        End If
        m_TechPage = CType(oTechHandler.GetTechPage(True, True, True), BRIVORIO.TechEditor.TechControls.TechPage)
        m_TechPage.TechPageControl.BeginUpdate()
        m_TechPage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(m_TechPage)
        If InTab Then
            Try
                ' Any failure while resizing or activating the tab is swallowed, so the page is
                ' still shown even if the host rejects a value.
                m_espProjectManager.Width() = oTechHandler.TechGUIInfo.Width
                m_espProjectManager.Visible = True
                m_espProjectManager.MinimumWidth() = l_PageWidth
                m_espProjectManager.PMTabs.ActiveTab = Me.m_espProjectManagerTab
            Catch ex As Exception

            End Try
        End If
        ' Code fpr aligned Captions
        Dim maxcaptionwidth As Integer = 0
        Dim captionwidth As Integer = 0
        Dim MyGraphics As System.Drawing.Graphics
        ' A Graphics for window handle 0 is used only to measure text, and it is disposed once the
        ' first loop ends.
        MyGraphics = System.Drawing.Graphics.FromHwnd(New System.IntPtr(0))
        ' First pass: measures each parameter control's caption in its own font and keeps the
        ' widest. For example, captions measuring 62.4 and 80.6 pixels become 62 and 81 through
        ' CInt, so the maximum is 81, and adding 5 gives a caption width of 86.
        For Each ctrl As System.Windows.Forms.Control In m_TechPage.AllControls
            Dim BaseCtrl As TechControls.BaseTechParameterControl = Nothing
            BaseCtrl = TryCast(ctrl, TechControls.BaseTechParameterControl)
            If Not BaseCtrl Is Nothing Then
                If captionwidth = 0 Then
                    captionwidth = BaseCtrl.CaptionWidth
                End If
                Dim SZ As New System.Drawing.Size(Integer.MaxValue, Integer.MaxValue)
                Dim BoundsSz As System.Drawing.SizeF = MyGraphics.MeasureString(BaseCtrl.Caption, BaseCtrl.Font)
                Dim tmpint As Integer = CInt(BoundsSz.Width)
                If tmpint > maxcaptionwidth Then
                    maxcaptionwidth = tmpint
                End If
            End If
        Next
        MyGraphics.Dispose()
        maxcaptionwidth = maxcaptionwidth + 5
        ' Second pass: gives every parameter control that shows a caption the same width, so the
        ' value columns line up; controls with hidden captions keep their own width.
        For Each ctrl As System.Windows.Forms.Control In m_TechPage.AllControls
            Dim BaseCtrl As TechControls.BaseTechParameterControl = Nothing
            BaseCtrl = TryCast(ctrl, TechControls.BaseTechParameterControl)
            If Not BaseCtrl Is Nothing Then
                If Not BaseCtrl.HideCaption Then
                    BaseCtrl.CaptionWidth = maxcaptionwidth
                End If
            End If
        Next

        ' The form itself shows no scrollbars; the page is docked to fill its client area.
        Me.HScroll = False
        Me.VScroll = False
        AutoScroll = False
        Me.HorizontalScroll.Visible = False
        Me.VerticalScroll.Visible = False

        ' The provider is assigned before DoDefaults, so any suspend or resume painting events
        ' raised while defaults are applied are already handled. All of this happens between
        ' BeginUpdate and EndUpdate.
        m_utechno = oTechHandler.UTechnoProvider
        oTechHandler.UTechnoProvider.DoDefaults()

        m_TechPage.TechPageControl.EndUpdate()
    End Sub

    ''' <summary>
    ''' Sends key down and key up messages to OnKeyDown and OnKeyUp before child controls process
    ''' them, so the KeyDown handler sees Tab, Enter and Escape first. Returning True ends
    ''' processing of the key; returning False lets it go on normally.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Dim e As New System.Windows.Forms.KeyEventArgs(keyData)

        If msg.Msg = 256 Then

            ' The WM_KEYDOWN message is passed to the OnKeyDown method.

            Me.OnKeyDown(e)
        ElseIf msg.Msg = 257 Then

            ' The WM_KEYUP message is passed to the OnKeyUp method.

            Me.OnKeyUp(e)
        End If

        Return e.Handled
    End Function

    ''' <summary>
    ''' The provider raises this pair around its updates; the hosted page, not the whole form, has
    ''' its painting frozen and resumed.
    ''' </summary>
    Private Sub m_utechno_OnResumePainting(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_utechno.OnResumePainting
        IxriRia.WinApi.ResumePainting(TechPage)
    End Sub

    Private Sub m_utechno_OnSuspendPainting(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_utechno.OnSuspendPainting
        IxriRia.WinApi.SuspendPainting(TechPage)
    End Sub

    Private WithEvents m_TechPage As BRIVORIO.TechEditor.TechControls.TechPage

    Public ReadOnly Property TechPage() As TechControls.TechPage
        Get
            TechPage = m_TechPage
        End Get
    End Property

    ''' <summary>
    ''' Fetches the 16-pixel icon for the technology type. If that call throws or returns Nothing,
    ''' the icon for type value 0 is used instead.
    ''' </summary>
    Public Sub SetTabIcon(ByVal techtype As espTechnologyType)
        Dim oUtility As New TechnologyUtility
        Dim icon As stdole.IPictureDisp = Nothing
        Try
            icon = oUtility.Icon(techtype, False, 16)
        Catch ex As Exception
        End Try
        If icon Is Nothing Then
            icon = oUtility.Icon(CType(0, espTechnologyType), False, 16)
        End If
        Me.m_TabIcon = icon
    End Sub

    ''' <summary>
    ''' Resets the minimum width before restoring the saved width, because a minimum still set to
    ''' the page width could block a narrower value. It then clears the document's selection set,
    ''' makes the previous tab active again and removes this page's tab.
    ''' </summary>
    Friend Sub DisposeTab()
        ' dynamische Größe einstellen
        If Not m_espProjectManager Is Nothing Then
            m_espProjectManager.MinimumWidth() = 0
            If m_Tabwidth > 0 Then
                m_espProjectManager.Width() = m_Tabwidth
            End If
        End If
        If Not m_utechno Is Nothing Then
            m_utechno = Nothing
        End If
        If Not (Commands.AddInApp Is Nothing) Then
            If Not Commands.AddInApp.espApplication Is Nothing Then
                Commands.AddInApp.espApplication.Document.ActiveSelectionSet = Nothing
            End If
        End If
        Try
            If Not m_espProjectManager Is Nothing Then
                ' dynamische Größe einstellen
                m_espProjectManager.MinimumWidth() = 0
                Try
                    If Not m_ActiveTab Is Nothing Then
                        ' The previous tab is reactivated before this page's tab is removed; a
                        ' failure here does not stop the removal.
                        m_espProjectManager.PMTabs.ActiveTab = m_ActiveTab
                        m_ActiveTab = Nothing
                    End If
                Catch ex As Exception

                End Try
                If Not m_espProjectManagerTab Is Nothing Then
                    ' The tab is removed by its window handle.
                    m_espProjectManager.PMTabs.Remove(m_espProjectManagerTab.HWND())
                    m_espProjectManagerTab = Nothing
                End If

                m_espProjectManager = Nothing
            Else
                ' In dialog mode there is no tab to remove, so the form disposes itself.
                Me.Dispose()
            End If
        Catch ex As Exception
        End Try
        If Not m_ActiveTab Is Nothing Then
            m_ActiveTab = Nothing
        End If
        If Not m_TechPage Is Nothing Then
            m_TechPage = Nothing
        End If
        If Not m_TabIcon Is Nothing Then
            m_TabIcon = Nothing
        End If
    End Sub

    Friend Sub SuspendPainting()
        IxriRia.WinApi.SuspendPainting(Me)
    End Sub

    Friend Sub ResumePainting()
        IxriRia.WinApi.ResumePainting(Me)
    End Sub

    Private Sub frmTechPage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' When the active control is an embeddable text box or a multi-line text box, the handler
        ' returns at once, leaving Tab, Enter and Escape to that editor.
        Dim CurrentControl As System.Windows.Forms.Control = TechPage.GetActiveControl
        If CurrentControl Is Nothing Then
            Exit Sub
        End If
        If CurrentControl.GetType.Equals(GetType(Infragistics.Win.EmbeddableTextBoxWithUIPermissions)) Then Exit Sub
        If CurrentControl.GetType.Equals(GetType(TechControls.MultiLineTextBox)) Then Exit Sub

        Select Case e.KeyCode
            Case Keys.Tab
                If e.Control Then
                    ' Ctrl+Tab moves to the next index and wraps past the last tab to 0, then
                    ' scans forward to the first visible tab. For example, with 4 tabs and index 3
                    ' selected, NewIndex 4 becomes 0; if tab 0 is hidden and tab 1 is visible, tab
                    ' 1 is chosen. If no tab from NewIndex to the end is visible, NewIndex is left
                    ' unchanged.
                    Dim NewIndex As Integer = Me.TechPage.TabControl.SelectedTab.Index + 1
                    If NewIndex > Me.TechPage.TabControl.Tabs.Count - 1 Then
                        NewIndex = 0
                    End If
                    For i As Integer = NewIndex To Me.TechPage.TabControl.Tabs.Count - 1
                        If Me.TechPage.TabControl.Tabs(i).Visible = True Then
                            NewIndex = i
                            Exit For
                        End If
                    Next
                    Try
                        Me.TechPage.TabControl.SelectedTab = Me.TechPage.TabControl.Tabs(NewIndex)
                    Catch ex As Exception

                    End Try
                    e.Handled = True
                    Exit Sub
                Else
                    ' Shift reverses the direction of the move.
                    Dim fwd As Boolean = Not e.Shift()
                    Dim cc As System.Windows.Forms.Control = CurrentControl
                    If Not cc Is Nothing Then
                        SetFocus(cc, fwd)
                        e.SuppressKeyPress = True
                        e.Handled = True
                    End If
                End If
            Case Keys.Enter
                ' Moving focus to the toolbar first takes focus away from the current editor
                ' before OK runs. The active control is then read again, and a multi-line text box
                ' that is still active keeps its Enter.
                Me.TechPage.ToolStrip1.Focus()
                Dim cc As System.Windows.Forms.Control = TechPage.GetActiveControl
                If Not cc Is Nothing Then
                    If cc.GetType.Equals(GetType(TechControls.MultiLineTextBox)) Then Exit Sub
                    TechPage.OK()
                    e.SuppressKeyPress = True
                    e.Handled = True
                Else
                    TechPage.OK()
                    e.SuppressKeyPress = True
                    e.Handled = True
                End If

            Case Keys.Escape
                ' Escape leaves the page through ExitDialog, and the key is consumed.
                TechPage.ExitDialog()
                e.SuppressKeyPress = True
                e.Handled = True

        End Select
    End Sub

    ''' <summary>
    ''' Asks the page for the next tech control in the given direction. A disabled control, or one
    ''' whose enclosing parameter control is invisible or has zero height, is skipped by recursing
    ''' from that control. The search stops when GetNextTechControl returns Nothing or when no
    ''' enclosing parameter control is found.
    ''' </summary>
    Private Sub SetFocus(ByVal ActiveCtrl As System.Windows.Forms.Control, ByVal Forward As Boolean)
        Dim cc As System.Windows.Forms.Control = Me.TechPage.GetNextTechControl(ActiveCtrl, Forward)
        If Not cc Is Nothing Then
            If cc.Enabled Then
                Dim bpc As TechControls.BaseTechParameterControl = Nothing
                Me.GetBaseControl(cc, bpc)
                If Not bpc Is Nothing Then
                    If bpc.Visible Then
                        If bpc.Height > 0 Then
                            cc.Focus()
                        Else
                            SetFocus(cc, Forward)
                        End If
                    Else
                        SetFocus(cc, Forward)
                    End If
                End If
            Else
                SetFocus(cc, Forward)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Walks up the Parent chain to the nearest ancestor that is a BaseTechParameterControl; the
    ''' control passed in is itself never tested. The result is Nothing if the top of the chain is
    ''' reached first.
    ''' </summary>
    Private Sub GetBaseControl(ByRef Ctrl As System.Windows.Forms.Control, ByRef retBaseCtrl As TechControls.BaseTechParameterControl)
        If Not Ctrl.Parent Is Nothing Then
            Dim bpc As TechControls.BaseTechParameterControl = TryCast(Ctrl.Parent, TechControls.BaseTechParameterControl)
            If bpc Is Nothing Then
                Me.GetBaseControl(Ctrl.Parent, retBaseCtrl)
            Else
                retBaseCtrl = bpc
            End If
        Else
            retBaseCtrl = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Disposing the page triggers cleanup of the host tab and the saved project manager state.
    ''' </summary>
    Private Sub m_TechPage_AfterDispose(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_TechPage.AfterDispose
        DisposeTab()
    End Sub
End Class
