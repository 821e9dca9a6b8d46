' Shows a page of parameter controls either in an Infragistics tab control, with one
' TabPageFlowPanel per tab, or in a single panel. ShowTabControl makes exactly one of the two the
' control's child. AddTab switches to tab mode and returns the new tab's panel for the caller to
' fill. BeginInit/EndInit and BeginUpdate/EndUpdate work in pairs: the first call suspends layout
' and painting, and the second resumes the same controls.
#Region "Imports"

Imports BRIVORIO.TechPageGUI
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinTabs

#End Region 'Imports

Namespace TechControls
    Public Class TechPageControl
        Implements System.ComponentModel.ISupportInitialize, IUIElementDrawFilter

#Region " Constructor "

        ''' <summary>
        ''' Initializes a New instance of the <see cref="TechPageControl"/> class.
        ''' </summary>
        Public Sub New()
            InitializeComponent()
            ' Registering as draw filter routes tab-control drawing through DrawElement and
            ' GetPhasesToFilter.
            Me.TabControl.DrawFilter = Me
        End Sub

#End Region ' Constructor


        ''' <summary>
        ''' In tab mode, returns the first child of the active page whose type is exactly
        ''' TabPageFlowPanel, so a subclass does not match. It returns Nothing when no tab is active
        ''' or no such child exists. BeginUpdate and EndUpdate use the result directly, so in tab
        ''' mode they require an active tab whose page holds such a panel.
        ''' </summary>
        Public ReadOnly Property ActivePanel() As TabPageFlowPanel
            Get
                If Me.ShowTabControl Then
                    If Not Me.TabControl.ActiveTab Is Nothing Then
                        For Each ctrl As Control In Me.TabControl.ActiveTab.TabPage.Controls
                            If ctrl.GetType().Equals(GetType(TabPageFlowPanel)) Then
                                Return ctrl
                            End If
                        Next
                    End If
                    Return Nothing
                Else
                    Return Me.PanelControl
                End If
            End Get

        End Property


        ''' <summary>
        ''' Children resume with False so no layout runs for each child; the final ResumeLayout on
        ''' the page then lays the whole page out once.
        ''' </summary>
        Private Sub TabControl_ActiveTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.ActiveTabChangedEventArgs) Handles TabControl.ActiveTabChanged
            Dim ctrl As Control
            BRIVORIO.TechEditor.IxriRia.WinApi.ResumePainting(e.Tab.TabPage.Handle)
            For Each ctrl In e.Tab.TabPage.Controls
                ctrl.ResumeLayout(False)
                BRIVORIO.TechEditor.IxriRia.WinApi.ResumePainting(ctrl.Handle)
            Next
            e.Tab.TabPage.ResumeLayout()
        End Sub
#Region " BegindInit EndInit "

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            ' This is set on the shared Infragistics color table before the design-mode check, so
            ' it also applies in the designer and to every control that uses that table.
            Infragistics.Win.Office2007ColorTable.ColorScheme = Office2007ColorScheme.Black

            If Me.DesignMode Then Exit Sub

            ' Both the tab control and the panel are suspended whichever mode is active, and
            ' EndInit must follow to undo each suspension.
            Me.SuspendLayout()
            Me.TabControl.SuspendLayout()
            Me.PanelControl.SuspendLayout()
            BRIVORIO.TechEditor.IxriRia.WinApi.SuspendPainting(Me.Handle)
            BRIVORIO.TechEditor.IxriRia.WinApi.SuspendPainting(Me.TabControl.Handle)
            BRIVORIO.TechEditor.IxriRia.WinApi.SuspendPainting(Me.PanelControl.Handle)
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit

            If Me.DesignMode Then Exit Sub

            ' Painting resumes in the reverse order of BeginInit, with this control last;
            ' ResumeLayout(False) defers the layout pass.
            Me.ResumeLayout(False)
            Me.TabControl.ResumeLayout(False)
            Me.PanelControl.ResumeLayout(False)
            BRIVORIO.TechEditor.IxriRia.WinApi.ResumePainting(Me.PanelControl.Handle)
            BRIVORIO.TechEditor.IxriRia.WinApi.ResumePainting(Me.TabControl.Handle)
            BRIVORIO.TechEditor.IxriRia.WinApi.ResumePainting(Me)
        End Sub


#End Region 'BegindInit EndInit

#Region " Add Tab "



        Public Function AddTab(ByVal key As String, ByVal text As String, ByVal grp As Group) As TabPageFlowPanel

            ' Each call re-runs the setter, which clears and re-adds the tab control as the only
            ' child.
            Me.ShowTabControl = True
            Dim tab As UltraTab = Me.TabControl.Tabs.Add(key, text)
            ' The group is kept on the tab's Tag, so code holding the tab can reach the group it
            ' was built from.
            tab.Tag = grp

            Dim panel As TabPageFlowPanel = New TabPageFlowPanel()
            panel.Dock = System.Windows.Forms.DockStyle.Top
            tab.TabPage.AutoScroll = True


            tab.TabPage.Controls.Add(panel)

            Return panel
        End Function

#End Region 'Add Tab

#Region " Hide the UltraTabSharedControlPage "
        ''' <summary>
        ''' Returning True reports the filtered phase as drawn, so Infragistics skips its default
        ''' drawing for that phase.
        ''' </summary>
        Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
            Return True
        End Function

        ''' <summary>
        ''' Only this phase is filtered; all other tab-control drawing is left as is.
        ''' </summary>
        Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
            Return DrawPhase.BeforeDrawSharedControlLayer
        End Function

