' Shows the materials of one standard in a grid and returns the row the user picked. The
' constructor loads the materials, then Initialize binds and sets up the grid. SelectedMaterial is
' set only when the form closes with an OK result, so callers should read it after the dialog
' returns.
Imports Infragistics.Win.UltraWinGrid
Friend Class frmMaterialClassFilter
    Private m_Grid As UltraGrid
    Friend Sub New(ByVal StandardId As System.Guid)
        InitializeComponent()
        m_Materials = New KBMDAL.Collections.SpeedsFeeds.Materials()
        ' This must run before Initialize, which binds the grid to this collection and hides its
        ' columns by name.
        m_Materials.FillByStandard(StandardId)
        Initialize()

        m_Grid = CustomUltraGrid1.Grid
        m_Grid.DataSource = m_Materials
    End Sub
    Private Sub Initialize()
        Dim band As UltraGridBand
        m_Grid = CustomUltraGrid1.Grid

        CustomUltraGrid1.AllowGroupBy = False
        CustomUltraGrid1.AllowColumnChooser = False
        m_Grid.DataSource = m_Materials
        band = m_Grid.DisplayLayout.Bands(0)
        band.Columns("Id").Hidden = True
        band.Columns("State").Hidden = True
        band.Columns("Tag").Hidden = True
        band.Columns("UserFlag").Hidden = True
        band.Columns("StandardId").Hidden = True
        band = Nothing
        m_Grid.DisplayLayout.GroupByBox.Hidden = True
        m_Grid.DisplayLayout.Override.AllowColMoving = AllowColMoving.NotAllowed
        m_Grid.DisplayLayout.Override.SelectTypeRow = SelectType.Single
        m_Grid.DisplayLayout.Bands(0).SortedColumns.Add(m_Grid.DisplayLayout.Bands(0).Columns("Name"), True, False)
    End Sub
    Private m_Materials As KBMDAL.Collections.SpeedsFeeds.Materials
    Private m_SelectedMaterial As KBMDAL.Collections.SpeedsFeeds.Material
    Friend ReadOnly Property SelectedMaterial() As KBMDAL.Collections.SpeedsFeeds.Material
        Get
            Return m_SelectedMaterial
        End Get
    End Property

    Private Sub frmMaterialClassFilter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' set the return variable.
        If Me.DialogResult = DialogResult.OK Then
            ' Only single-row selection is allowed, so the first selected row is the pick; with
            ' none selected, the result is Nothing.
            If m_Grid.Selected.Rows.Count >= 1 Then
                m_SelectedMaterial = DirectCast(m_Grid.Selected.Rows(0).ListObject, KBMDAL.Collections.SpeedsFeeds.Material)
            Else : m_SelectedMaterial = Nothing
            End If
        End If
    End Sub
End Class
