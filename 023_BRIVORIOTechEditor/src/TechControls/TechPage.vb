' A user control that edits a technology's parameters through a BaseTechHandler. BuildTechPage
' stores the handler in m_TechHandler. It then lays out the handler's groups, sub-groups and GUI
' items through TechPageUtils inside the embedded TechPageControl, and finishes with
' AddCustomCLCodes, which rebuilds a tab of user-added CL codes. Toolbar and menu commands for the
' whole page go to the handler, while context-menu commands go to the parameter control found
' beneath the menu's source control. OK and ExitDialog save the page state to LastUserSettings and
' raise OnTechPageExit; unless a handler cancels, they end the page's life through DisposePage and
' AfterDispose. In modal edit mode they set ModalExitCode and close the parent form instead.
' Keyboard navigation and teardown share the class-level TechPageUtils.TabStopControls list.
Imports BRIVORIO.TechPageGUI
Imports BRIVORIO.TechEditor.IxriRia

Namespace TechControls
    Public Class TechPage

        ''' <summary>
        ''' Raised by OK and ExitDialog only after DisposePage has run, with Nothing as the event
        ''' data, so handlers must not touch this page's controls or its handler.
        ''' </summary>
        Public Event AfterDispose(ByVal Sender As Object, ByVal e As System.EventArgs)

        Private m_Usertab As TabPage
        Private m_UserExpBox As BRIVORIO.Controls.ExpandableGroupBox
        ''' <summary>
        ''' True only while BuildTechPage is running; it is set at the start of the build and
        ''' cleared after the custom CL tab has been added.
        ''' </summary>
        Private m_InbuildPage As Boolean = False

        ''' <summary>
        ''' Assigned by BuildTechPage and set to Nothing by DisposePage. Most members dereference it
        ''' without a check, so BuildTechPage must run before the page is used.
        ''' </summary>
        Friend m_TechHandler As BaseTechHandler

        ''' <summary>
        ''' The arguments carry the edited technology and an OK or Cancel exit code. A handler that
        ''' sets Cancel keeps the page alive, because DisposePage runs only when Cancel is still
        ''' False after the event.
        ''' </summary>
        Public Event OnTechPageExit(ByVal Sender As Object, ByVal e As TechPageExitEventArgs)

        Private m_Indispose As Boolean
        Private m_OriginalTechInfo As TechInfo

        ''' <summary>
        ''' Localises every visible caption from resources, turns off the page's own scrolling, and
        ''' restores the drop-down button's default action from the persisted settings.
        ''' </summary>
        Sub New()

            MyBase.New()

            ' This call is required by the Windows Form Designer.
            InitializeComponent()
            ' Add any initialization after the InitializeComponent() call.
            Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
            Me.DoubleBuffered = True

            ToolStripButtonExit.Text = My.Resources.Cancel
            ToolStripButtonExit.ToolTipText = My.Resources.Cancel

            ToolStripButtonOK.Text = My.Resources.OK
            ToolStripButtonOK.ToolTipText = My.Resources.ApplyAndExit

            HelpToolStripButton.Text = My.Resources.Help
            HelpToolStripButton.ToolTipText = My.Resources.ShowHelp

            OpenToolStripMenuItem.Text = My.Resources.Open
            SaveToolStripMenuItem.Text = My.Resources.Save
            PrintToolStripMenuItem.Text = My.Resources.Print
            ExpandAllToolStripMenuItem.Text = My.Resources.ExpandAll
            CollapseAllToolStripMenuItem.Text = My.Resources.CollapseAll
            ShowHiddenToolStripMenuItem.Text = My.Resources.ShowHidden
            SaveAsDefaultToolStripMenuItem.Text = My.Resources.SaveAllAsDefault
            SaveAsStepToolStripMenuItem.Text = My.Resources.SaveAllAsStep
            ResetToolStripMenuItem.Text = My.Resources.ResetAll
            SystemDefaultToolStripMenuItem.Text = My.Resources.SystemDefaultAll
            SetExpressionEqualToValueToolStripMenuItem.Text = My.Resources.SetAllExpresionsEqualToValue

            OpenToolStripMenuItem.Text = My.Resources.Open
            SaveToolStripMenuItem.Text = My.Resources.Save
            PrintToolStripMenuItem.Text = My.Resources.Print

            ToolStripMenuItemEditProperties.Text = My.Resources.EditProperties
            ToolStripMenuItemSaveItemAsDefault.Text = My.Resources.SaveItemAsDefault
            ToolStripMenuItemReset.Text = My.Resources.Reset
            ToolStripMenuItemSystemDefault.Text = My.Resources.SystemDefault
            ToolStripMenuItemSetExpToValue.Text = My.Resources.SetExpressionToValue
            ToolStripMenuItemCut.Text = My.Resources.Cut
            ToolStripMenuItemCopy.Text = My.Resources.Copy
            ToolStripMenuItemPaste.Text = My.Resources.Paste
            ToolStripMenuItemDelete.Text = My.Resources.Delete
            ToolStripMenuItemSelectAll.Text = My.Resources.SelectAll
            ToolStripMenuItemSaveItemAsStep.Text = My.Resources.SaveItemAsStep

            ToolStripMenuOpen.Text = My.Resources.Open
            ToolStripMenuSave.Text = My.Resources.Save
            ToolStripMenuPrint.Text = My.Resources.Print

            ' The check state mirrors the persisted setting; ShowHiddenToolStripMenuItem_Click
            ' flips both the check and the setting together.
            ShowHiddenToolStripMenuItem.Checked = Commands.AddInApp.Settings.ShowHidden

            ' Scrolling is switched off both through the scroll properties and by hiding the
            ' scroll bars themselves.
            Me.HScroll = False
            Me.VScroll = False
            Me.AutoScroll = False

            Me.HorizontalScroll.Visible = False
            Me.VerticalScroll.Visible = False

            Dim t As Boolean

            t = Commands.AddInApp.Settings.Debug
            ' The help-file generator is offered only when the Debug setting is on.
            AutoGenerateHelpFilesToolStripMenuItem.Visible = t


            ' Restores the default drop-down action whose Name ExitDialog saved. The comparison is
            ' case-insensitive through LCase, so a saved "openToolStripMenuItem" still matches
            ' OpenToolStripMenuItem. Exit For stops at the first match.
            For Each ToolStripItem As ToolStripItem In ToolStripDropDownButton1.DropDownItems
                If LCase(ToolStripItem.Name).Equals(LCase(Commands.AddInApp.Settings.DefaultDDMenuItem)) Then
                    ToolStripDropDownButton1.Image = ToolStripItem.Image
                    ToolStripDropDownButton1.ToolTipText = ToolStripItem.Text
                    ToolStripDropDownButton1.DefaultItem = ToolStripItem
                    ToolStripDropDownButton1.DefaultItem.Text = ToolStripItem.Text
                    ToolStripDropDownButton1.DefaultItem.ToolTipText = ToolStripItem.Text
                    Exit For
                End If
            Next

            ' If the saved name matched no item, for example an empty setting, Open becomes the
            ' default action so the button always has an image and tooltip.
            If ToolStripDropDownButton1.DefaultItem Is Nothing Then
                With OpenToolStripMenuItem
                    ToolStripDropDownButton1.DefaultItem = OpenToolStripMenuItem
                    ToolStripDropDownButton1.Image = .Image
                    ToolStripDropDownButton1.ToolTipText = .Text
                End With
            End If

        End Sub

        ''' <summary>
        ''' Tears the page down in order. It first clears the host document's selection and visual
        ''' attributes and refreshes it. It then disposes every descendant control with painting
        ''' suspended, disposes the handler, and clears the shared tab-stop list. Finally it
        ''' disposes the page itself, so nothing on this instance may be used afterwards.
        ''' </summary>
        Public Sub DisposePage()

            WinApi.SuspendPainting(Me.TechPageControl)

            If Not m_TechHandler Is Nothing Then
                If Not m_TechHandler.espDocument Is Nothing Then
                    m_TechHandler.espDocument.ActiveSelectionSet = Nothing
                    m_TechHandler.espDocument.VisualAttributes.RemoveAll()
                    m_TechHandler.espDocument.Refresh()
                End If
            End If

            TechPageControl.BeginUpdate()

            ' AllControls returns a separate list built before any disposal, so disposing controls
            ' does not change the collection being enumerated. Children come before their parents
            ' in that list, so inner controls are disposed before their containers.
            For Each ctrl As Control In Me.AllControls
                ' Errors from a single control are swallowed so that one failing control cannot
                ' stop the rest of the teardown.
                Try
                    Dim TechCtrl As BaseTechParameterControl = Nothing
                    TechCtrl = TryCast(ctrl, BaseTechParameterControl)
                    If TechCtrl IsNot Nothing Then
                        ' Parameter controls release the host-application objects they hold before
                        ' the control itself is disposed.
                        TechCtrl.DisposeEspritobjects()
                    End If
                    ctrl.Dispose()
                Catch ex As System.Exception
                End Try
            Next

            Me.TechPageControl.EndUpdate()

            ' From here on m_TechHandler is Nothing. SaveGUIState, Print and the menu handlers
            ' would then fail, so nothing may call them after DisposePage.
            If Not m_TechHandler Is Nothing Then
                m_TechHandler.Dispose()
                m_TechHandler = Nothing
            End If


            ' The tab-stop list is reached through the TechPageUtils type rather than this
            ' instance, so it is cleared here to drop references to the disposed controls.
            If Not TechPageUtils.TabStopControls Is Nothing Then
                TechPageUtils.TabStopControls.Clear()
            End If


            Me.Dispose()

        End Sub

        ''' <summary>
        ''' Chooses one of three layouts. With ShowGroups, each group becomes a tab. With
        ''' ShowSubGroups, the sub-groups of every group go directly onto the page. Otherwise, every
        ''' GUI item of every group and sub-group goes into one flat panel. The handler argument is
        ''' only read, although it is passed ByRef.
        ''' </summary>
        Friend Sub BuildTechPage(ByRef oTechHandler As BaseTechHandler, ByVal ShowGroups As Boolean, ByVal ShowSubGroups As Boolean, ByVal showtoolbar As Boolean)

            Dim pGroup As Group
            Dim pTab As TabPageFlowPanel
            Dim MGroup As Group
            Dim NGroup As SubGroup

            Dim st As String

            m_TechHandler = oTechHandler

            m_InbuildPage = True

            ' File commands and the whole-page "All" commands are shown only when the GUI info
            ' describes a technology page.
            OpenToolStripMenuItem.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
            SaveToolStripMenuItem.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
            ToolStripMenuItem1.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
            ShowHiddenToolStripMenuItem.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
            SaveAsDefaultToolStripMenuItem.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
            SaveAsStepToolStripMenuItem.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
            ToolStripMenuItem4.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
            ResetToolStripMenuItem.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
            SystemDefaultToolStripMenuItem.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
            SetExpressionEqualToValueToolStripMenuItem.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
            ToolStripSeparator4.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
            PrintToolStripMenuItem.Visible = m_TechHandler.TechGUIInfo.TechnologyPage
            ToolStripSeparator5.Visible = m_TechHandler.TechGUIInfo.TechnologyPage


            ' On pages that are not technology pages, Expand All replaces whatever default the
            ' constructor restored, because Open and Save are hidden there.
            If Not m_TechHandler.TechGUIInfo.TechnologyPage Then
                ToolStripDropDownButton1.DefaultItem = ExpandAllToolStripMenuItem
                ToolStripDropDownButton1.Image = ExpandAllToolStripMenuItem.Image
                ToolStripDropDownButton1.ToolTipText = ExpandAllToolStripMenuItem.Text

                ToolStripDropDownButton1.DefaultItem = ExpandAllToolStripMenuItem
                ToolStripDropDownButton1.DefaultItem.Text = ExpandAllToolStripMenuItem.Text
                ToolStripDropDownButton1.DefaultItem.ToolTipText = ExpandAllToolStripMenuItem.Text
            End If

            ' This is the same LastUserSettings path under the user technology folder that
            ' SaveGUIState writes to.
            st = EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.TechnologyFolder) + "\LastUserSettings"
            PageStateInfo.SetPageStateInfo(st, m_TechHandler.TechGUIInfo)

            If ShowGroups Then
                TechPageControl.ShowTabControl = True
                TechPageUtils.AddGroups(m_TechHandler, Me, Me.TechPageControl, Me.ContextMenuStrip1)
            Else
                TechPageControl.ShowTabControl = False
                If ShowSubGroups Then
                    For Each pGroup In m_TechHandler.TechGUIInfo.Groups
                        TechPageUtils.AddSubGroups(m_TechHandler, Me, pGroup.SubGroups, Me.ContextMenuStrip1)
                    Next
                Else

                    ' The flat layout has no expandable sub-group boxes, so Expand All, Collapse
                    ' All and their separator are hidden. The items are found by name, so these
                    ' strings must match the item names exactly.
                    Me.ToolStripDropDownButton1.DropDownItems.Item("ExpandAllToolStripMenuItem").Visible = False
                    Me.ToolStripDropDownButton1.DropDownItems.Item("CollapseAllToolStripMenuItem").Visible = False
                    Me.ToolStripDropDownButton1.DropDownItems.Item("ToolStripSeparator4").Visible = False

                    ' The flat layout drops the panel padding, and BeginInit/EndInit bracket the
                    ' bulk add of the items.
                    With TechPageControl.PanelControl
                        .Padding = New System.Windows.Forms.Padding(0, 0, 0, 0)
                        .BeginInit()
                        For Each MGroup In m_TechHandler.TechGUIInfo.Groups
                            TechPageUtils.AddGUIItems(m_TechHandler, TechPageControl.PanelControl, MGroup.GuiItems, Me.ContextMenuStrip1)
                            For Each NGroup In MGroup.SubGroups
                                TechPageUtils.AddGUIItems(m_TechHandler, TechPageControl.PanelControl, NGroup.GuiItems, Me.ContextMenuStrip1)
                            Next
                        Next
                        .EndInit()
                    End With
                End If

            End If
            ' Runs after the standard layout in all three branches, so user-added CL codes are
            ' considered whichever layout was chosen.
            AddCustomCLCodes()

            m_InbuildPage = False

            ' The toolbar is shown or hidden only after the build, and painting of the page
            ' control resumes once the layout is complete.
            ToolStrip1.Visible = showtoolbar
            WinApi.ResumePainting(Me.TechPageControl)
            Me.ResumeLayout()

            ' Sends the toolbar to the back of the z-order, which WinForms uses to decide the
            ' order in which docked controls take their space.
            ToolStrip1.SendToBack()

        End Sub

        ''' <summary>
        ''' Treats a parameter as reserved based purely on its InternalLocked flag.
        ''' </summary>
        Private Function ParamIsReservedEdmExpertSystem(ByVal param As ValvaFen.Parameter) As Boolean
            Return param.InternalLocked
        End Function

        ''' <summary>
        ''' Rebuilds the custom CL tab from scratch. It empties the group's item lists and disposes
        ''' the tab's old controls. It then collects qualifying CL codes, creates one GUI item per
        ''' code and adds them to the tab. Because it is also called from Open, loading another file
        ''' replaces the custom items rather than adding duplicates.
        ''' </summary>
        Private Sub AddCustomCLCodes()

            Me.CustomCLGroup.GuiItems.Clear()
            Me.CustomCLGroup.SubGroups.Clear()

            If Not Me.CustomCLTab Is Nothing Then
                Me.CustomCLTab.BeginInit()
                Dim removedCtrls As New List(Of Control)
                ' The old controls are collected before Controls.Clear, because Clear only
                ' detaches them from the tab and does not dispose them.
                EnumControls(Me.CustomCLTab, removedCtrls)
                Me.CustomCLTab.Controls.Clear()
                Me.CustomCLTab.EndInit()
                For Each ctrl As Control In removedCtrls
                    Try
                        ' Removing disposed controls from the tab-stop list keeps
                        ' GetNextTechControl from returning them.
                        If TechPageUtils.TabStopControls IsNot Nothing Then TechPageUtils.TabStopControls.Remove(ctrl)
                        ctrl.Dispose()
                    Catch ex As System.Exception
                    End Try
                Next
            End If
            Dim l As New List(Of Integer)
            For Each p As ValvaFen.Parameter In m_TechHandler.EditTechnology
                ' A parameter qualifies only if it was added by the user, is not locked, and has a
                ' non-empty caption. A parameter with an empty caption is skipped.
                If p.UserAdded AndAlso Not ParamIsReservedEdmExpertSystem(p) AndAlso p.Caption <> "" AndAlso Not p.InternalLocked Then
                    l.Add(p.ClCode)
                End If
            Next
            ' Sorting numerically orders the tab by CL code; for example, codes 512, 37 and 100
            ' appear as 37, 100, 512.
            l.Sort()

            For Each i As Integer In l
                ' The parameter is looked up again using its CL code converted to a string, so
                ' code 37 is fetched with the key "37".
                Dim p As ValvaFen.Parameter = m_TechHandler.EditTechnology(CStr(i))
                Dim item As GuiItem = Nothing
                ' Maps the code type to a GUI item. String, real and integer types get matching
                ' items, and the four listed numeric values and the Empty type get none. Any other
                ' type becomes an enum item.
                Select Case p.TechnologyCodeType
                    Case EspritConstants.espTechnologyCodeType.espTechCodeTypeString
                        item = New BRIVORIO.TechPageGUI.TechParameterText
                    Case EspritConstants.espTechnologyCodeType.espTechCodeTypeReal
                        item = New BRIVORIO.TechPageGUI.TechParameterReal
                    Case EspritConstants.espTechnologyCodeType.espTechCodeTypeInteger
                        item = New BRIVORIO.TechPageGUI.TechParameterInteger
                    Case 435, 296, 234, 349
                    Case EspritConstants.espTechnologyCodeType.espTechCodeTypeEmpty
                    Case Else
                        item = New BRIVORIO.TechPageGUI.TechParameterEnum
                End Select

                If Not item Is Nothing Then
                    ' The tab is created lazily with the first item that will be shown, so a
                    ' technology with no qualifying codes gets no tab. Once created, the tab is
                    ' kept, and later rebuilds only empty it.
                    If CustomCLTab Is Nothing Then
                        m_CustomCLTab = TechPageUtils.AddGroup(Me.m_TechHandler, Me.TechPageControl, CustomCLGroup, Me.ContextMenuStrip1)
                    End If


                    Dim guiParameter As New TechPageGUI.Parameter
                    With guiParameter
                        .CLCode = p.ClCode
                        ' The GUI parameter's name joins the parameter name with its code; for
                        ' example, "Feed" with code 37 gives "Feed37".
                        .Name = p.Name & p.ClCode.ToString
                    End With
                    With item
                        ' Each control name is unique per code, for example "CustomGUIItemCl37".
                        .Name = "CustomGUIItemCl" & p.ClCode.ToString
                        .HideCaption = False
                        .Parameters.Add(guiParameter)
                    End With
                    Me.CustomCLGroup.GuiItems.Add(item)
                End If

            Next

            TechPageControl.BeginUpdate()

            ' Items are added only when at least one exists. That also guarantees CustomCLTab was
            ' created by the loop above.
            If Me.CustomCLGroup.GuiItems.Count <> 0 Then
                TechPageUtils.AddGUIItems(Me.m_TechHandler, Me.CustomCLTab, Me.CustomCLGroup.GuiItems, Me.ContextMenuStrip1)
            End If
            TechPageControl.EndUpdate()

        End Sub

        Private m_CustomCLTab As TabPageFlowPanel

        ''' <summary>
        ''' Set only by AddCustomCLCodes when it first has an item to show, and Nothing until then.
        ''' </summary>
        Public ReadOnly Property CustomCLTab() As TabPageFlowPanel
            Get
                Return m_CustomCLTab
            End Get
        End Property
        Private m_CustomCLGroup As Group
        ''' <summary>
        ''' Created on first access with a fixed resource id and reused afterwards, so
        ''' AddCustomCLCodes can clear and refill the same group on every rebuild.
        ''' </summary>
        Public ReadOnly Property CustomCLGroup() As Group
            Get
                If m_CustomCLGroup Is Nothing Then
                    m_CustomCLGroup = New Group
                    m_CustomCLGroup.ResourceId = "XML_CustomCLTab"
                End If
                Return m_CustomCLGroup
            End Get
        End Property

        ''' <summary>
        ''' While the inner panel is visible, the preferred size comes from the panel's own
        ''' measurement of its content; otherwise the default sizing applies.
        ''' </summary>
        Public Overrides Function GetPreferredSize(proposedSize As System.Drawing.Size) As System.Drawing.Size

            If TechPageControl1.PanelControl.Visible Then
                Dim s As System.Drawing.Size = TechPageControl1.PanelControl.GetPreferredSize(proposedSize)

                Return s
            Else
                Return MyBase.GetPreferredSize(proposedSize)
            End If

        End Function

        ''' <summary>
        ''' Linear search over every descendant for the one that has focus, returning Nothing when
        ''' none does. Because children come before their parents, a focused inner control is found
        ''' before its container.
        ''' </summary>
        Public Function GetActiveControl() As System.Windows.Forms.Control

            For Each ctrl In Me.AllControls
                If ctrl.Focused Then
                    Return ctrl
                End If
            Next
            Return Nothing
        End Function


        ''' <summary>
        ''' Moves through TechPageUtils.TabStopControls, which must not be Nothing. Going forward,
        ''' it returns the next enabled, visible control after the current one. If none follows, it
        ''' wraps to the first entry without checking that entry's state. For example, with [A, B,
        ''' C], current A and B disabled, it returns C; with current C, it returns A. A control not
        ''' in the list also yields the first entry, and an empty list yields Nothing. Going
        ''' backward mirrors this toward the last entry.
        ''' </summary>
        Public Function GetNextTechControl(ByVal CurrentControl As Control, ByVal Forward As Boolean) As Control
            Dim ctrl As Control
            Dim i As Integer
            Dim j As Integer

            If Forward Then
                For i = 0 To TechPageUtils.TabStopControls.Count - 1
                    ctrl = TechPageUtils.TabStopControls(i)
                    If ctrl.Equals(CurrentControl) Then
                        If i < TechPageUtils.TabStopControls.Count - 1 Then
                            For j = i + 1 To TechPageUtils.TabStopControls.Count - 1
                                If TechPageUtils.TabStopControls(j).Enabled AndAlso TechPageUtils.TabStopControls(j).Visible Then
                                    Return TechPageUtils.TabStopControls(j)
                                End If
                            Next
                            Return TechPageUtils.TabStopControls(0)
                        Else
                            Return TechPageUtils.TabStopControls(0)
                        End If
                    End If
                Next
                If TechPageUtils.TabStopControls.Count > 0 Then
                    Return TechPageUtils.TabStopControls(0)
                End If
            Else
                ' The backward search scans from the end. If no enabled, visible control precedes
                ' the current one, it wraps to the last entry.
                For i = TechPageUtils.TabStopControls.Count - 1 To 0 Step -1
                    ctrl = TechPageUtils.TabStopControls(i)
                    If ctrl.Equals(CurrentControl) Then
                        If i > 0 Then
                            For j = i - 1 To 0 Step -1
                                If TechPageUtils.TabStopControls(j).Enabled AndAlso TechPageUtils.TabStopControls(j).Visible Then
                                    Return TechPageUtils.TabStopControls(j)
                                End If
                            Next
                            Return TechPageUtils.TabStopControls(TechPageUtils.TabStopControls.Count - 1)
                        Else
                            Return TechPageUtils.TabStopControls(TechPageUtils.TabStopControls.Count - 1)
                        End If
                    End If
                Next
                If TechPageUtils.TabStopControls.Count > 0 Then
                    Return TechPageUtils.TabStopControls(TechPageUtils.TabStopControls.Count - 1)
                End If
            End If
            Return Nothing
        End Function


        ''' <summary>
        ''' Exposes the embedded page control that holds the tabs and the flat panel.
        ''' </summary>
        Public ReadOnly Property TechPageControl() As BRIVORIO.TechEditor.TechControls.TechPageControl
            Get
                Return Me.TechPageControl1
            End Get
        End Property

        ''' <summary>
        ''' Exposes the tab control of the embedded page control. HelpToolStripButton_Click reads
        ''' the active tab's Tag from it.
        ''' </summary>
        Public ReadOnly Property TabControl() As Infragistics.Win.UltraWinTabControl.UltraTabControl
            Get

                Return Me.TechPageControl1.TabControl
            End Get
        End Property

        ''' <summary>
        ''' Saves the page layout to the LastUserSettings file. It records the width, the caption of
        ''' the active tab, and the sub-group IDs of the collapsed group boxes, all keyed by the
        ''' technology type.
        ''' </summary>
        Public Sub SaveGUIState()

            Dim ptechGUIState As String
            Dim NGuiState As Collections.Generic.List(Of String)
            Dim ctrl As Control
            Dim objExpandableGroupBox As TechExpandableGroupBox
            Dim w As Integer = -1


            Dim oForm As frmTechPage = Nothing

            Try
                ' TryCast yields Nothing when the page is hosted on another kind of form, so the
                ' width keeps its initial value of -1.
                oForm = TryCast(Me.TechPageControl1.ParentForm, frmTechPage)
            Catch ex As System.Exception

            End Try

            ' When the form has a project manager, that panel's width is stored; otherwise the
            ' form's own width is stored.
            If Not oForm Is Nothing Then
                If Not oForm.m_espProjectManager Is Nothing Then
                    w = CType(Me.TechPageControl1.ParentForm, frmTechPage).m_espProjectManager.Width
                Else
                    w = CType(Me.TechPageControl1.ParentForm, frmTechPage).Width
                End If
            End If

            m_TechHandler.TechGUIInfo.Width = w

            If Not TechPageControl1.TabControl.ActiveTab Is Nothing Then
                If Not m_TechHandler Is Nothing Then
                    Try
                        If Not m_TechHandler.TechGUIInfo Is Nothing Then
                            ' The active group is stored as the tab's visible caption text.
                            m_TechHandler.TechGUIInfo.ActiveGroup = TechPageControl1.TabControl.ActiveTab.Text
                        End If
                    Catch ex As System.Exception

                    End Try
                End If
            End If

            NGuiState = New Collections.Generic.List(Of String)
            For Each ctrl In AllControls()
                ' The exact-type test skips classes derived from TechExpandableGroupBox.
                If ctrl.GetType().Equals(GetType(TechExpandableGroupBox)) Then
                    objExpandableGroupBox = CType(ctrl, TechExpandableGroupBox)
                    If Not objExpandableGroupBox.Expanded Then
                        ' Only collapsed boxes are recorded. Each is identified by the ID of the
                        ' SubGroup kept in its Tag, so every such box must carry a SubGroup there.
                        NGuiState.Add(CType(objExpandableGroupBox.Tag, SubGroup).ID.ToString)
                    End If
                End If
            Next
            ptechGUIState = EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.TechnologyFolder) & "\LastUserSettings"

            PageStateInfo.SavePageState(ptechGUIState, m_TechHandler.TechGUIInfo.TechType, m_TechHandler.TechGUIInfo.ActiveGroup, m_TechHandler.TechGUIInfo.Width, NGuiState)
        End Sub

        Private Sub ToolStripButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonExit.Click
            ExitDialog()
        End Sub

        ''' <summary>
        ''' The cancel path. The GUI state is saved first. In modal mode, the settings are saved,
        ''' ModalExitCode becomes 0 and the form closes without raising any event. Otherwise the
        ''' host selection is cleared, the current default drop-down item is persisted, and
        ''' OnTechPageExit is raised with the Cancel code.
        ''' </summary>
        Public Sub ExitDialog()

            Dim args As TechPageExitEventArgs

            'save the tree structure
            SaveGUIState()

            If Me.ModalEdit Then
                ModalExitCode = 0
                Commands.AddInApp.Settings.Save()
                Me.ParentForm.Close()
                Exit Sub
            End If

            'reset selectionset
            If Not Commands.AddInApp.espApplication Is Nothing AndAlso Not CType(Commands.AddInApp.espApplication, Esprit.IDualApplication).Document Is Nothing _
            AndAlso Not CType(Commands.AddInApp.espApplication, Esprit.IDualApplication).Document.ActiveSelectionSet Is Nothing Then
                CType(Commands.AddInApp.espApplication, Esprit.IDualApplication).Document.ActiveSelectionSet = Nothing
            End If
            args = New TechPageExitEventArgs(m_TechHandler.EditTechnology, TechPageExitEventArgs.DlgExitCode.Cancel, False)

            If Not Commands.AddInApp.Settings Is Nothing Then
                If Not ToolStripDropDownButton1.DefaultItem Is Nothing Then
                    ' The constructor reads this name back when the next page is created; an empty
                    ' string sends it to the Open fallback.
                    Commands.AddInApp.Settings.DefaultDDMenuItem = ToolStripDropDownButton1.DefaultItem.Name
                Else
                    Commands.AddInApp.Settings.DefaultDDMenuItem = ""
                End If
                Commands.AddInApp.Settings.Save()
            End If

            RaiseEvent OnTechPageExit(Me, args)

            ' A handler that sets Cancel keeps the page and its handler alive.
            If Not args.Cancel Then
                DisposePage()
                RaiseEvent AfterDispose(Me, Nothing)
            End If

        End Sub

        ''' <summary>
        ''' The apply path. The GUI state is saved even when the method then returns early. A
        ''' disabled OK button means an apply is already under way, so the call is ignored.
        ''' </summary>
        Public Sub OK()
            'save the tree structure
            SaveGUIState()
            If Not ToolStripButtonOK.Enabled Then Exit Sub

            ' CanCloseOnOK returns True when it found and reported errors, so True here keeps the
            ' page open for correction.
            If CanCloseOnOK() Then Exit Sub

            'reset selectionset
            If Not Commands.AddInApp.espApplication Is Nothing AndAlso Not CType(Commands.AddInApp.espApplication, Esprit.IDualApplication).Document Is Nothing _
            AndAlso Not CType(Commands.AddInApp.espApplication, Esprit.IDualApplication).Document.ActiveSelectionSet Is Nothing Then
                CType(Commands.AddInApp.espApplication, Esprit.IDualApplication).Document.ActiveSelectionSet = Nothing
            End If
            ' Both buttons are disabled while saving, so a second OK click returns at the Enabled
            ' check above.
            Me.ToolStripButtonOK.Enabled = False
            Me.ToolStripButtonExit.Enabled = False
            Commands.AddInApp.Settings.Save()
            Me.Focus() 'so if we have just left a text box it will update value
            Try
                ' Failures while writing the last-user-settings technology file are swallowed, and
                ' the OK continues.
                Me.m_TechHandler.TechCYBERIO.CYBERIOTechProcessor.SaveLastUserSettingsTechnologyFile(Me.m_TechHandler.EditTechnology)
            Catch ex As System.Exception

            End Try


            Me.ToolStripButtonOK.Enabled = False
            Me.ToolStripButtonExit.Enabled = False

            ' In modal mode the buttons are re-enabled, ModalExitCode becomes 1 and the parent
            ' form closes, with no exit event and no disposal.
            If Me.ModalEdit Then
                Me.ToolStripButtonOK.Enabled = True
                Me.ToolStripButtonExit.Enabled = True
                ModalExitCode = 1
                Me.ParentForm.Close()
                Exit Sub
            End If

            Dim args As New TechPageExitEventArgs(m_TechHandler.EditTechnology, TechPageExitEventArgs.DlgExitCode.OK, False)
            RaiseEvent OnTechPageExit(Me, args)
            ' The buttons are re-enabled after the event whether or not it was cancelled, so a
            ' cancelled OK leaves the page usable.
            Me.ToolStripButtonOK.Enabled = True
            Me.ToolStripButtonExit.Enabled = True
            If Not args.Cancel Then
                DisposePage()
                RaiseEvent AfterDispose(Me, Nothing)
            End If
        End Sub

        Private m_ModalEdit As Boolean = False
        Private m_ModalExitCode As Integer = 0

        ''' <summary>
        ''' Set by the caller before the page is shown; it switches OK and ExitDialog to closing the
        ''' parent form instead of raising events.
        ''' </summary>
        Friend Property ModalEdit() As Boolean
            Get
                Return m_ModalEdit
            End Get
            Set(ByVal value As Boolean)
                m_ModalEdit = value
            End Set
        End Property

        ''' <summary>
        ''' OK sets this to 1 and ExitDialog sets it to 0, both only in modal mode.
        ''' </summary>
        Friend Property ModalExitCode() As Integer
            Get
                Return m_ModalExitCode
            End Get
            Set(ByVal value As Integer)
                m_ModalExitCode = value
            End Set
        End Property

        Private Sub ToolStripButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOK.Click
            OK()
        End Sub

        ''' <summary>
        ''' Collects the errors of parameter controls that report IsError, have a Parameter1, and
        ''' whose CL code the handler does not treat as hidden. Each error becomes a "Caption:
        ''' FeedbackMessage" line under a fixed header. The message is shown once, and the method
        ''' returns True when at least one error was found.
        ''' </summary>
        Private Function CanCloseOnOK() As Boolean
            Dim AnyErrors As Boolean = False
            Dim ErrorMsg As New System.Text.StringBuilder
            Dim tpcTechParameter As BaseTechParameterControl

            ErrorMsg.AppendLine(My.Resources.FixParameterError)
            ErrorMsg.AppendLine()
            ErrorMsg.AppendLine()

            For Each ctrl In AllControls()
                ' An exception from a single control is ignored, so the remaining controls are
                ' still checked.
                Try

                    tpcTechParameter = Nothing
                    tpcTechParameter = TryCast(ctrl, BaseTechParameterControl)
                    If Not tpcTechParameter Is Nothing AndAlso tpcTechParameter.IsError AndAlso Not tpcTechParameter.Parameter1 Is Nothing AndAlso Not m_TechHandler.IsParameterHidden(tpcTechParameter.Parameter1.ClCode) Then
                        ErrorMsg.AppendLine(tpcTechParameter.Caption & ": " & tpcTechParameter.FeedbackMessage)
                        AnyErrors = True
                    End If

                Catch ex As System.Exception

                End Try

            Next

            If AnyErrors Then
                Utilities.ShowError(ErrorMsg.ToString)
            End If
            Return AnyErrors

        End Function

        ''' <summary>
        ''' Affects only group boxes that are direct children of the active panel and of exact type
        ''' TechExpandableGroupBox. With no active panel, nothing changes.
        ''' </summary>
        Private Sub ChangeExpandableGroupBoxState(ByVal Expanded As Boolean)

            Dim ctrl As Control
            Dim objExpandableGroupBox As TechExpandableGroupBox

            Me.TechPageControl.BeginUpdate()

            If Not TechPageControl.ActivePanel Is Nothing Then
                For Each ctrl In TechPageControl.ActivePanel.Controls
                    If ctrl.GetType().Equals(GetType(TechExpandableGroupBox)) Then
                        objExpandableGroupBox = CType(ctrl, TechExpandableGroupBox)
                        objExpandableGroupBox.Expanded = Expanded
                    End If
                Next
            End If

            TechPageControl.EndUpdate()

        End Sub

        Private Sub HelpToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripButton.Click
            Dim OInfo As EspritHelp

            Dim ContextID As Integer = 0

            ' The help topic comes from the Group in the active tab's Tag. A missing tab, a
            ' missing Tag, a non-Group Tag or a zero id leaves ContextID at 0.
            If Not TabControl.ActiveTab Is Nothing AndAlso Not CType(TabControl.ActiveTab, Infragistics.Win.UltraWinTabControl.UltraTab).Tag Is Nothing Then
                Dim grp As BRIVORIO.TechPageGUI.Group
                Dim o As Object
                o = CType(TabControl.ActiveTab, Infragistics.Win.UltraWinTabControl.UltraTab).Tag
                grp = TryCast(o, Group)
                If grp IsNot Nothing Then
                    ContextID = grp.HelpTopicId
                End If
            End If

            OInfo = New EspritHelp("Esprit.chm")

            ' 0 falls back to the page-wide topic from the GUI info.
            If ContextID = 0 Then
                ContextID = m_TechHandler.TechGUIInfo.GetHelpTopicID()
            End If

            ' Errors while opening the help topic are swallowed.
            Try
                OInfo.OpenHelpTopic(Me, CStr(ContextID))
            Catch ex As System.Exception
            End Try

        End Sub

        ''' <summary>
        ''' While set, the page skips its own painting. Child controls still paint themselves, since
        ''' OnPaint covers only this control's surface.
        ''' </summary>
        Private m_SuspendPainting As Boolean = False

        Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
            If m_SuspendPainting Then
                Exit Sub
            End If
            MyBase.OnPaint(e)
        End Sub

        Friend Sub SuspendPainting()
            m_SuspendPainting = True
        End Sub

        Friend Sub ResumePainting()
            m_SuspendPainting = False
        End Sub


        ''' <summary>
        ''' A resize invalidates the page and all its children together, wrapped in WinApi suspend
        ''' and resume calls on the page.
        ''' </summary>
        Private Sub TechPage_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
            WinApi.SuspendPainting(Me)
            Me.Invalidate(True)
            WinApi.ResumePainting(Me)
        End Sub

        ''' <summary>
        ''' The check is flipped in code, saved to the settings, and then pushed to the handler
        ''' inside BeginUpdate/EndUpdate, which brackets the control changes it causes.
        ''' </summary>
        Private Sub ShowHiddenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowHiddenToolStripMenuItem.Click
            ShowHiddenToolStripMenuItem.Checked = Not ShowHiddenToolStripMenuItem.Checked
            Commands.AddInApp.Settings.ShowHidden = ShowHiddenToolStripMenuItem.Checked
            TechPageControl.BeginUpdate()
            m_TechHandler.ShowHidden = Commands.AddInApp.Settings.ShowHidden
            TechPageControl.EndUpdate()

        End Sub

        ''' <summary>
        ''' The "All" commands act on the whole technology through the handler, not on a single
        ''' control.
        ''' </summary>
        Private Sub SystemDefaultToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SystemDefaultToolStripMenuItem.Click
            m_TechHandler.SytemDefaultAll()
        End Sub

        Private Sub SetExpressionEqualToValueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetExpressionEqualToValueToolStripMenuItem.Click
            m_TechHandler.SetExpressionToValueAll()
        End Sub

        Private Sub ResetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetToolStripMenuItem.Click
            ' Resetting everything can change many controls, so the update is bracketed by
            ' BeginUpdate/EndUpdate.
            Me.TechPageControl.BeginUpdate()
            m_TechHandler.ResetAll()
            Me.TechPageControl.EndUpdate()
        End Sub

        Private Sub SaveAsStepToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsStepToolStripMenuItem.Click
            m_TechHandler.SaveAsStepAll()
        End Sub

        Private Sub SaveAsDefaultToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsDefaultToolStripMenuItem.Click
            m_TechHandler.SaveAsDefaultAll()
        End Sub

        Private Sub ShowIconsToolStripMenuItem_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        End Sub

        ''' <summary>
        ''' The clicked item becomes the button's default action and supplies its image and tooltip.
        ''' ExitDialog later persists its Name.
        ''' </summary>
        Private Sub ToolStripDropDownButton1_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripDropDownButton1.DropDownItemClicked
            Dim MyMItem As ToolStripItem = e.ClickedItem
            ToolStripDropDownButton1.DefaultItem = MyMItem
            ToolStripDropDownButton1.Image = MyMItem.Image
            ToolStripDropDownButton1.ToolTipText = MyMItem.Text
        End Sub

        ''' <summary>
        ''' Checked every time the menu opens. Saving as default needs the document's default
        ''' technology step, and saving as step needs a process step.
        ''' </summary>
        Private Sub ToolStripDropDownButton1_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDropDownButton1.DropDownOpening
            SaveAsDefaultToolStripMenuItem.Enabled = Not (m_TechHandler.TechCYBERIO.DocumentDefaultTechStep Is Nothing)
            SaveAsStepToolStripMenuItem.Enabled = Not (m_TechHandler.TechCYBERIO.ProcessStep Is Nothing)
        End Sub

        ''' <summary>
        ''' After the handler loads a file, the custom CL tab is rebuilt, because the new technology
        ''' may have different user-added parameters.
        ''' </summary>
        Friend Sub Open()
            m_TechHandler.OpenTechFile()
            AddCustomCLCodes()
        End Sub

        Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
            Open()
        End Sub

        ''' <summary>
        ''' Starts in the remembered technology folder. If none is set, it starts in the directory
        ''' the host application's configuration gives for that file type. An empty file name means
        ''' the dialog was cancelled. The chosen folder is remembered for the next save.
        ''' </summary>
        Friend Sub Save()
            Dim fn As String
            Dim fileDir As String = Commands.AddInApp.Settings.TechFilePath
            If fileDir = "" Then
                If Not Me.m_TechHandler.espDocument Is Nothing Then
                    Dim oApp As Esprit.Application = Me.m_TechHandler.espDocument.Application
                    fileDir = oApp.Configuration.GetFileDirectory(CType(3, EspritConstants.espFileType))
                End If
            End If
            fn = Utilities.GetSavePRCFileName(Me, fileDir)
            If fn = "" Then Exit Sub
            Commands.AddInApp.Settings.TechFilePath = IO.Path.GetDirectoryName(fn)
            m_TechHandler.EditTechnology.Save(fn)
        End Sub

        Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
            Me.ToolStripDropDownButton1.Image = Me.SaveToolStripMenuItem.Image
            Save()
        End Sub

        Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
            Print()
        End Sub

        ''' <summary>
        ''' Builds the printout text. The first line is "Name - (Caption)". Each visible tab's title
        ''' follows, then each group caption indented five spaces, then each parameter's print text
        ''' indented ten. Only group boxes inside a TabPageFlowPanel that is a direct child of the
        ''' tab page are included.
        ''' </summary>
        Friend Sub Print()
            Dim tStrBuilder As New System.Text.StringBuilder
            Dim TechPrinter As TechPrinter

            tStrBuilder.AppendLine(m_TechHandler.EditTechnology.Name & " - (" & m_TechHandler.EditTechnology.Caption & ")")
            tStrBuilder.AppendLine()

            With CType(TechPageControl1.TabControl, Infragistics.Win.UltraWinTabControl.UltraTabControlBase)
                Dim objTab As Infragistics.Win.UltraWinTabControl.UltraTab
                For Each objTab In .Tabs
                    If objTab.Visible Then
                        tStrBuilder.AppendLine()
                        tStrBuilder.AppendLine(objTab.Text)
                        Dim objContrl As Control

                        For Each objContrl In CType(objTab.TabPage, System.Windows.Forms.Control).Controls

                            If objContrl.GetType().Equals(GetType(TabPageFlowPanel)) Then
                                Dim ctrl As Control
                                For Each ctrl In objContrl.Controls
                                    If ctrl.GetType().Equals(GetType(TechExpandableGroupBox)) Then
                                        tStrBuilder.AppendLine(Space(5) & CType(ctrl, TechExpandableGroupBox).Caption)
                                        Dim objTechParameterControl As Control
                                        Dim CTC As BaseTechParameterControl
                                        For Each objTechParameterControl In CType(ctrl, TechExpandableGroupBox).Controls
                                            CTC = Nothing
                                            CTC = TryCast(objTechParameterControl, BaseTechParameterControl)
                                            If CTC IsNot Nothing Then
                                                tStrBuilder.AppendLine(Space(10) & CTC.GetPrintText)
                                            End If
                                        Next
                                    End If
                                Next
                            End If
                        Next
                    End If
                Next

            End With

            ' The printed text uses the page's font.
            TechPrinter = New TechPrinter
            TechPrinter.Font = Me.Font
            TechPrinter.Text = tStrBuilder.ToString
            TechPrinter.Print(Me)
        End Sub

        Private Sub ExpandAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExpandAllToolStripMenuItem.Click
            ChangeExpandableGroupBoxState(True)
        End Sub

        Private Sub CollapseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CollapseAllToolStripMenuItem.Click
            ChangeExpandableGroupBoxState(False)
        End Sub


        Private Sub TestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            MsgBox("test")
        End Sub

        ''' <summary>
        ''' Returns a fresh list of every descendant of the page, not including the page itself.
        ''' </summary>
        Public Function AllControls() As List(Of Control)
            Dim AllCtrls As New List(Of Control)
            EnumControls(Me, AllCtrls)
            Return AllCtrls
        End Function

        ''' <summary>
        ''' Depth-first recursion that adds each control after its own descendants. The shared list
        ''' is filled in place.
        ''' </summary>
        Private Sub EnumControls(ByVal Ctrl As Control, ByRef Ctrls As List(Of Control))
            Dim ctl As Control
            For Each ctl In Ctrl.Controls
                EnumControls(ctl, Ctrls)
                Ctrls.Add(ctl)
            Next
        End Sub

        Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Open()
        End Sub

        Private Sub ToolStripDropDownButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDropDownButton1.Click

        End Sub

        Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Save()
        End Sub

        ''' <summary>
        ''' Each mouse move over the toolbar gives Win32 focus to the active window of the host
        ''' document, when a document is present.
        ''' </summary>
        Private Sub ToolStrip1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip1.MouseMove
            If Not m_TechHandler.espDocument Is Nothing Then
                WinApi.SetFocus(m_TechHandler.espDocument.Windows.ActiveWindow.HWND)
            End If
        End Sub

        Private Sub PanelControls_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs)
        End Sub

        Private Sub GenerateHelpFilesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoGenerateHelpFilesToolStripMenuItem.Click
            CreateHelpFiles()
        End Sub

        ''' <summary>
        ''' Writes one help topic file for each group of each chosen XML file, then reports
        ''' completion. If the dialog is cancelled, the list is empty and only the message appears.
        ''' </summary>
        Private Sub CreateHelpFiles()

            Dim TechFiles As List(Of String) = GetXMLFiles()

            For Each tf As String In TechFiles
                CreatHelpTabDocs(tf)
            Next

            Utilities.ShowInformation("Finished creating help files")
        End Sub

        ''' <summary>
        ''' Skips files that do not exist. For a group "Roughing" in "Mill.xml", it writes
        ''' "tab_Roughing_Mill.xml" into a HelpFiles folder next to the source file. Any exception
        ''' shows one error for that file and stops its remaining groups.
        ''' </summary>
        Private Sub CreatHelpTabDocs(ByVal TechXMLfile As String)

            Dim TechName As String
            Dim TechDir As String
            Dim TechFileName As String

            Dim sb As System.Text.StringBuilder
            Dim count As Integer

            If Not IO.File.Exists(TechXMLfile) Then
                Exit Sub
            End If
            Dim ti As TechInfo = TechInfo.OpenTechInfo(TechXMLfile)

            TechName = GetTechName(ti)

            Try
                For Each gr As Group In ti.Groups
                    TechFileName = "tab_" & gr.Name & "_" & IO.Path.GetFileName(TechXMLfile)

                    sb = New System.Text.StringBuilder
                    ' The DITA reference markup is written with each tag's closing ">" at the
                    ' start of the following line, so the lines depend on one another and must be
                    ' changed together.
                    sb.AppendLine("<?xml version=""1.0"" encoding=""UTF-8""?>")
                    sb.AppendLine("<!DOCTYPE reference PUBLIC ""-//OASIS//DTD DITA Reference//EN""")
                    sb.AppendLine("""http://docs.oasis-open.org/dita/dtd/reference.dtd"">")
                    sb.AppendLine("<reference")
                    sb.AppendLine("id=""tab_" & gr.Name & "_" & IO.Path.GetFileNameWithoutExtension(ti.FileName) & """")
                    sb.AppendLine("xml:lang=""en""")
                    sb.AppendLine("><title")
                    sb.AppendLine(">" & gr.Name & " - " & ti.Name & "</title ")


                    count = 0

                    For Each sg As SubGroup In gr.SubGroups
                        count += 1
                        sb.AppendLine("><reference")
                        sb.AppendLine("id=""" & sg.Name & """")
                        sb.AppendLine("><title")
                        sb.AppendLine(">" & sg.Name & "</title")
                        sb.AppendLine("><reference")

                        Dim c2 As Integer = 0

                        ' Each GUI item becomes a nested reference that pulls its content by
                        ' conref from "reference/ref_<item name>.xml".
                        For Each gi As GuiItem In sg.GuiItems
                            c2 += 1
                            sb.AppendLine("conref=""reference/ref_" & gi.Name & ".xml""")
                            sb.AppendLine("id=""" & gi.Name & """")
                            sb.AppendLine("><title")
                            sb.AppendLine("></title")
                            sb.AppendLine("></reference")
                            ' c2 marks the last item: after it the sub-group's reference is
                            ' closed, and after earlier items a new reference is opened. With
                            ' three items, two extra references are opened and the third item
                            ' closes the sub-group.
                            If c2 = sg.GuiItems.Count Then
                                sb.AppendLine("></reference")
                            Else
                                sb.AppendLine("><reference")
                            End If
                        Next
                    Next
                    sb.AppendLine("></reference")
                    sb.AppendLine(">")

                    TechDir = IO.Path.GetDirectoryName(TechXMLfile) & "\HelpFiles"
                    ' A failure to create the folder is ignored here.
                    If Not IO.Directory.Exists(TechDir) Then
                        Try
                            IO.Directory.CreateDirectory(TechDir)
                        Catch ex As System.Exception

                        End Try

                    End If
                    IxriRia.FileIO.WriteTextFile(TechDir & "\" & TechFileName, sb.ToString, False)
                Next

            Catch ex As System.Exception
                Utilities.ShowError("Error creating help files for " & TechXMLfile)
            End Try

        End Sub

        ''' <summary>
        ''' A multi-select dialog for XML files that starts in the handler's template folder.
        ''' Cancelling returns an empty list.
        ''' </summary>
        Private Function GetXMLFiles() As List(Of String)
            Dim TechFiles As New List(Of String)

            Dim oFileDlg As New System.Windows.Forms.OpenFileDialog()

            With oFileDlg
                .Multiselect = True
                .CheckFileExists = True
                .DefaultExt = ".xml"
                .Filter = "Technology XML Files|*.xml"
                .InitialDirectory = m_TechHandler.XMLTemplateFolder
            End With
            If oFileDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim tf As String
                For Each tf In oFileDlg.FileNames
                    TechFiles.Add(tf)
                Next
            End If
            Return TechFiles

        End Function

        ''' <summary>
        ''' Creates a throwaway technology of the info's type and reads its Name. If reading fails,
        ''' it returns an empty string.
        ''' </summary>
        Private Function GetTechName(ByVal TI As TechInfo) As String

            Dim TechUtil As ValvaFen.TechnologyUtility
            Dim T As ValvaFen.Technology

            TechUtil = New ValvaFen.TechnologyUtility
            T = CType(TechUtil.CreateTechnology(TI.TechType, CType(70, EspritConstants.espUnitType)), ValvaFen.Technology)
            Dim s As String = ""
            Try
                s = T.Name
            Catch ex As System.Exception

            End Try
            T = Nothing
            TechUtil = Nothing
            Return s
        End Function

        ''' <summary>
        ''' Moving focus to the toolbar on hover takes it away from any parameter editor before the
        ''' button is clicked.
        ''' </summary>
        Private Sub ToolStripButtonOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOK.MouseEnter
            ToolStrip1.Focus()
        End Sub

        Private Sub ToolStripButtonExit_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonExit.MouseEnter
            ToolStrip1.Focus()
        End Sub

        Private Sub ToolStripDropDownButton1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDropDownButton1.MouseEnter
            ToolStrip1.Focus()
        End Sub

        ''' <summary>
        ''' The sender is either the context menu itself, during Opening, or one of its items,
        ''' during Click; an item's Owner is cast to the menu. The walk starts at the menu's
        ''' SourceControl and climbs parents until it finds a control whose direct base type is
        ''' BaseTechParameterControl. If it reaches the top without a match, it returns Nothing, so
        ''' the menu handlers do nothing.
        ''' </summary>
        Private Function FindBaseControl(ByVal sender As Object) As BaseTechParameterControl
            Dim CM As ContextMenuStrip
            Dim MI As ToolStripMenuItem
            Dim c As Control
            CM = TryCast(sender, ContextMenuStrip)
            If CM Is Nothing Then
                MI = TryCast(sender, ToolStripMenuItem)
                If MI IsNot Nothing Then
                    CM = CType(MI.Owner, ContextMenuStrip)
                End If
            End If
            c = Nothing
            If CM IsNot Nothing Then
                c = CM.SourceControl
                ' Only the immediate base type is compared, so classes derived from
                ' BaseTechParameterControl through an intermediate class are not matched.
                Do While Not c Is Nothing AndAlso Not c.GetType().BaseType.Equals(GetType(BaseTechParameterControl))
                    c = c.Parent

                Loop
                Return CType(c, BaseTechParameterControl)
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Before the menu shows, the parameter control under the cursor can adjust it, and it
        ''' receives this page.
        ''' </summary>
        Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
            Dim TC As BaseTechParameterControl = FindBaseControl(sender)
            If TC IsNot Nothing Then
                TC.MenuOpening(Me)
            End If
        End Sub

        Private Sub ToolStripMenuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuOpen.Click
            Open()
        End Sub

        Private Sub ToolStripMenuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuSave.Click
            Save()
        End Sub

        Private Sub ToolStripMenuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuPrint.Click
            Print()
        End Sub

        ''' <summary>
        ''' Each item command goes to the parameter control the context menu was opened on, and does
        ''' nothing when none was found.
        ''' </summary>
        Private Sub ToolStripMenuItemEditProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemEditProperties.Click
            Dim TC As BaseTechParameterControl = FindBaseControl(sender)
            If TC IsNot Nothing Then
                TC.MenuEditProperties()
            End If
        End Sub

        Private Sub ToolStripMenuItemSaveItemAsDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSaveItemAsDefault.Click
            Dim TC As BaseTechParameterControl = FindBaseControl(sender)
            If TC IsNot Nothing Then
                TC.MenuSaveItemAsDefault()
            End If
        End Sub

        Private Sub ToolStripMenuItemSaveItemAsStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSaveItemAsStep.Click
            Dim TC As BaseTechParameterControl = FindBaseControl(sender)
            If TC IsNot Nothing Then
                TC.MenuSaveItemAsStep()
            End If
        End Sub

        Private Sub ToolStripMenuItemReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemReset.Click
            Dim TC As BaseTechParameterControl = FindBaseControl(sender)
            If TC IsNot Nothing Then
                TC.MenuReset()
            End If
        End Sub

        Private Sub ToolStripMenuItemSystemDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSystemDefault.Click
            Dim TC As BaseTechParameterControl = FindBaseControl(sender)
            If TC IsNot Nothing Then
                TC.MenuSystemDefault()
            End If
        End Sub

        Private Sub ToolStripMenuItemSetExpToValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSetExpToValue.Click
            Dim TC As BaseTechParameterControl = FindBaseControl(sender)
            If TC IsNot Nothing Then
                TC.MenuSetExpToValue()
            End If
        End Sub

        Private Sub ToolStripMenuItemCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemCut.Click
            Dim TC As BaseTechParameterControl = FindBaseControl(sender)
            If TC IsNot Nothing Then
                TC.MenuCut()
            End If
        End Sub

        Private Sub ToolStripMenuItemCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemCopy.Click
            Dim TC As BaseTechParameterControl = FindBaseControl(sender)
            If TC IsNot Nothing Then
                TC.MenuCopy()
            End If
        End Sub

        Private Sub ToolStripMenuItemPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPaste.Click
            Dim TC As BaseTechParameterControl = FindBaseControl(sender)
            If TC IsNot Nothing Then
                TC.MenuPaste()
            End If
        End Sub

        Private Sub ToolStripMenuItemDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemDelete.Click
            Dim TC As BaseTechParameterControl = FindBaseControl(sender)
            If TC IsNot Nothing Then
                TC.MenuDelete()
            End If
        End Sub

        Private Sub ToolStripMenuItemSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSelectAll.Click
            Dim TC As BaseTechParameterControl = FindBaseControl(sender)
            If TC IsNot Nothing Then
                TC.MenuSelectAll()
            End If
        End Sub
    End Class


End Namespace