#End Region

#Region " ShowTabControl "

        Private m_ShowTabControl As Boolean = False
        Public Property ShowTabControl() As Boolean
            Get
                Return m_ShowTabControl
            End Get
            Set(ByVal value As Boolean)
                m_ShowTabControl = value

                Me.TabControl.Visible = m_ShowTabControl
                Me.PanelControl.Visible = Not m_ShowTabControl

                ' Clear detaches both the tab control and the panel without disposing them, and
                ' only the one matching the new value is added back.
                Me.Controls.Clear()
                If Me.ShowTabControl Then
                    Me.Controls.Add(Me.TabControl)
                Else
                    Me.Controls.Add(Me.PanelControl)
                End If
            End Set
        End Property

#End Region

#Region " BeginUpdate "

        Public Sub BeginUpdate()
            ' Disposing: under Mono a control whose removal from its parent threw while disposed
            ' (a pending validation of the page's tabs) stays Disposing, never IsDisposed, and its
            ' tab page has lost its panel.
            If Me.IsDisposed OrElse Me.Disposing Then
                Exit Sub
            End If

            ' ShowTabControl must keep its value until EndUpdate, which picks the controls to
            ' resume from it; otherwise the controls suspended here stay suspended.
            If Me.ShowTabControl Then
                Me.TabControl.ActiveTab.TabPage.SuspendLayout()
                Me.ActivePanel.SuspendLayout()
                BRIVORIO.TechEditor.IxriRia.WinApi.SuspendPainting(Me.TabControl.ActiveTab.TabPage)
                BRIVORIO.TechEditor.IxriRia.WinApi.SuspendPainting(Me.ActivePanel.Handle)
            Else
                Me.PanelControl.SuspendLayout()
                BRIVORIO.TechEditor.IxriRia.WinApi.SuspendPainting(Me.PanelControl.Handle)
            End If
        End Sub

#End Region 'BeginUpdate

#Region " EndUpdate "

        Public Sub EndUpdate()
            If Me.IsDisposed OrElse Me.Disposing Then
                Exit Sub
            End If

            If Me.ShowTabControl Then
                Me.TabControl.ActiveTab.TabPage.ResumeLayout()
                Me.ActivePanel.ResumeLayout()
                BRIVORIO.TechEditor.IxriRia.WinApi.ResumePainting(Me.TabControl.ActiveTab.TabPage)
                BRIVORIO.TechEditor.IxriRia.WinApi.ResumePainting(Me.ActivePanel.Handle)
            Else
                Me.PanelControl.ResumeLayout()
                ' In panel mode, when the grandparent is exactly a TechExpandableGroupBox, the
                ' immediate parent is laid out again after the panel resumes.
                If Not Me.Parent Is Nothing AndAlso Not Me.Parent.Parent Is Nothing Then
                    If Me.Parent.Parent.GetType().Equals(GetType(TechExpandableGroupBox)) Then
                        Me.Parent.PerformLayout()
                    End If
                End If

                BRIVORIO.TechEditor.IxriRia.WinApi.ResumePainting(Me.PanelControl.Handle)
            End If
            ' Refresh repaints at once, so changes made while painting was suspended show
            ' immediately.
            Me.Refresh()
        End Sub

#End Region 'EndUpdate

    End Class
End Namespace
