' Lets the user mark which materials of one standard belong to the collection passed in, using a
' grid with a checkbox column. The constructor loads every material of the standard into
' m_AllMaterials, which is the grid's data source, and keeps the caller's collection as the
' current membership. Init adds an unbound Boolean Member column, ticks the rows already in that
' collection, and sorts by it. Menu actions and clicks on the Member cell change the ticks on the
' selected rows. Nothing reaches the caller's collection until the form closes with OK, when
' FormClosing reconciles it with the ticks.
Imports System.ComponentModel
Imports BRIVORIO.KBMDAL.Collections.SpeedsFeeds
Imports Infragistics.Win.UltraWinGrid

Friend Class frmEditPartMatGroupRelations
#Region "Methods"
    ''' <summary>
    ''' Used by SetSelected: Member and NonMember set the Member cell of each selected row to a
    ''' fixed value, and Toggle flips each row's own value.
    ''' </summary>
    Private Enum SetMemberAction
        [Member] = 1
        NonMember = 0
        Toggle = 2
    End Enum
#End Region
#Region "private member"
    ''' <summary>
    ''' Every material of the standard, bound to the grid, so every candidate appears as a row
    ''' whether or not it is a member.
    ''' </summary>
    Private m_AllMaterials As Materials
    ''' <summary>
    ''' The caller's collection, read when the ticks are first set and changed in place when the
    ''' form closes with OK.
    ''' </summary>
    Private m_Materials As Materials
#End Region
#Region "Contructor"
    ''' <summary>
    ''' InitializeComponent must run before Init, which configures CustomUltraGrid1, and the fill
    ''' must come before Init because Init binds the grid to m_AllMaterials.
    ''' </summary>
    Friend Sub New(ByVal Materials As Materials, ByVal StandardId As System.Guid)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        m_Materials = Materials
        m_AllMaterials = New Materials
        m_AllMaterials.FillByStandard(StandardId)
        Init()

    End Sub
#End Region
#Region "Init"
    Private Sub Init()

        ' Grid configuration
        CustomUltraGrid1.AllowColumnChooser = False
        CustomUltraGrid1.AllowGroupBy = False
        m_Grid = CustomUltraGrid1.Grid

        'unbound column
        ' member column
        Dim column As UltraGridColumn
        ' Material has no membership field, so membership lives only in this unbound column until
        ' FormClosing reads it.
        column = m_Grid.DisplayLayout.Bands(0).Columns.Add("Member")
        column.DataType = GetType(Boolean)
        m_Grid.DataSource = m_AllMaterials


        'Hide Group By Box
        m_Grid.DisplayLayout.GroupByBox.Hidden = True


        ' Prevent user from moving columns
        m_Grid.DisplayLayout.Override.AllowColMoving = AllowColMoving.NotAllowed


        'Configure columns
        With m_Grid.DisplayLayout.Bands(0)


            .Columns("Id").Hidden = True
            .Columns("State").Hidden = True
            .Columns("StandardId").Hidden = True
            .Columns("UserFlag").Hidden = True
            .Columns("Tag").Hidden = True


            ' Set column names
            .Columns("Member").Header.Caption = My.Resources.String158
            .Columns("Name").Header.Caption = My.Resources.String80

            ' A fixed header keeps the checkbox column in view when the grid scrolls sideways.
            .Columns("Member").Header.Fixed = True

            .Columns("Name").AllowGroupBy = Infragistics.Win.DefaultableBoolean.False
            ' Member is the column opened to grouping, which the Group By menu item relies on.
            .Columns("Member").AllowGroupBy = Infragistics.Win.DefaultableBoolean.True
            .Columns("Member").HiddenWhenGroupBy = Infragistics.Win.DefaultableBoolean.False
            .Columns("Member").CellActivation = Activation.AllowEdit

        End With


        ' Do not display row selectors
        m_Grid.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False

        ' Set the initial selected state
        SetSelectedState()

        ' Sort by member column
        m_Grid.DisplayLayout.Bands(0).SortedColumns.Add(m_Grid.DisplayLayout.Bands(0).Columns("Member"), True, False)
    End Sub
#End Region
#Region "Public part"
    Public ReadOnly Property AllMaterials() As Materials
        Get
            Return m_AllMaterials
        End Get
    End Property
    Public ReadOnly Property Materials() As Materials
        Get
            Return m_Materials
        End Get
    End Property
