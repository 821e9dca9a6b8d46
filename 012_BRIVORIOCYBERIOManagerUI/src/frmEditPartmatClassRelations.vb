' Lets the user choose which material classes belong to one material condition under a given
' standard. The grid is bound to the classes loaded by FillByStandard and gains an unbound Boolean
' "Member" column. Its ticks start from the classes linked to the condition, and the user changes
' them with the context menu, Ctrl+A and clicks in the Member column. Two shared flags drive this:
' m_CancelSelection lets MouseDown keep a multi-row selection alive through BeforeSelectChange.
' Nothing is stored until the form closes with DialogResult OK, when FormClosing turns each row's
' tick into an add or delete of a part material group.
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports System.Windows.Forms
Imports System.ComponentModel

Friend Class frmEditPartmatClassRelations

#Region " FELDER AND KONSTANTEN "

    Private WithEvents m_Grid As Infragistics.Win.UltraWinGrid.UltraGrid
    Private m_CurrentMaterialConditions As BRIVORIO.KBMDAL.Collections.SpeedsFeeds.MaterialConditions
    Private m_MatCond As BRIVORIO.KBMDAL.Collections.SpeedsFeeds.MaterialCondition
    Private m_MatStdId As Guid
    Private m_MatClass As BRIVORIO.KBMDAL.Collections.SpeedsFeeds.MaterialClass
    Private m_AllMaterialClasses As BRIVORIO.KBMDAL.Collections.SpeedsFeeds.MaterialClasses
    Private m_MaterialClasses As BRIVORIO.KBMDAL.Collections.SpeedsFeeds.MaterialClasses
    Private bInSelectionInit As Boolean = False
    ''' <summary>
    ''' One-shot flag read by BeforeSelectChange: when True, the next selection change is cancelled
    ''' and the flag is cleared again.
    ''' </summary>
    Private m_CancelSelection As Boolean
#End Region

