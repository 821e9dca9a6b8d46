''' <summary>
''' While rows are dragged over the list: the row under the mouse and its half give the drop place,
''' which a line marks.
''' </summary>
Partial Friend Class ddListViewCtrl

    Private Sub ddListViewCtrl_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        e.Effect = DragDropEffects.Move
        If Items.Count = 0 Then Exit Sub
        Dim P As Point = PointToClient(New Point(e.X, e.Y))
        Dim Item As ListViewItem = GetItemAt(P.X, P.Y)
        If Item Is Nothing Then
            ' Below the last row: after it.
            Item = Items(Items.Count - 1)
            m_DropBefore = False
        Else
            m_DropBefore = P.Y < Item.Bounds.Top + Item.Bounds.Height \ 2
        End If
        m_CurrentDropRow = Item

        Invalidate(m_InvalidateRect)
        Update()
        Dim Y As Integer = If(m_DropBefore, Item.Bounds.Top, Item.Bounds.Bottom)
        m_InvalidateRect = New Rectangle(0, Y - 2, Width, 4)
        Using G As Graphics = CreateGraphics()
            G.DrawLine(Pens.Black, 0, Y, Width, Y)
        End Using
    End Sub

End Class
