Imports System.ComponentModel
Imports BRIVORIO.KBMDAL.Collections.SpeedsFeeds
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Member editor of the material conditions of one material class. The grid lists every condition
''' of the standard; the caller's collection holds the class's conditions and is changed in place
''' on OK. The caller saves it, which links or unlinks each condition and the class.
''' </summary>
Friend Class frmEditPartMatCondRelations
#Region "Methods"
    ''' <summary>
    ''' Member and NonMember set every selected row to the same value, worked out as Action =
    ''' Member, while Toggle flips each row's own value; only the names are compared.
    ''' </summary>
    Private Enum SetMemberAction
        [Member] = 1
        NonMember = 0
        Toggle = 2
    End Enum
#End Region
#Region "private member"
    ''' <summary>
    ''' The grid's data source: every condition of the standard. Its objects never go into the
    ''' caller's collection; FormClosing adds new MaterialCondition objects built from them.
    ''' </summary>
    Private m_AllMaterialConditions As MaterialConditions
    Private m_MaterialConditions As MaterialConditions
#End Region
#Region "Contructor"
    Friend Sub New(ByVal MaterialConditions As MaterialConditions, ByVal StandardId As System.Guid)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The caller's collection is kept by reference and changed in place on OK.
        m_MaterialConditions = MaterialConditions
        m_AllMaterialConditions = New MaterialConditions
        ' The grid lists every condition of the standard, whether or not it is a member.
        m_AllMaterialConditions.FillByStandard(StandardId)
        ' Init binds the grid and reads its rows, so it must run after FillByStandard has filled
        ' the list.
        Init()

    End Sub
#End Region
#Region "Init"
    Private Sub Init()

        ' Grid configuration
        CustomUltraGrid1.AllowColumnChooser = False
        CustomUltraGrid1.AllowGroupBy = False
        ' m_Grid is declared WithEvents, so this assignment is what connects the
        ' BeforeSelectChange, KeyDown and MouseDown handlers to the inner grid.
        m_Grid = CustomUltraGrid1.Grid

        ' Unbound column: membership lives only in the grid cells until OK.
        Dim column As UltraGridColumn
        column = m_Grid.DisplayLayout.Bands(0).Columns.Add("Member")
        column.DataType = GetType(Boolean)
        m_Grid.DataSource = m_AllMaterialConditions

        m_Grid.DisplayLayout.GroupByBox.Hidden = True
        m_Grid.DisplayLayout.Override.AllowColMoving = AllowColMoving.NotAllowed

        With m_Grid.DisplayLayout.Bands(0)

            ' These columns are only hidden, so SetSelectedState can still read each row's Id
            ' cell.
            .Columns("Id").Hidden = True
            .Columns("State").Hidden = True
            .Columns("StandardId").Hidden = True
            .Columns("Tag").Hidden = True

            .Columns("Member").Header.Caption = My.Resources.String158
            .Columns("Name").Header.Caption = My.Resources.String80

            .Columns("Member").Header.Fixed = True
            .Columns("Name").AllowGroupBy = Infragistics.Win.DefaultableBoolean.False
            ' Group-by is allowed on Member alone so that SetGroupBy can group on it, and the
            ' checkbox column stays visible inside the groups.
            .Columns("Member").AllowGroupBy = Infragistics.Win.DefaultableBoolean.True
            .Columns("Member").HiddenWhenGroupBy = Infragistics.Win.DefaultableBoolean.False
            .Columns("Member").CellActivation = Activation.AllowEdit

        End With

        m_Grid.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False

        ' This must run after DataSource is set, because it walks m_Grid.Rows.
        SetSelectedState()

        ' Members first
        m_Grid.DisplayLayout.Bands(0).SortedColumns.Add(m_Grid.DisplayLayout.Bands(0).Columns("Member"), True, False)
    End Sub
#End Region
#Region "Public part"
    ''' <summary>
    ''' Both properties return the same collection objects the form works on, not copies.
    ''' </summary>
    Public ReadOnly Property AllMaterialConditions() As MaterialConditions
        Get
            Return m_AllMaterialConditions
        End Get
    End Property
    Public ReadOnly Property MaterialConditions() As MaterialConditions
        Get
            Return m_MaterialConditions
        End Get
    End Property