#Region " KONSTRUKTOR, INITIALIZATION, DISPOSE "

    ''' <summary>
    ''' CurrentMatCond must not be Nothing, because its Id is read here and again in FormClosing.
    ''' </summary>
    Friend Sub New(ByRef CurrentMaterialConditions As BRIVORIO.KBMDAL.Collections.SpeedsFeeds.MaterialConditions, _
                ByVal CurrentMatClass As BRIVORIO.KBMDAL.Collections.SpeedsFeeds.MaterialClass, _
                ByVal CurrentMatCond As BRIVORIO.KBMDAL.Collections.SpeedsFeeds.MaterialCondition, ByVal StandardId As Guid)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_MatStdId = StandardId
        m_MatCond = CurrentMatCond
        m_MatClass = CurrentMatClass
        m_CurrentMaterialConditions = CurrentMaterialConditions

        m_MaterialClasses = New BRIVORIO.KBMDAL.Collections.SpeedsFeeds.MaterialClasses
        ' Classes already linked to this condition under the standard; SetSelectedState compares
        ' grid rows against this set to set the starting ticks.
        m_MaterialClasses.FillbyCondition_Standard(m_MatCond.Id, StandardId)

        m_AllMaterialClasses = New BRIVORIO.KBMDAL.Collections.SpeedsFeeds.MaterialClasses
        m_AllMaterialClasses.FillByStandard(StandardId)

        ' Init must run after both collections are filled, because it binds the grid to
        ' m_AllMaterialClasses and SetSelectedState reads m_MaterialClasses.
        Init()

    End Sub

    Private Sub Init()

        Me.CustomUltraGrid1.AllowColumnChooser = False
        Me.CustomUltraGrid1.AllowGroupBy = False

        Me.m_Grid = CustomUltraGrid1.Grid
        ' Member is not a property of the bound objects, so it exists only in the grid. Typing it
        ' as Boolean lets the cell work as a checkbox, and later code reads its value with CBool.
        Dim MemberColumn As UltraGridColumn = m_Grid.DisplayLayout.Bands(0).Columns.Add("Member")
        MemberColumn.DataType = GetType(Boolean)
        m_Grid.DataSource = m_AllMaterialClasses

        m_Grid.DisplayLayout.GroupByBox.Hidden = True
        m_Grid.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed

        'set selected row and columns of grid
        'and hide unneeded columns

        With m_Grid.DisplayLayout.Bands(0)

            ' Id is only hidden, not removed, because SetSelectedState and the saved rows still
            ' match on it.
            .Columns("Id").Hidden = True
            .Columns("State").Hidden = True
            .Columns("StandardId").Hidden = True
            .Columns("DataSource").Hidden = True
            .Columns("Tag").Hidden = True

            .Columns("Member").Header.Caption = My.Resources.String158
            .Columns("Name").Header.Caption = My.Resources.String80

            .Columns("Member").Header.Fixed = True
            .Columns("Name").AllowGroupBy = Infragistics.Win.DefaultableBoolean.False
            .Columns("Member").AllowGroupBy = Infragistics.Win.DefaultableBoolean.True
            .Columns("Member").HiddenWhenGroupBy = Infragistics.Win.DefaultableBoolean.False
            .Columns("Member").CellActivation = Activation.AllowEdit

        End With

        m_Grid.DisplayLayout.Override.RowSelectors = DefaultableBoolean.False

        'set row selection

        SetSelectedState()
        ' Runs after SetSelectedState so the sort sees the starting ticks. Sorting descending
        ' without grouping puts ticked (True) rows above unticked ones.
        m_Grid.DisplayLayout.Bands(0).SortedColumns.Add(m_Grid.DisplayLayout.Bands(0).Columns("Member"), True, False)

    End Sub

#End Region

#Region "EIGENSCHAFTEN"

    Public ReadOnly Property AllMaterialClasses() As BRIVORIO.KBMDAL.Collections.SpeedsFeeds.MaterialClasses
        Get
            Return m_AllMaterialClasses
        End Get
    End Property

    Public ReadOnly Property MaterialClasses() As BRIVORIO.KBMDAL.Collections.SpeedsFeeds.MaterialClasses
        Get
            Return m_MaterialClasses
        End Get
    End Property

#End Region

#Region "FUNKTIONEN"

    Private Sub m_Grid_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles m_Grid.AfterSelectChange

    End Sub

    ''' <summary>
    ''' For each grid row, the inner loop scans the linked classes for a matching Id. Only matches
    ''' are ticked; Exit For leaves just the inner loop, so every row is still visited.
    ''' </summary>
    Private Sub SetSelectedState()
        bInSelectionInit = True
        Dim CurrentRow As UltraGridRow

        For Each CurrentRow In m_Grid.Rows
            Dim mMatClassId As Guid = CurrentRow.Cells("Id").Value
            For Each mClass As BRIVORIO.KBMDAL.Collections.SpeedsFeeds.MaterialClass In MaterialClasses
                If (mClass.Id.Equals(mMatClassId)) Then
                    CurrentRow.Cells("Member").Value = True
                    Exit For
                End If
            Next
        Next

        bInSelectionInit = False

    End Sub

    ''' <summary>
    ''' Values are chosen so that CBool(Action) gives True for Member (1) and False for NonMember
    ''' (0). Toggle is handled on its own, since CBool(2) would also be True.
    ''' </summary>
    Private Enum SetMemberAction
        Member = 1
        NonMember = 0
        Toggle = 2
    End Enum

    ''' <summary>
    ''' Applies the action to every selected row and does nothing when no row is selected.
    ''' ContextMenuStrip1_Opening disables the three menu items in that case.
    ''' </summary>
    Private Sub SetSelected(ByVal Action As SetMemberAction)
        Dim CurrentMatClassRow As UltraGridRow

        For Each CurrentMatClassRow In m_Grid.Selected.Rows
            Select Case Action
                Case SetMemberAction.NonMember, SetMemberAction.Member
                    CurrentMatClassRow.Cells("Member").Value = CBool(Action)
                Case SetMemberAction.Toggle
                    ' Each row is flipped on its own, so a selection with two ticked rows and one
                    ' unticked row ends up with one ticked and two unticked.
                    CurrentMatClassRow.Cells("Member").Value = Not CBool(CurrentMatClassRow.Cells("Member").Value)
            End Select
        Next

    End Sub

    Private Sub SetSelectedAsMemberToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetSelectedAsMemberToolStripMenuItem.Click
        SetSelected(SetMemberAction.Member)
    End Sub

    Private Sub SetSelectedAsNonMemberToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetSelectedAsNonMemberToolStripMenuItem.Click
        SetSelected(SetMemberAction.NonMember)
    End Sub

    Private Sub ToggleSelectedMemberStateToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToggleSelectedMemberStateToolStripMenuItem.Click
        SetSelected(SetMemberAction.Toggle)
    End Sub


    ''' <summary>
    ''' Consumes the flag, so at most one selection change is suppressed per setting by MouseDown.
    ''' </summary>
    Private Sub m_Grid_BeforeSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeSelectChangeEventArgs) Handles m_Grid.BeforeSelectChange
        e.Cancel = m_CancelSelection
        m_CancelSelection = False
    End Sub

    ''' <summary>
    ''' Ctrl+A is sent to the wrapper control's SelectAll, the same call the Select All menu item
    ''' makes.
    ''' </summary>
    Private Sub m_Grid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles m_Grid.KeyDown
        Dim CtrlKey As Boolean = e.Control
        Select Case e.KeyCode
            Case Keys.A
                If CtrlKey Then
                    CustomUltraGrid1.SelectAll()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Only a left click on the Member cell of a row that is already selected is handled here. Any
    ''' other click falls through to normal grid selection.
    ''' </summary>
    Private Sub m_Grid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_Grid.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim cellUI As CellUIElement
            Dim uiElement As UIElement
            Dim clickPoint As New Point(e.X, e.Y)
            ' Hit-tests the click position against the grid's UI element tree to find the element
            ' under the pointer.
            uiElement = DirectCast(sender, UltraGrid).DisplayLayout.UIElement.ElementFromPoint(clickPoint)
            cellUI = Nothing
            Try
                cellUI = CType(uiElement.GetAncestor(GetType(CellUIElement)), CellUIElement)
            Catch ex As Exception
                'try..catch block needed to avoid exception at run time 
                'in case that the user clicked where there is no grid marginal area
            End Try
            ' cellUI stays Nothing when the click is not inside a cell, for example on a header or
            ' empty space.
            If cellUI IsNot Nothing Then
                If cellUI.Row.Selected AndAlso cellUI.Cell.Column.Key = "Member" Then
                    ' The flag is set while the loop below writes values, so a selection change
                    ' raised during those writes is cancelled and the multi-row selection
                    ' survives. With more than one row selected it stays set after the loop, so
                    ' the click's own change, which would collapse the selection, is cancelled too.
                    m_CancelSelection = True
                    ' Every selected row gets the opposite of the clicked cell's value. For
                    ' example, if the clicked row is ticked and three rows are selected, all three
                    ' become unticked, including any that were already unticked.
                    Dim m_Value As Boolean = Not CBool(cellUI.Cell.Value)
                    Dim CurrentMatClassRow As UltraGridRow

                    For Each CurrentMatClassRow In m_Grid.Selected.Rows
                        CurrentMatClassRow.Cells("Member").Value = m_Value
                    Next
                    m_CancelSelection = m_Grid.Selected.Rows.Count > 1
                End If
            End If
        End If
    End Sub
