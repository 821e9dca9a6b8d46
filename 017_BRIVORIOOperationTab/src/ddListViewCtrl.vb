' Builds a single-column list of unique names that the user reorders by dragging rows. ItemDrag
' starts a move with a text payload, and DragEnter accepts it as a move. DragDrop pulls the
' selected rows out and reinserts them next to m_CurrentDropRow, above or below it as m_DropBefore
' says. InsertItem and AddItem both refuse a name that is already present, and GetItems reads the
' current order back as plain strings.
Imports System.Windows.Forms
Imports System.Drawing

Partial Friend Class ddListViewCtrl : Inherits ListView
    '-------------------------------------------------------------------------------
    Private m_CurrentDropRow As ListViewItem = Nothing
    ''' <summary>
    ''' True places dropped rows above m_CurrentDropRow, False places them below it; DragDrop reads
    ''' both fields.
    ''' </summary>
    Private m_DropBefore As Boolean
    Private m_InvalidateRect As Rectangle

    '------------------------------------------------------------------------------
    Public Sub New()
        MyBase.New
        ' Details view with one column, no header and full-row selection makes the control look
        ' like a list box. DragOver is wired with AddHandler, while the other events use Handles
        ' clauses.
        View = Windows.Forms.View.Details
        Columns.Add("Name")
        FullRowSelect = True
        HideSelection = False
        HeaderStyle = ColumnHeaderStyle.None
        AllowDrop = True
        AddHandler Me.DragOver, AddressOf ddListViewCtrl_DragOver
    End Sub

    '-------------------------------------------------------------------------------
    Public Function InsertItem(ByVal Index As Integer, ByVal Name As String) As ListViewItem
        ' Returns Nothing for a duplicate name, so callers must check the result before using it.
        ' Names are compared with case-sensitive String.Equals.
        If (ContainsItem(Name)) Then Return Nothing
        Dim NewItem As ListViewItem = New ListViewItem
        NewItem.Text = Name
        Return Items.Insert(Index, NewItem)
    End Function

    '-------------------------------------------------------------------------------
    Public Sub AddItem(ByVal Name As String)
        If (ContainsItem(Name)) Then Return
        Dim NewItem As ListViewItem = New ListViewItem
        NewItem.Text = Name
        Items.Add(NewItem)
    End Sub

    '-------------------------------------------------------------------------------
    Private Function ContainsItem(ByVal Name As String) As Boolean
        ' A linear scan over every row on each insert, so adding n items costs O(n squared)
        ' comparisons.
        Dim Index As Integer
        For Index = 0 To Items.Count() - 1
            If Items(Index).Text.Equals(Name) Then
                Return True
            End If
        Next Index
        Return False
    End Function

    '-------------------------------------------------------------------------------
    Public Function GetItems() As System.Collections.Specialized.StringCollection
        ' Names are returned in the current display order, which reflects any drag reordering.
        Dim RetList As System.Collections.Specialized.StringCollection = New System.Collections.Specialized.StringCollection
        Dim Index As Integer
        For Index = 0 To Items.Count() - 1
            RetList.Add(Items(Index).Text)
        Next Index
        Return RetList
    End Function


    '-------------------------------------------------------------------------------
    Private Sub ddListViewCtrl_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        ' The selected rows are copied first, then removed, and the insert index is computed from
        ' the drop row's position after removal. They are then reinserted from last to first at
        ' that one index, which keeps their original order. Example: rows A-F with B and C
        ' selected, dropped below E: after removal A D E F, E is at 2, so the index is 3. C goes
        ' in at 3, then B at 3, giving A D E B C F.
        Dim InsertIndex As Integer
        Dim MovingItems As List(Of ListViewItem) = New List(Of ListViewItem)
        For Each Item As ListViewItem In SelectedItems
            MovingItems.Add(Item)
        Next Item
        For Each Item As ListViewItem In SelectedItems
            Items.RemoveAt(Item.Index)
        Next Item
        If m_DropBefore = True Then
            InsertIndex = m_CurrentDropRow.Index
        Else
            InsertIndex = m_CurrentDropRow.Index + 1
        End If
        If InsertIndex < 0 Then InsertIndex = 0
        ' An index past the last row becomes Count, which appends the moved rows at the end.
        If InsertIndex > (Items.Count - 1) Then InsertIndex = Items.Count
        Dim MyIndex As Integer
        For MyIndex = MovingItems.Count() - 1 To 0 Step -1
            ' The moved rows were removed above, so their names no longer count as duplicates and
            ' InsertItem returns a real item here.
            Dim NewItem As ListViewItem = InsertItem(InsertIndex, MovingItems(MyIndex).Text)
            NewItem.EnsureVisible()
            NewItem.Selected = True
        Next
    End Sub

    '-------------------------------------------------------------------------------
    Private Function GetOrderedSelectedItems() As List(Of ListViewItem)
        Dim SelectedItems As List(Of ListViewItem) = New List(Of ListViewItem)
        For Each Item As ListViewItem In Items
            If Item.Selected Then
                SelectedItems.Add(Item)
            End If
        Next
    End Function

    '-------------------------------------------------------------------------------
    Private Sub ddListViewCtrl_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        ' Every drag entering the control is offered as a move, whatever data it carries.
        e.Effect = DragDropEffects.Move
    End Sub

    '-------------------------------------------------------------------------------
    Public Property BottomItem() As ListViewItem
        Get
            ' Scans from TopItem and keeps the last row whose bounds lie wholly inside the client
            ' area, so a partly visible row at the bottom is not counted. An empty list gives
            ' Nothing.
            Dim RetItem As ListViewItem = Nothing
            If Not (TopItem Is Nothing) Then
                For Index As Integer = TopItem.Index To Items.Count() - 1
                    If Me.ClientRectangle.Contains(Items(Index).Bounds) Then
                        RetItem = Items(Index)
                    End If
                Next Index
            End If
            Return RetItem
        End Get
        Set(ByVal value As ListViewItem)
            Try
                ' Setting the property only scrolls the row into view. A Nothing value throws here
                ' and is ignored.
                value.EnsureVisible()
            Catch ex As Exception
                ' dont care
            End Try
        End Set
    End Property

    '------------------------------------------------------------------------------
    Private Sub ddListViewCtrl_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles Me.ItemDrag
        ' Start the drag
        DoDragDrop("REORDER", DragDropEffects.Move)
    End Sub

    '------------------------------------------------------------------------------
    Private Sub ddListViewCtrl_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' End Drag by invalidating
        Invalidate()
    End Sub

    '------------------------------------------------------------------------------
    Private Sub ddListViewCtrl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Set the Column size
        If Scrollable = True Then
            ' With scrolling on, the column width leaves room for the vertical scroll bar plus 4
            ' pixels, so the single column fits inside the visible width.
            Columns(0).Width = Width - SystemInformation.VerticalScrollBarWidth - 4
        Else
            ' Without scrolling, the column takes the full control width.
            Columns(0).Width = Width
        End If
    End Sub

End Class