#End Region
#Region "Private Part"
    ''' <summary>
    ''' One-shot flag: BeforeSelectChange cancels the next selection change while it is set, then
    ''' clears it.
    ''' </summary>
    Private m_CancelSelection As Boolean
    Private WithEvents m_Grid As Infragistics.Win.UltraWinGrid.UltraGrid
    ''' <summary>
    ''' True only while SetSelectedState runs.
    ''' </summary>
    Private bInSelectionInit As Boolean = False

    Private Sub m_Grid_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles m_Grid.AfterSelectChange
        ' not used
    End Sub

    ''' <summary>
    ''' Compares each grid row's Id with every entry of Materials. A row with no match is left
    ''' untouched rather than set to False.
    ''' </summary>
    Private Sub SetSelectedState()
        bInSelectionInit = True
        Dim row As UltraGridRow
        For Each row In m_Grid.Rows
            ' The Id column is hidden but its value can still be read.
            Dim eId As System.Guid = CType(row.Cells("Id").Value, Guid)
            For Each m As Material In Materials
                If m.Id.Equals(eId) Then
                    row.Cells("Member").Value = True
                    Exit For
                End If
            Next
        Next
        bInSelectionInit = False
    End Sub

    Private Sub ToggleGroupBy()
    End Sub

    ''' <summary>
    ''' Acts only on rows in the grid's selection, so nothing changes when no row is selected. The
    ''' context menu disables these actions in that case.
    ''' </summary>
    Private Sub SetSelected(ByVal Action As SetMemberAction)

        Dim row As UltraGridRow
        For Each row In m_Grid.Selected.Rows
            Select Case Action
                Case SetMemberAction.Member, SetMemberAction.NonMember
                    row.Cells("Member").Value = (Action = SetMemberAction.Member)
                Case SetMemberAction.Toggle
                    Dim bVal As Boolean
                    bVal = CBool(row.Cells("Member").Value)
                    row.Cells("Member").Value = Not bVal
            End Select
        Next row

    End Sub

    Private Sub SetSelectedAsMemberToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetSelectedAsMemberToolStripMenuItem.Click
        SetSelected(SetMemberAction.Member)
    End Sub

    Private Sub SetSelectedAsNonMemberToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetSelectedAsNonMemberToolStripMenuItem.Click
        SetSelected(SetMemberAction.NonMember)
    End Sub

    Private Sub ToggleSelectedMemberStateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToggleSelectedMemberStateToolStripMenuItem.Click
        SetSelected(SetMemberAction.Toggle)
    End Sub

    ''' <summary>
    ''' Reads and clears the flag together, so one set of m_CancelSelection blocks at most one
    ''' selection change.
    ''' </summary>
    Private Sub m_Grid_BeforeSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeSelectChangeEventArgs) Handles m_Grid.BeforeSelectChange
        e.Cancel = m_CancelSelection
        m_CancelSelection = False
    End Sub

    ''' <summary>
    ''' Ctrl+A selects every row, the same as the Select All menu item.
    ''' </summary>
    Private Sub m_Grid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles m_Grid.KeyDown
        Dim c As Boolean = e.Control
        Select Case e.KeyCode
            Case Keys.A
                If (c = True) Then
                    CustomUltraGrid1.SelectAll()
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Clicking the Member cell of an already selected row gives every selected row the negation of
    ''' the clicked cell. For example, with three rows selected and the clicked cell False, all
    ''' three become True, even if one was already True.
    ''' </summary>
    Private Sub m_Grid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_Grid.MouseDown
        If (e.Button = Windows.Forms.MouseButtons.Left) Then ' standard selection with left mouse button
            Dim p As New Point(e.X, e.Y)
            Dim element As Infragistics.Win.UIElement = CType(sender, UltraGrid).DisplayLayout.UIElement.ElementFromPoint(p)
            Dim cellUI As CellUIElement = Nothing

            ' Any exception, for instance when no element lies under the point, is swallowed and
            ' leaves cellUI Nothing, so the click is then ignored.
            Try
                cellUI = CType(element.GetAncestor(GetType(CellUIElement)), CellUIElement)
            Catch ex As Exception
            End Try

            If Not cellUI Is Nothing AndAlso cellUI.Row.Selected Then
                If cellUI.Cell.Column.Key = "Member" Then
                    ' While the selected rows are updated, any selection change raised is
                    ' cancelled, so the multi-row selection driving the loop survives. With more
                    ' than one row selected the flag stays set after the loop, so the click's own
                    ' change, which would collapse the selection to the clicked row, is cancelled
                    ' too.
                    m_CancelSelection = True
                    Dim row As UltraGridRow
                    Dim bVal As Boolean
                    ' The new value is taken once, before the loop, because the loop also
                    ' overwrites the clicked cell.
                    bVal = Not CBool(cellUI.Cell.Value)
                    For Each row In m_Grid.Selected.Rows
                        row.Cells("Member").Value = bVal
                    Next
                    m_CancelSelection = m_Grid.Selected.Rows.Count > 1
                End If
            End If
        End If
    End Sub

    Private Sub InvertSelectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InvertSelectionToolStripMenuItem.Click
        CustomUltraGrid1.InvertSelection()
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        CustomUltraGrid1.SelectAll()
    End Sub

    ''' <summary>
    ''' Select All, Invert Selection and Group By need at least one row, and the three membership
    ''' actions need a selection. Select All and Invert Selection are also disabled in grouped view.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

        Dim bEnabled As Boolean = m_Grid.Rows.Count > 0
        SelectAllToolStripMenuItem.Enabled = bEnabled
        InvertSelectionToolStripMenuItem.Enabled = bEnabled
        GroupByMemberNonMemberToolStripMenuItem.Enabled = bEnabled

        bEnabled = m_Grid.Selected.Rows.Count > 0
        SetSelectedAsMemberToolStripMenuItem.Enabled = bEnabled
        SetSelectedAsNonMemberToolStripMenuItem.Enabled = bEnabled
        ToggleSelectedMemberStateToolStripMenuItem.Enabled = bEnabled

        If m_Grid.DisplayLayout.ViewStyleBand = ViewStyleBand.OutlookGroupBy Then
            SelectAllToolStripMenuItem.Enabled = False
            InvertSelectionToolStripMenuItem.Enabled = False
        End If

    End Sub

    Private Sub GroupByMemberNonMemberToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupByMemberNonMemberToolStripMenuItem.Click

        GroupByMemberNonMemberToolStripMenuItem.Checked = Not GroupByMemberNonMemberToolStripMenuItem.Checked
        SetGroupBy(GroupByMemberNonMemberToolStripMenuItem.Checked)
    End Sub
    ''' <summary>
    ''' Turning grouping on clears the selection and adds Member as an ascending group-by sort.
    ''' Turning it off clears every sorted column, including the descending Member sort set in Init,
    ''' so the flat view is no longer ordered by membership.
    ''' </summary>
    Private Sub SetGroupBy(ByVal bGroupby As Boolean)
        If bGroupby Then
            ' clear old selection
            m_Grid.Selected.Rows.Clear()
            ' set group by
            m_Grid.DisplayLayout.ViewStyleBand = ViewStyleBand.OutlookGroupBy
            ' sort is not automatically set when grouping by members
            m_Grid.DisplayLayout.Bands(0).SortedColumns.Add(m_Grid.DisplayLayout.Bands(0).Columns("Member"), False, True)
        Else
            ' set flat view
            m_Grid.DisplayLayout.ViewStyleBand = ViewStyleBand.Vertical
            m_Grid.DisplayLayout.Bands(0).SortedColumns.Clear()
        End If

    End Sub


    Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        UIManager.HTMLHelp.OpenHelpTopic(Me, "10520")
    End Sub

    ''' <summary>
    ''' Runs only when the dialog result is OK. GetAllNonGroupByRows reaches the data rows in
    ''' grouped view too. A listed but unticked material is removed, and a ticked but unlisted one
    ''' is added. Rows whose tick matches their listing are left unchanged.
    ''' </summary>
    Private Sub frmEditPartMatGroupRelations_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            Dim Material, ExistingMaterial As Material
            Dim bIsSelected As Boolean
            Dim row As UltraGridRow
            For Each row In m_Grid.Rows.GetAllNonGroupByRows()
                Material = CType(row.ListObject, Material)


                bIsSelected = CBool(row.Cells("Member").Value)

                ' Check if its already a member
                ExistingMaterial = Me.Materials.Find(Material.Id)

                If Not ExistingMaterial Is Nothing Then
                    ' Not a valid member
                    If Not bIsSelected Then
                        Me.Materials.RemoveFromGroup(ExistingMaterial)
                    End If
                ElseIf bIsSelected Then ' Valid member
                    ' Adds a new Material built from four fields of the grid's object rather than
                    ' the object itself, so the two collections do not share the added entry.
                    Me.Materials.Add(New Material(Material.Id, Material.Name, Material.UserFlag, Material.StandardId))
                End If
            Next row

        End If
    End Sub

#End Region

End Class
