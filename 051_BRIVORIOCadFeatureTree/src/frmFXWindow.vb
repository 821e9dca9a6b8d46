' Hosts a tree of CAD features and CAD files as a tab inside the Esprit project manager, and turns
' context-menu and keyboard actions into calls on FXTree1. The constructor registers the tab,
' reparents the form's window under the tab container and then starts FXTree1. The context menu
' decides on each opening which items to show or enable from the single selected node's Tag.
' KillTab undoes the tab registration, and the host must call it because the Disposed handler does
' nothing.
Imports BRIVORIO.CadFeatureTree.Commands
Imports System.ComponentModel

Public Class frmFXWindow

    ''' <summary>
    ''' Project manager and the tab added to it; both are kept so KillTab can remove the tab by its
    ''' HWND, and both are set to Nothing once it has.
    ''' </summary>
    Private m_espProjectManager As Esprit.ProjectManager
    Private m_espProjectManagerTab As Esprit.PMTab
    ''' <summary>
    ''' Kept as a field because its native handle is given to the host tab, so it must stay alive
    ''' until KillTab removes the tab.
    ''' </summary>
    Private m_TabIcon As Icon

    Friend Enum TabViewMode
        TreeTurretsStations
        TreeFolders
        Grid
    End Enum

    ''' <summary>
    ''' Handles are passed as 32-bit Integers, matching the ToInt32 calls in the constructor.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("User32")> _
    Private Shared Function SetParent(ByVal hWndChild As Integer, ByVal hWndNewParent As Integer) As Integer
    End Function

    Public Sub New()

        ' Called before InitializeComponent so the licence is registered before the designer code
        ' builds the form's controls.
        LidorSystems.IntegralUI.Lists.TreeView.License("YOUR-INTEGRALUI-LICENSE-KEY")

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Reading Me.Handle on the next lines forces the form's window to be created, so
        ' PMTabs.Add and SetParent get a real window handle.
        Me.m_TabIcon = New Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("ESPRIT.CadFeatureTree.SolidWorks.ico"))
        Me.m_espProjectManager = Commands.AddInApp.espApplication.ProjectManager
        ' The form handle, caption from resource IDS_2 and icon handle are registered; the
        ' returned tab is kept because KillTab needs its HWND to remove it.
        Me.m_espProjectManagerTab = Me.m_espProjectManager.PMTabs.Add(Me.Handle.ToInt32, My.Resources.IDS_2, Me.m_TabIcon.Handle.ToInt32, "20*Krunchy")
        Try
            ' Makes the form a child window of the project manager's tab container, so it is drawn
            ' inside the host rather than as a free top-level window.
            SetParent(Me.Handle.ToInt32, Me.m_espProjectManager.PMTabs.HWND)
        Catch ex As EntryPointNotFoundException
            ' Without user32 (Mono) the host puts the window on its tab itself.
        End Try

        Try

            ' Any failure to switch tabs is swallowed so that construction still reaches the tree
            ' setup below.
            Me.m_espProjectManager.PMTabs.ActivateTab(1)
        Catch ex As Exception
            ' ignore me
        End Try

        ' These run last, after InitializeComponent has created FXTree1 and the tab is registered.
        Me.FXTree1.SetAutoTimer()
        Me.FXTree1.LoadSettings()
    End Sub

    Private Sub frmFXWindow_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears the tree first, then removes the tab from the host, then frees the icon whose handle
    ''' the tab used; the Nothing checks let a repeated call skip the removal step.
    ''' </summary>
    Friend Sub KillTab()
        FXTree1.DisposeTree()

        If Not m_espProjectManager Is Nothing Then
            If Not m_espProjectManagerTab Is Nothing Then
                m_espProjectManager.PMTabs.Remove(m_espProjectManagerTab.HWND)
                m_espProjectManagerTab = Nothing
            End If
            m_espProjectManager = Nothing
        End If

        m_TabIcon.Dispose()
    End Sub

    Private Sub ContextMenuStrip1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' ModifierKeys must equal exactly Keys.Control, so Ctrl+A selects all but Ctrl+Shift+A
        ' does nothing. Any other modifier state falls to Case Else, so F5 and Shift+F5 refresh
        ' while Ctrl+F5 does not.
        Select Case Control.ModifierKeys
            Case Keys.Control
                Select Case e.KeyCode
                    Case Keys.A
                        FXTree1.SelectAll()
                End Select
            Case Else
                Select Case e.KeyCode
                    Case Keys.F5
                        FXTree1.RefreshCadFiles()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The same menu instance is reused, so every type-specific item is reset to hidden or disabled
    ''' on each opening before the current selection turns some back on.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Dim typedesc As String = ""
        Dim cf As Esprit.CadFeature
        ' Select All Children is offered for any single selected node, whatever its Tag holds;
        ' typedesc stays "" for multiple selection or a non-CadFeature Tag.
        If FXTree1.SelectedNodes.Count = 1 Then
            cf = TryCast(FXTree1.SelectedNodes(0).Tag, Esprit.CadFeature)
            If cf Is Nothing = False Then
                typedesc = cf.TypeDescriptor
            End If
            ToolStripMenuItemSelectAllChildren.Visible = True
        Else
            ToolStripMenuItemSelectAllChildren.Visible = False
        End If

        ToolStripMenuItemActivatePlane.Visible = False
        ToolStripMenuItemCreatePlane.Visible = False
        ToolStripMenuItemPlaneSeperator.Visible = False
        ToolStripMenuItemWorkCoordinateActivate.Visible = False
        ToolStripMenuItemWorkCoordinateCreate.Visible = False
        ToolStripMenuItemWorkCoordinateSeperator.Visible = False

        ToolStripMenuItemCreatePointSeparator.Visible = False
        ToolStripMenuItemCreatePoint.Visible = False
        ToolStripMenuItemCreateAxiSeperator.Visible = False
        ToolStripMenuItemCreateAxis.Visible = False

        ' Both sides are lower-cased, so the match ignores case: a descriptor of "sw_refplane"
        ' shows the plane items. An empty typedesc matches no Case, leaving all of them hidden.
        Select Case LCase(typedesc)
            Case LCase("SW_RefPlane"), LCase(("SE_igRefPlane")), LCase(("CT_Plane"))
                ToolStripMenuItemActivatePlane.Visible = True
                ToolStripMenuItemCreatePlane.Visible = True
                ToolStripMenuItemPlaneSeperator.Visible = True

            Case LCase("SW_RefPoint"), LCase(("CT_Point"))
                ToolStripMenuItemCreatePointSeparator.Visible = True
                ToolStripMenuItemCreatePoint.Visible = True

            Case LCase("SW_CoordSys"), LCase(("SE_igCoordinateSystemFeatureObject")), LCase(("CT_WorkCoordinate"))
                ToolStripMenuItemWorkCoordinateActivate.Visible = True
                ToolStripMenuItemWorkCoordinateCreate.Visible = True
                ToolStripMenuItemWorkCoordinateSeperator.Visible = True

            Case LCase("SW_RefAxis"), LCase(("CT_Axis"))
                ToolStripMenuItemCreateAxiSeperator.Visible = True
                ToolStripMenuItemCreateAxis.Visible = True

        End Select

        ' The three CadFile items are disabled by default and enabled only when exactly one node
        ' whose Tag is an Esprit.CadFile is selected. Delete is then always allowed, while Update
        ' and Restore Link follow the file's CanUpdate and CanRestore flags.
        ToolStripMenuItemUpdate.Enabled = False
        ToolStripMenuItemDeleteCadFile.Enabled = False
        ToolStripMenuItemRestoreLink.Enabled = False
        Dim CF2 As Esprit.CadFile
        If FXTree1.SelectedNodes.Count = 1 Then
            CF2 = TryCast(FXTree1.SelectedNodes(0).Tag, Esprit.CadFile)
            If CF2 Is Nothing = False Then
                ToolStripMenuItemUpdate.Enabled = CF2.CanUpdate
                ToolStripMenuItemRestoreLink.Enabled = CF2.CanRestore
                ToolStripMenuItemDeleteCadFile.Enabled = True
            End If
        End If
    End Sub

    Private Sub ToolStripMenuItemUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemUpdate.Click
        ' The selection is checked again here instead of relying on the state seen when the menu
        ' opened.
        If FXTree1.SelectedNodes.Count <> 1 Then
            Return
        End If

        Dim cf2 As Esprit.CadFile = TryCast(FXTree1.SelectedNodes(0).Tag, Esprit.CadFile)
        If cf2 Is Nothing = False Then
            Try
                cf2.Update()
            Catch ex As Exception
                Utilities.ShowError(ex.Message)
            End Try
        End If
    End Sub

    Private Sub ToolStripMenuItemOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemOptions.Click
        FXTree1.SetOptions()
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripMenuItem.Click
        FXTree1.RefreshCadFiles()
    End Sub

    Private Sub ToolStripMenuItemCreatePoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemCreatePoint.Click
        FXTree1.CreatePoint()
    End Sub

    Private Sub ToolStripMenuItemCreateAxis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemCreateAxis.Click
        FXTree1.CreateAxis()
    End Sub

#Region "File-Folders"

    ''' <summary>
    ''' These menu-wide actions are delegated to FXTree1 without any selection check in this form.
    ''' </summary>
    Private Sub ToolStripMenuItemCreateAllPlanes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemCreateAllPlanes.Click
        FXTree1.CreateAllPlanes()
    End Sub

    Private Sub ToolStripMenuItemCreateAllWorkCoordinates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemCreateAllWorkCoordinates.Click
        FXTree1.CreateAllWorkCoordinates()
    End Sub

    Private Sub ToolStripMenuItemCreateAllGeometry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemCreateAllGeometry.Click
        FXTree1.CreateAllGeometry()
    End Sub

