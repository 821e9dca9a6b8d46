Partial Class ProcessTree

    ''' <summary>
    ''' Where dragged steps go among the steps of the target step's process: before the target
    ''' when the point is over its upper half, after it over its lower half. A process node (or no
    ''' node) has no position (-1); the steps are appended to it.
    ''' </summary>
    Private Function GetDropPos(ByVal targetNode As LidorSystems.IntegralUI.Lists.TreeNode, ByVal clientPoint As System.Drawing.Point) As Integer
        If targetNode Is Nothing OrElse targetNode.Parent Is Nothing Then Return -1
        Dim row As System.Windows.Forms.TreeNode = DirectCast(Me, System.Windows.Forms.TreeView).GetNodeAt(clientPoint)
        If row IsNot Nothing AndAlso clientPoint.Y >= row.Bounds.Top + row.Bounds.Height \ 2 Then
            Return targetNode.Index + 1
        End If
        Return targetNode.Index
    End Function

End Class
