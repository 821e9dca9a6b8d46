' Builds the controls of a tech page from its GUI description. AddGroups walks the groups, and
' AddGroup makes one tab for each group that is shown. Each tab's panel is filled with item
' controls from AddGUIItems and with expandable group boxes from AddSubGroups, which fill
' themselves through AddGUIItems too. GetItemControl maps each item description to a parameter
' control by its exact type, initialises it, and registers its tab stops in one shared list.
' Caption and tab widths come from per-language values chosen by the host application's configured
' language.
#Region "Imports"

Imports BRIVORIO.TechPageGUI
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinTabs
Imports System.Windows.Forms

#End Region 'Imports

Namespace TechControls

    Public Class TechPageUtils

#Region "Constants"

        Friend Const CURVATURE As Integer = 4

#End Region 'Constants

#Region " Shared members "
        ''' <summary>
        ''' Created on first use by GetItemControl or SetCommonControlProperties and shared by every
        ''' page built through this class. Each parameter control hands it to SetTabStops. Nothing
        ''' in this class clears it, so it holds controls from all pages built so far.
        ''' </summary>
        Friend Shared TabStopControls As System.Collections.Generic.List(Of Control)

#End Region

#Region " AddGroups "
        Friend Shared Sub AddGroups(ByRef TH As BaseTechHandler, ByVal Parent As Windows.Forms.Control, ByVal TabCtrl As TechPageControl, ByVal cm As ContextMenuStrip)
            Dim grp As Group
            Dim tab As UltraTab
            ' Parent layout and tab-control initialisation stay suspended while all tabs and their
            ' contents are created, and resume only after the active tab is selected.
            Parent.SuspendLayout()
            TabCtrl.BeginInit()

            For Each grp In TH.TechGUIInfo.Groups
                AddGroup(TH, TabCtrl, grp, cm)
            Next

            ' The active group is matched against the tab's displayed text, not its key, so
            ' ActiveGroup must hold the resolved caption. For a group whose resource string comes
            ' back empty, that caption is its ResourceId. Only the first match is selected; if
            ' nothing matches, no tab is selected here.
            For Each tab In TabCtrl.TabControl.Tabs
                If tab.Text = TH.TechGUIInfo.ActiveGroup Then
                    tab.Selected = True
                    Exit For
                End If
            Next
            TabCtrl.EndInit()
            Parent.ResumeLayout(False)
        End Sub

        Friend Shared Function AddGroup(ByRef TH As BaseTechHandler, ByVal TabCtrl As TechPageControl, ByVal grp As Group, ByVal cm As ContextMenuStrip) As TabPageFlowPanel
            Dim ShowGroup As Boolean = True
            ' Nothing is returned when the group is skipped. Custom groups are added only if the
            ' document's configuration allows custom tabs. Without a document the flag stays True,
            ' so every group, custom or not, gets a tab.
            AddGroup = Nothing
            If Not TH.espDocument Is Nothing Then
                ShowGroup = TH.espDocument.Application.Configuration.TechPageShowCustomTab
            End If
            Dim add As Boolean = True
            If grp.IsCustomGroup Then
                add = ShowGroup
            End If
            If add Then

                Dim GroupText As String = ""
                GroupText = TH.UTechnoProvider.GetResourceString(grp.ResourceId)

                ' An empty resource string falls back to the raw ResourceId, so a missing
                ' translation still gives a visible caption.
                If GroupText = "" Then
                    GroupText = grp.ResourceId
                End If

                Dim grpPanel As TabPageFlowPanel = TabCtrl.AddTab(grp.Name, GroupText, grp)

                If Not grpPanel Is Nothing Then
                    ' Direct items are added before the subgroups, so the group boxes come after
                    ' the group's own items in the panel's control order.
                    grpPanel.BeginInit()
                    AddGUIItems(TH, grpPanel, grp.GuiItems, cm)
                    AddSubGroups(TH, grpPanel, grp.SubGroups, cm)
                    grpPanel.EndInit()
                End If

                Return grpPanel
            End If
        End Function

#End Region 'AddGroups

#Region " AddSubGroups "
        Friend Shared Sub AddSubGroups(ByRef TH As BaseTechHandler, ByVal Ctrl As Windows.Forms.Control, ByVal oSubGroups As SubGroups, ByVal cm As ContextMenuStrip)
            Dim sg As SubGroup
            Dim grpbox As TechExpandableGroupBox
            Dim GroupText As String
            For Each sg In oSubGroups
                ' Each subgroup gets its own group box, set up between BeginInit and EndInit. The
                ' subgroup is kept on Tag, and the box is left out of the tab order.
                grpbox = New TechExpandableGroupBox
                grpbox.BeginInit()
                GroupText = ""
                GroupText = TH.UTechnoProvider.GetResourceString(sg.ResourceId)

                If GroupText = "" Then
                    GroupText = sg.ResourceId
                End If
                grpbox.Caption = GroupText
                grpbox.Name = sg.Name

                grpbox.Tag = sg
                grpbox.TabStop = False
                grpbox.TabIndex = 0
                Ctrl.Controls.Add(grpbox)
                grpbox.Expanded = sg.Expanded
                AddGUIItems(TH, grpbox, sg.GuiItems, cm)
                grpbox.EndInit()
            Next
        End Sub

#End Region 'AddSubGroups

#Region " GetItemControl "
        ''' <summary>
        ''' Builds and initialises the control for one item description, or returns Nothing if
        ''' building fails. Types are compared exactly, so a subclass of a known item type is not
        ''' matched. It ends in NotSupportedException, which the Catch below turns into an error
        ''' message and a Nothing result.
        ''' </summary>
        Friend Shared Function GetItemControl(ByRef TH As BaseTechHandler, ByVal gui As GuiItem, ByVal captionWitdh As Integer) As Control
            Dim ctrl As BaseTechParameterControl = Nothing
            Dim sep As TechParameterSeperator
            Try

                ' Separators are returned before the common setup below, so they get no caption
                ' width, initialisation or tab-stop registration.
                If gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterSeperator)) Then
                    sep = New TechParameterSeperator()
                    sep.Name = gui.Name
                    sep.LineWidth = 1
                    Return sep
                End If

                If gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterEDMCutSettingsGrid)) Then
                    ctrl = New TechEDMCutSettingsGrid()
                ElseIf gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterDBControl)) Then
                    ctrl = New TechParameterDBControl()
                ElseIf gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterRealDigitize)) Then
                    ctrl = New ParameterRealDigitize()
                ElseIf gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterGraphicObjectSingleSelect)) Then
                    ctrl = New TechGraphicObjectSingleSelect()
                ElseIf gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterGraphicObjectMultiSelect)) Then
                    ctrl = New TechGraphicObjectMultiSelect()
                ElseIf gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterToolControl)) Then
                    ctrl = New TechParameterToolControl()
                ElseIf gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterMultiLineText)) Then
                    ctrl = New TechParameterMultiLineText()
                ElseIf gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterPercent)) Then
                    ctrl = New TechParameterPercent()
                ElseIf gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterReal2)) Then
                    ctrl = New TechParameterReal2()
                ElseIf gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterReal3)) Then
                    ctrl = New TechParameterReal3()
                ElseIf gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterInteger)) Then
                    ' Integer, real and text items all map to TechParameterText, which receives
                    ' the item itself through InitializeControl.
                    ctrl = New TechParameterText()
                ElseIf gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterReal)) Then
                    ctrl = New TechParameterText()
                ElseIf gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterText)) Then
                    ctrl = New TechParameterText()
                ElseIf gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterEnum)) Then
                    ctrl = New TechParameterEnum()
                ElseIf gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterEnumRealDigitize)) Then
                    ctrl = New TechParameterEnumRealDigitize()

                ElseIf gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterDynamicEnum)) Then
                    ctrl = New TechParameterDynamicEnum()
                ElseIf gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterFontPicker)) Then
                    ctrl = New TechParameterFontPicker
                ElseIf gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterFileList)) Then
                    ctrl = New TechParameterFileList()
                ElseIf gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterXYZSelect)) Then
                    ctrl = New TechParameterXYZSelect()
                ElseIf gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterWorkPlanes)) Then
                    ctrl = New TechParameterWorkPlanes()
                ElseIf gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterZFromPlane)) Then
                    ctrl = New TechParameterZFromPlane()
                ElseIf gui.GetType().Equals(GetType(BRIVORIO.TechPageGUI.TechParameterArray)) Then
                    ctrl = New TechParameterArray()
                Else
                    Throw New System.NotSupportedException()
                End If

                If Not ctrl Is Nothing Then
                    With ctrl
                        ' Properties are set between BeginInit and EndInit. InitializeControl runs
                        ' after name, digitize type and caption settings are in place, and tab
                        ' stops are registered last.
                        .BeginInit()

                        .Name = gui.Name
                        .DigitizeType = gui.DigitizeType
                        .CaptionWidth = captionWitdh
                        .HideCaption = gui.HideCaption
                        .AutoSize = True
                        .AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
                        ' A 2-pixel top margin separates stacked controls, and AutoSize with
                        ' GrowAndShrink lets each control take the size its content needs.
                        .Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
                        .InitializeControl(TH, gui)

                        If TabStopControls Is Nothing Then
                            TabStopControls = New System.Collections.Generic.List(Of System.Windows.Forms.Control)
                        End If

                        .SetTabStops(TabStopControls)
                        .EndInit()
                    End With
                End If
            Catch ex As Exception
                ' The message is the localised prefix, a space and the item name, followed by the
                ' exception text with no separator. Any half-built control is disposed and Nothing
                ' is returned, so AddGUIItems skips the item and page building continues.
                Dim errText As String = My.Resources.ErrorCreatingControl & " " & gui.Name
                errText = errText & ex.Message
                Utilities.ShowError(errText)
                If ctrl IsNot Nothing Then
                    ctrl.Dispose()
                End If
                ctrl = Nothing
            End Try
            Return ctrl
        End Function

#End Region 'GetItemControl


#Region " AddGUIItems "
        Friend Shared Sub AddGUIItems(ByRef TH As BaseTechHandler, ByVal RootCtrl As Windows.Forms.Control, ByRef oGuiItems As GuiItems, ByVal cm As ContextMenuStrip)
            Dim guiIt As GuiItem
            Dim ctrl As UserControl
            Dim CaptionWidth As Integer
            Dim ctrlCollection As Control.ControlCollection = Nothing
            Dim dock As DockStyle = System.Windows.Forms.DockStyle.None

            ' The caption width is looked up once per call and used for every item in the
            ' collection.
            CaptionWidth = TechPageUtils.GetCaptionWidth(TH.TechGUIInfo)


            ' Only an exact TechExpandableGroupBox takes the cast branch. If that class declares
            ' its own Controls member, the cast makes it the one used instead of the one from
            ' Control.
            If RootCtrl.GetType().Equals(GetType(TechExpandableGroupBox)) Then
                ctrlCollection = CType(RootCtrl, TechExpandableGroupBox).Controls
            Else
                ctrlCollection = RootCtrl.Controls
            End If


            For Each guiIt In oGuiItems
                ' Every control that GetItemControl returns, separators included, must derive from
                ' UserControl, or this cast throws. A Nothing result from a failed item is skipped
                ' below.
                ctrl = CType(GetItemControl(TH, guiIt, CaptionWidth), UserControl)

                If Not ctrl Is Nothing Then

                    ' All items share the same context menu and stay undocked, and they are added
                    ' in the order of the item collection.
                    ctrl.ContextMenuStrip = cm
                    ctrl.Dock = dock
                    ctrlCollection.Add(ctrl)
                End If
            Next
        End Sub

#End Region 'AddGUIItems

#Region " SetCommonControlProperties "
        ''' <summary>
        ''' Applies the shared tab-stop, sizing and caption settings to a control that already
        ''' exists. The control must be a BaseTechParameterControl and must already have a
        ''' ContextMenuStrip, because both are used without checks.
        ''' </summary>
        Friend Shared Sub SetCommonControlProperties(ByVal ctrl As Control, ByVal gui As GuiItem, ByVal CaptionWidth As Integer)
            If TabStopControls Is Nothing Then
                TabStopControls = New System.Collections.Generic.List(Of System.Windows.Forms.Control)
            End If

            If Not ctrl Is Nothing Then
                Dim BTPC As BaseTechParameterControl = CType(ctrl, BaseTechParameterControl)
                Dim AdvancedMenuItems As ToolStripMenuItem = CType(ctrl.ContextMenuStrip.Items("ToolStripMenuItemAdvanced"), ToolStripMenuItem)


                BTPC.SetTabStops(TabStopControls)

                BTPC.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
                BTPC.AutoSize = True
                ' The minimum size keeps the control's current height and allows a width down to
                ' 10 pixels, so GrowAndShrink cannot make it shorter than it is now.
                BTPC.MinimumSize = New System.Drawing.Size(10, ctrl.Height)
                BTPC.CaptionWidth = CaptionWidth
                BTPC.HideCaption = gui.HideCaption

                BTPC.DigitizeType = gui.DigitizeType

                BTPC = Nothing
            End If
        End Sub