#End Region


    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSelectAll.Click
        FXTree1.SelectAll()
    End Sub

    Private Sub InvertSelectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemInvertSelection.Click
        FXTree1.InvertSelection()
    End Sub

    ''' <summary>
    ''' Only shown when exactly one node is selected; see the Opening handler.
    ''' </summary>
    Private Sub ToolStripMenuItemSelectAllChildren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSelectAllChildren.Click
        FXTree1.SelectAllChildren()
    End Sub

#Region "Plane"
    ''' <summary>
    ''' Plane items are visible only when the single selected feature's descriptor is one of the
    ''' plane types tested in the Opening handler.
    ''' </summary>
    Private Sub ToolStripMenuItemCreatePlane_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemCreatePlane.Click
        FXTree1.CreatePlane()
    End Sub

    Private Sub ToolStripMenuItemActivatePlane_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemActivatePlane.Click
        FXTree1.ActivatePlane()
    End Sub
#End Region

#Region "WorkCoordinate"
    ''' <summary>
    ''' Visible only for the coordinate-system descriptors matched in the Opening handler.
    ''' </summary>
    Private Sub ToolStripMenuItemWorkCoordinateCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemWorkCoordinateCreate.Click
        FXTree1.CreateWorkCoordinate()
    End Sub

    Private Sub ToolStripMenuItemWorkCoordinateActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemWorkCoordinateActivate.Click
        FXTree1.ActivateWorkCoordinate()
    End Sub
#End Region

    ''' <summary>
    ''' Enabled only when the single selected node's Tag is a CadFile; FXTree1 picks up the
    ''' selection itself.
    ''' </summary>
    Private Sub ToolStripMenuItemDeleteCadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemDeleteCadFile.Click
        FXTree1.DeleteSelectedCadFile()
    End Sub

    ''' <summary>
    ''' Enabled only when that CadFile reports CanRestore.
    ''' </summary>
    Private Sub ToolStripMenuItemRestoreLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemRestoreLink.Click
        FXTree1.RestoreSelectedCadFileLink()
    End Sub

    Private Sub ToolStripMenuItemCollapseALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemCollapseALL.Click
        FXTree1.PerformCollapseAll()
    End Sub

    Private Sub ToolStripMenuItemExpandAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpandAll.Click
        FXTree1.PerformExpandAll()
    End Sub
End Class
