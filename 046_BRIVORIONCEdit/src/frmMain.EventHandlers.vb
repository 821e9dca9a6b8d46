' Handles the main form's font choice and its tree, dock and tab events. EditFont shows a font
' dialog seeded from Settings; on OK it writes the chosen name, size and style back to Settings
' and has Documents reapply its saved settings. The dock pane handler flips
' Settings.ProjectManagerVisible and reloads the layout from Settings. The MDI tab handlers match
' a tab's form to a tree node by comparing Tag values, then select or remove that node. Shown
' defers RestoreCommands until the form is first displayed.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub EditFont()
        Dim objFontDialog As New FontDialog
        Dim objResult As DialogResult

        With objFontDialog
            ' The dialog opens with the stored name and size but always in Regular style, even
            ' though the style is saved on OK.
            .Font = New Font(Settings.DocumentFontName, Settings.DocumentFontSize, FontStyle.Regular)
            .ShowApply = False
            .ShowColor = False
            .ShowEffects = False
            .ShowHelp = False
            .AllowVerticalFonts = False
            .FontMustExist = True
        End With

        objResult = objFontDialog.ShowDialog(Me)

        ' Cancelling leaves Settings untouched, and the documents are not reinitialized.
        If objResult = Windows.Forms.DialogResult.OK Then
            'Now store default font in DocumentSettings
            Settings.DocumentFontName = objFontDialog.Font.Name
            Settings.DocumentFontSize = objFontDialog.Font.Size
            Settings.DocumentFontStyle = objFontDialog.Font.Style
            'Initialize the document settings to use the font stored in them
            Documents.InitializeSavedSettings()
        End If

        ' This runs whether the user chose OK or cancelled.
        objFontDialog.Dispose()
    End Sub

#Region "EventHandlers"

#Region "Form"

    Private Sub UltraTree1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles UltraTree1.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            UltraToolbarsManager1.ShowPopup("FilePopUpMenu")
        End If

    End Sub

    Private Sub UltraDockManager1_BeforePaneButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinDock.CancelablePaneButtonEventArgs) Handles UltraDockManager1.BeforePaneButtonClick
        ' e.Cancel stops the dock manager's own handling of this pane button, so visibility
        ' changes only through Settings and LoadSavedSettings.
        If e.Button = CType(3, Infragistics.Win.UltraWinDock.PaneButton) Then
            Settings.ProjectManagerVisible = Not Settings.ProjectManagerVisible
            LoadSavedSettings()
            e.Cancel = True
        End If
    End Sub

#Region "MDI"

    Private Sub UltraTabControl1_ActiveTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.ActiveTabChangedEventArgs) Handles UltraTabControl1.ActiveTabChanged

    End Sub


    Private Sub UltraTabbedMdiManager1_TabSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabbedMdi.MdiTabEventArgs) Handles UltraTabbedMdiManager1.TabSelected
        ' Clearing first means nothing stays selected when no node matches.
        UltraTree1.SelectedNodes.Clear()
        'find the document node in the tree
        For Each objDocumentNode As Infragistics.Win.UltraWinTree.UltraTreeNode In UltraTree1.Nodes
            ' Only the top-level nodes are compared, and the first one whose Tag equals the tab
            ' form's Tag wins.
            If DirectCast(objDocumentNode, Infragistics.Win.UltraWinTree.UltraTreeNode).Tag.Equals(e.Tab.Form.Tag) Then
                objDocumentNode.Selected = True
                Exit Sub
            End If
        Next
    End Sub

    Private Sub UltraTabbedMdiManager1_TabClosing(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabbedMdi.CancelableMdiTabEventArgs) Handles UltraTabbedMdiManager1.TabClosing
        UltraTree1.SelectedNodes.Clear()
        'find the document node in the tree
        For Each objDocumentNode As Infragistics.Win.UltraWinTree.UltraTreeNode In UltraTree1.Nodes
            If DirectCast(objDocumentNode, Infragistics.Win.UltraWinTree.UltraTreeNode).Tag.Equals(e.Tab.Form.Tag) Then
                ' The loop exits as soon as the node is removed, so enumeration never continues
                ' over the changed Nodes collection.
                objDocumentNode.Remove()
                Exit Sub
            End If
        Next
    End Sub

    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' Runs RestoreCommands once the form is first displayed. Mono also raises Shown for a window
        ' that Load closed (files handed to WordPad); it has no handle left to invoke on.
        If m_ForceClose Then Exit Sub
        Me.Invoke(New MethodInvoker(AddressOf RestoreCommands))

    End Sub

#End Region

#End Region

#End Region


#Region "Designer properties"

#End Region

End Class