#End Region 'SetCommonControlProperties

        ''' <summary>
        ''' Picks the caption width for the host application's language. The English width is used
        ''' when no application is available or when the language has no case here.
        ''' </summary>
        Public Shared Function GetCaptionWidth(ByVal TGI As TechInfo) As Integer

            If Commands.AddInApp.espApplication Is Nothing Then Return TGI.CaptionWidthEnglish

            Select Case Commands.AddInApp.espApplication.Configuration.Language
                Case EspritConstants.espLanguage.espLanguageChineseTraditional
                    Return TGI.CaptionWidthChineseTraditional
                Case EspritConstants.espLanguage.espLanguageChineseSimplified
                    Return TGI.CaptionWidthChineseSimplified
                Case EspritConstants.espLanguage.espLanguageCzech
                    Return TGI.CaptionWidthCzech
                Case EspritConstants.espLanguage.espLanguageEnglish
                    Return TGI.CaptionWidthEnglish
                Case EspritConstants.espLanguage.espLanguageFrench
                    Return TGI.CaptionWidthFrench
                Case EspritConstants.espLanguage.espLanguageGerman
                    Return TGI.CaptionWidthGerman
                Case EspritConstants.espLanguage.espLanguageItalian
                    Return TGI.CaptionWidthItalian
                Case EspritConstants.espLanguage.espLanguageJapanese
                    Return TGI.CaptionWidthJapanese
                Case EspritConstants.espLanguage.espLanguageKorean
                    Return TGI.CaptionWidthKorean
                Case EspritConstants.espLanguage.espLanguagePolish
                    Return TGI.CaptionWidthPolish
                Case EspritConstants.espLanguage.espLanguagePortuguese
                    Return TGI.CaptionWidthPortuguese
                Case EspritConstants.espLanguage.espLanguageRussian
                    Return TGI.CaptionWidthRussian
                Case EspritConstants.espLanguage.espLanguageSpanish
                    Return TGI.CaptionWidthSpanish
                Case EspritConstants.espLanguage.espLanguageSwedish
                    Return TGI.CaptionWidthSwedish
                Case EspritConstants.espLanguage.espLanguageTurkish
                    Return TGI.CaptionWidthTurkish
                Case Else
                    Return TGI.CaptionWidthEnglish
            End Select

        End Function


        ''' <summary>
        ''' Uses the same selection as GetCaptionWidth, applied to tab widths, with the same English
        ''' fallback when there is no application or no matching language.
        ''' </summary>
        Public Shared Function GetTabWidth(ByVal TGI As TechInfo) As Integer

            If Commands.AddInApp.espApplication Is Nothing Then Return TGI.TabWidthEnglish

            Select Case Commands.AddInApp.espApplication.Configuration.Language
                Case EspritConstants.espLanguage.espLanguageChineseTraditional
                    Return TGI.TabWidthChineseTraditional
                Case EspritConstants.espLanguage.espLanguageChineseSimplified
                    Return TGI.TabWidthChineseSimplified
                Case EspritConstants.espLanguage.espLanguageCzech
                    Return TGI.TabWidthCzech
                Case EspritConstants.espLanguage.espLanguageEnglish
                    Return TGI.TabWidthEnglish
                Case EspritConstants.espLanguage.espLanguageFrench
                    Return TGI.TabWidthFrench
                Case EspritConstants.espLanguage.espLanguageGerman
                    Return TGI.TabWidthGerman
                Case EspritConstants.espLanguage.espLanguageItalian
                    Return TGI.TabWidthItalian
                Case EspritConstants.espLanguage.espLanguageJapanese
                    Return TGI.TabWidthJapanese
                Case EspritConstants.espLanguage.espLanguageKorean
                    Return TGI.TabWidthKorean
                Case EspritConstants.espLanguage.espLanguagePolish
                    Return TGI.TabWidthPolish
                Case EspritConstants.espLanguage.espLanguagePortuguese
                    Return TGI.TabWidthPortuguese
                Case EspritConstants.espLanguage.espLanguageRussian
                    Return TGI.TabWidthRussian
                Case EspritConstants.espLanguage.espLanguageSpanish
                    Return TGI.TabWidthSpanish
                Case EspritConstants.espLanguage.espLanguageSwedish
                    Return TGI.TabWidthSwedish
                Case EspritConstants.espLanguage.espLanguageTurkish
                    Return TGI.TabWidthTurkish
                Case Else
                    Return TGI.TabWidthEnglish
            End Select

        End Function

    End Class

End Namespace