#End Region
#Region "Private Part"
    Private m_CancelSelection As Boolean
    Private WithEvents m_Grid As Infragistics.Win.UltraWinGrid.UltraGrid

    ''' <summary>
    ''' Only member rows get True; the other Member cells are never set, and CBool of an unset cell
    ''' is False, so toggles and FormClosing treat them as non-members. Membership is matched by Id
    ''' through Find.
    ''' </summary>
    Private Sub SetSelectedState()
        Dim row As UltraGridRow
        For Each row In m_Grid.Rows
            Dim eId As System.Guid = CType(row.Cells("Id").Value, Guid)
            If Not MaterialConditions.Find(eId) Is Nothing Then
                row.Cells("Member").Value = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only selected rows change, so with no selection nothing happens; the context menu disables
    ''' these items in that case. Example: two selected rows holding True and False become False and
    ''' True with Toggle, and both True with Member.
    ''' </summary>
    Private Sub SetSelected(ByVal Action As SetMemberAction)

        Dim row As UltraGridRow
        For Each row In m_Grid.Selected.Rows
            Select Case Action
                Case SetMemberAction.Member, SetMemberAction.NonMember
                    row.Cells("Member").Value = (Action = SetMemberAction.Member)
                Case SetMemberAction.Toggle
                    row.Cells("Member").Value = Not CBool(row.Cells("Member").Value)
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
    ''' The flag blocks exactly one selection change and then clears itself, so the next click
    ''' selects normally.
    ''' </summary>
    Private Sub m_Grid_BeforeSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeSelectChangeEventArgs) Handles m_Grid.BeforeSelectChange
        e.Cancel = m_CancelSelection
        m_CancelSelection = False
    End Sub

    Private Sub m_Grid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles m_Grid.KeyDown
        ' Ctrl+A selects every row, the same as the Select All menu item.
        If e.KeyCode = Keys.A AndAlso e.Control Then
            CustomUltraGrid1.SelectAll()
        End If
    End Sub

    Private Sub m_Grid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_Grid.MouseDown
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            Dim p As New Point(e.X, e.Y)
            Dim element As Infragistics.Win.UIElement = CType(sender, UltraGrid).DisplayLayout.UIElement.ElementFromPoint(p)
            Dim cellUI As CellUIElement = Nothing

            ' Any exception while looking for the cell leaves cellUI as Nothing, so the click goes
            ' on as an ordinary selection click.
            Try
                cellUI = CType(element.GetAncestor(GetType(CellUIElement)), CellUIElement)
            Catch ex As Exception
            End Try

            ' A click on the Member cell of a selected row sets all selected rows to the inverse
            ' of the clicked cell.
            If Not cellUI Is Nothing AndAlso cellUI.Row.Selected Then
                If cellUI.Cell.Column.Key = "Member" Then
                    m_CancelSelection = True
                    ' Example: three rows are selected and the clicked cell is True, so all three
                    ' become False, including rows whose cells were already False.
                    Dim bVal As Boolean = Not CBool(cellUI.Cell.Value)
                    For Each row As UltraGridRow In m_Grid.Selected.Rows
                        row.Cells("Member").Value = bVal
                    Next
                    ' With more than one row selected the flag stays set, so the click's own
                    ' change, which would collapse the selection to the clicked row, is cancelled.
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

    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

        ' Select All, Invert and grouping need at least one row, and the set and toggle items need
        ' a selection. In the grouped view, Select All and Invert are turned off.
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
        ' Checked is flipped first, and SetGroupBy then follows the new checked state.
        GroupByMemberNonMemberToolStripMenuItem.Checked = Not GroupByMemberNonMemberToolStripMenuItem.Checked
        SetGroupBy(GroupByMemberNonMemberToolStripMenuItem.Checked)
    End Sub

    Private Sub SetGroupBy(ByVal bGroupby As Boolean)
        If bGroupby Then
            ' The selection is cleared before the view switches to grouped rows; Add(column,
            ' False, True) sorts Member in ascending order and groups on it.
            m_Grid.Selected.Rows.Clear()
            m_Grid.DisplayLayout.ViewStyleBand = ViewStyleBand.OutlookGroupBy
            m_Grid.DisplayLayout.Bands(0).SortedColumns.Add(m_Grid.DisplayLayout.Bands(0).Columns("Member"), False, True)
        Else
            m_Grid.DisplayLayout.ViewStyleBand = ViewStyleBand.Vertical
            ' Clearing the sort also drops the members-first sort set in Init, so after ungrouping
            ' the rows are no longer ordered by Member.
            m_Grid.DisplayLayout.Bands(0).SortedColumns.Clear()
        End If
    End Sub

    Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        UIManager.HTMLHelp.OpenHelpTopic(Me, "10519")
    End Sub

    Private Sub frmEditPartMatCondRelations_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Membership is written back only on OK. Cancel leaves the caller's collection untouched.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            ' GetAllNonGroupByRows reaches the data rows even inside groups; in the grouped view
            ' m_Grid.Rows holds only the group rows.
            For Each row As UltraGridRow In m_Grid.Rows.GetAllNonGroupByRows()
                Dim Condition As MaterialCondition = CType(row.ListObject, MaterialCondition)
                Dim bIsSelected As Boolean = CBool(row.Cells("Member").Value)
                ' Membership is checked by Id in the caller's collection, not by object identity,
                ' because the grid's objects are separate instances.
                Dim ExistingCondition As MaterialCondition = Me.MaterialConditions.Find(Condition.Id)

                ' An unchecked member loses its link to the class; a checked condition that is
                ' not yet a member is added, and saving links it to the class.
                If Not ExistingCondition Is Nothing Then
                    If Not bIsSelected Then
                        Me.MaterialConditions.RemoveFromGroup(ExistingCondition)
                    End If
                ElseIf bIsSelected Then
                    ' A new MaterialCondition is built from Id, Name and StandardId, so the
                    ' caller's collection shares no objects with the grid's list.
                    Me.MaterialConditions.Add(New MaterialCondition(Condition.Id, Condition.Name, Condition.StandardId))
                End If
            Next row
        End If
    End Sub

#End Region

End Class
