' Provides a form whose grid lets the user mark rows as members or non-members through a Boolean
' "Member" column, with an icon-only "Information" column beside it. The constructor adds both
' columns to the first band of the wrapped grid. Context-menu items and a left click on a selected
' row's Member cell change the value on every selected row at once. The m_CancelSelection flag is
' raised in the click handler and consumed by the next BeforeSelectChange, so a click can edit a
' multi-row selection without collapsing it. Grouping by the Member column switches the band to
' OutlookGroupBy view.
Imports Infragistics.Win.UltraWinGrid

Partial Friend Class frmEditRelationshipBase

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		' m_Grid must be assigned before the Grid property is read below, because Grid simply
		' returns this field.
		m_Grid = CustomUltraGrid1.UltraGrid1

		Dim newCol As UltraGridColumn
		' The key "Information" is what InitializeRow uses to find the cell for the icon, and its
		' header caption is empty.
		newCol = Grid.DisplayLayout.Bands(0).Columns.Add("Information", "")
		newCol.Hidden = False
		newCol.Header.Fixed = True
		newCol.Header.Enabled = False
		newCol.AutoSizeMode = ColumnAutoSizeMode.AllRowsInBand
		newCol.Width = 22
		newCol.MaxWidth = 22
		newCol.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.False
		newCol.AllowGroupBy = Infragistics.Win.DefaultableBoolean.False
		newCol.Header.VisiblePosition = 1

		newCol = Grid.DisplayLayout.Bands(0).Columns.Add("Member")
		newCol.DataType = GetType(System.Boolean)
		Try
			' If the resource lookup throws, the literal caption is used instead.
			newCol.Header.Caption = My.Resources.String158
		Catch ex As Exception
			newCol.Header.Caption = "Member"
		End Try
		newCol.Header.Fixed = True
		newCol.AllowGroupBy = Infragistics.Win.DefaultableBoolean.True
		newCol.HiddenWhenGroupBy = Infragistics.Win.DefaultableBoolean.False
		newCol.CellActivation = Activation.AllowEdit
		newCol.Header.VisiblePosition = 2
	End Sub

	Private WithEvents m_Grid As UltraGrid

	''' <summary>
	''' The numeric values matter: SetSelected converts Member and NonMember to Boolean directly, so
	''' 1 becomes True and 0 becomes False.
	''' </summary>
	Private Enum SetMemberAction
		NonMember = 0
		Member = 1
		Toggle = 2
	End Enum
	''' <summary>
	''' Holds for one BeforeSelectChange only, because that handler resets it after applying it.
	''' </summary>
	Private m_CancelSelection As Boolean
	Private Sub SetSelected(ByVal Action As SetMemberAction)
		Dim Row As UltraGridRow
		For Each Row In m_Grid.Selected.Rows
			Select Case Action
				' Toggle must stay in its own case, because CBool(2) would be True.
				Case SetMemberAction.Member, SetMemberAction.NonMember
					Row.Cells("Member").Value = CBool(Action)
				Case SetMemberAction.Toggle
					' Each row flips on its own, so a mixed selection stays mixed, only inverted.
					Row.Cells("Member").Value = Not CBool(Row.Cells("Member").Value)
			End Select
		Next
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
	Private Sub m_Grid_BeforeSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeSelectChangeEventArgs) Handles m_Grid.BeforeSelectChange
		' The flag is consumed after the first event, so only one selection change is cancelled
		' for each time it is set.
		e.Cancel = m_CancelSelection
		m_CancelSelection = False
	End Sub
	Private Sub m_Grid_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles m_Grid.InitializeRow
		e.Row.Cells("Information").Appearance.Image = ImageList1.Images("information")
	End Sub
	Private Sub m_Grid_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles m_Grid.KeyDown
		With e
			Select Case .KeyCode
				Case Keys.A
					If .Control Then CustomUltraGrid1.SelectAll()
			End Select
		End With
	End Sub
	Private Sub m_Grid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_Grid.MouseDown
		If e.Button <> Windows.Forms.MouseButtons.Left Then Return
		Dim Point As New System.Drawing.Point(e.X, e.Y)
		' Client coordinates from the mouse event are resolved to the deepest UI element under the
		' pointer.
		Dim UIElement As Infragistics.Win.UIElement = CType(sender, UltraGrid).DisplayLayout.UIElement.ElementFromPoint(Point)
		Dim CellElement As Infragistics.Win.UltraWinGrid.CellUIElement = Nothing
		' If no element is found, the call throws, the exception is swallowed and CellElement
		' stays Nothing, so the click is ignored.
		Try
			CellElement = CType(UIElement.GetAncestor(GetType(Infragistics.Win.UltraWinGrid.CellUIElement)), Infragistics.Win.UltraWinGrid.CellUIElement)
		Catch ex As Exception
		End Try
		' toggle membership status on click in a selected member cell of a selected row
		If CellElement IsNot Nothing Then
			With CellElement
				If .Row.Selected AndAlso .Cell.Column.Key = "Member" Then
					' Set before the values change, so a selection change raised during the loop
					' is cancelled.
					m_CancelSelection = True
					' The new value comes from the clicked cell alone. For example, if the clicked
					' cell is True, every selected row becomes False, whatever its own value was.
					Dim NewValue As Boolean = Not CBool(.Cell.Value)
					Dim Row As UltraGridRow
					For Each Row In m_Grid.Selected.Rows
						Row.Cells("Member").Value = NewValue
					Next
					' With more than one row selected the flag stays set, so the click's own
					' change, which would collapse the selection to the clicked row, is cancelled.
					m_CancelSelection = m_Grid.Selected.Rows.Count > 1
				End If
			End With
		End If
	End Sub

	Private Sub InvertSelectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InvertSelectionToolStripMenuItem.Click
		CustomUltraGrid1.InvertSelection()
	End Sub
	Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
		CustomUltraGrid1.SelectAll()
	End Sub
	Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
		' HasRows is reused below for the selection count, so the order of these two blocks
		' matters.
		Dim HasRows As Boolean = m_Grid.Rows.Count > 0
		SelectAllToolStripMenuItem.Enabled = HasRows
		InvertSelectionToolStripMenuItem.Enabled = HasRows
		GroupByMemberNonMemberToolStripMenuItem.Enabled = HasRows

		HasRows = m_Grid.Selected.Rows.Count > 0
		SetSelectedAsMemberToolStripMenuItem.Enabled = HasRows
		SetSelectedAsNonMemberToolStripMenuItem.Enabled = HasRows
		ToggleSelectedMemberStateToolStripMenuItem.Enabled = HasRows

		If m_Grid.DisplayLayout.ViewStyleBand = ViewStyleBand.OutlookGroupBy Then
			' cannot select all when group by members present
			SelectAllToolStripMenuItem.Enabled = False
			InvertSelectionToolStripMenuItem.Enabled = False
		End If
	End Sub
	Private Sub GroupByMemberNonMemberToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupByMemberNonMemberToolStripMenuItem.Click
		GroupByMemberNonMemberToolStripMenuItem.Checked = Not GroupByMemberNonMemberToolStripMenuItem.Checked
		SetGroupBy(GroupByMemberNonMemberToolStripMenuItem.Checked)
	End Sub
	Private Sub SetGroupBy(ByVal bGroupby As Boolean)
		If bGroupby Then
			' The selection is cleared before switching to group-by view, matching the menu, which
			' disables select-all and invert while grouped.
			m_Grid.Selected.Rows.Clear()
			m_Grid.DisplayLayout.ViewStyleBand = ViewStyleBand.OutlookGroupBy
			' Sorts ascending by Member and makes it a group-by column. Turning grouping off
			' clears every sorted column, not just this one.
			m_Grid.DisplayLayout.Bands(0).SortedColumns.Add(m_Grid.DisplayLayout.Bands(0).Columns("Member"), False, True)
		Else
			m_Grid.DisplayLayout.ViewStyleBand = ViewStyleBand.Vertical
			m_Grid.DisplayLayout.Bands(0).SortedColumns.Clear()
		End If
	End Sub
	Private m_HelpTopicId As String
	Public Property HelpTopicId() As String
		Get
			Return m_HelpTopicId
		End Get
		Set(ByVal Value As String)
			m_HelpTopicId = Value
		End Set
	End Property
	Public ReadOnly Property Grid() As UltraGrid
		Get
			Return m_Grid
		End Get
	End Property
	Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
		' Opens the topic set through HelpTopicId, which stays Nothing unless the caller assigns
		' it.
		UIManager.HTMLHelp.OpenHelpTopic(Me, HelpTopicId)
	End Sub
End Class