#End Region

    Private Sub InvertSelectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InvertSelectionToolStripMenuItem.Click
        Me.CustomUltraGrid1.InvertSelection()
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        Me.CustomUltraGrid1.SelectAll()
    End Sub

    ''' <summary>
    ''' Items are enabled each time the menu opens. Whole-grid actions need at least one row; the
    ''' Set and Toggle items need at least one selected row.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Dim bGridHasRows As Boolean = m_Grid.Rows.Count > 0
        SelectAllToolStripMenuItem.Enabled = bGridHasRows
        InvertSelectionToolStripMenuItem.Enabled = bGridHasRows
        GroupByMemberNonMemberToolStripMenuItem.Enabled = bGridHasRows

        bGridHasRows = m_Grid.Selected.Rows.Count > 0
        SetSelectedAsMemberToolStripMenuItem.Enabled = bGridHasRows
        SetSelectedAsNonMemberToolStripMenuItem.Enabled = bGridHasRows
        ToggleSelectedMemberStateToolStripMenuItem.Enabled = bGridHasRows

        ' In group-by view, Select All and Invert Selection are switched off even when rows exist.
        If m_Grid.DisplayLayout.ViewStyleBand = ViewStyleBand.OutlookGroupBy Then
            SelectAllToolStripMenuItem.Enabled = False
            InvertSelectionToolStripMenuItem.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The menu item's Checked state holds the current grouping mode, and each click flips it.
    ''' </summary>
    Private Sub GroupByMemberNonMemberToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupByMemberNonMemberToolStripMenuItem.Click
        GroupByMemberNonMemberToolStripMenuItem.Checked = Not GroupByMemberNonMemberToolStripMenuItem.Checked
        SetGroupBy(GroupByMemberNonMemberToolStripMenuItem.Checked)
    End Sub

    ''' <summary>
    ''' Before grouping is turned on, the selection is cleared and Member is added as an ascending
    ''' group-by column. Turning grouping off clears every sorted column, which also removes the
    ''' descending Member sort set in Init.
    ''' </summary>
    Private Sub SetGroupBy(ByVal bGroupby As Boolean)
        If bGroupby = True Then
            m_Grid.Selected.Rows.Clear()
            m_Grid.DisplayLayout.ViewStyleBand = ViewStyleBand.OutlookGroupBy
            m_Grid.DisplayLayout.Bands(0).SortedColumns.Add(m_Grid.DisplayLayout.Bands(0).Columns("Member"), False, True)
        Else
            m_Grid.DisplayLayout.ViewStyleBand = ViewStyleBand.Basic
            m_Grid.DisplayLayout.Bands(0).SortedColumns.Clear()
        End If

    End Sub

    Private Sub ButtonHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        UIManager.HTMLHelp.OpenHelpTopic(Me, "10518")
    End Sub

    Private Sub frmEditPartmatClassRelations_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        If (Me.DialogResult = Windows.Forms.DialogResult.OK) Then


            Dim FindMatGroup As New BRIVORIO.KBMDAL.Collections.SpeedsFeeds.SpeedFeedUtilities

            ' GetAllNonGroupByRows skips group header rows, so only data rows are visited even
            ' when the grid is grouped by Member.
            For Each Row As UltraGridRow In m_Grid.Rows.GetAllNonGroupByRows()
                ' ListObject is the MaterialClass object bound to the row, and its Id identifies
                ' the class in the calls below.
                Dim MatClass As BRIVORIO.KBMDAL.Collections.SpeedsFeeds.MaterialClass = Row.ListObject
                Dim bIsMember As Boolean = CBool(Row.Cells("Member").Value)
                If bIsMember Then
                    Dim elem As Guid = FindMatGroup.GetPartMaterialGroupId(MatClass.Id, m_MatCond.Id, m_MatStdId)
                    ' Comparing the Guid with Nothing tests for Guid.Empty. A group is added only
                    ' when the lookup returns the empty Guid, so an existing link is never added
                    ' twice.
                    If (elem.Equals(Nothing) = True) Then
                        FindMatGroup.AddPartMaterialGroup(MatClass.Id, m_MatCond.Id, m_MatStdId)
                    End If
                Else
                    ' The delete runs for every unticked row, whether or not a link existed, and
                    ' it takes no standard id.
                    FindMatGroup.DeletePartMaterialGroup(MatClass.Id, m_MatCond.Id)
                End If
            Next

        End If


    End Sub
End Class
