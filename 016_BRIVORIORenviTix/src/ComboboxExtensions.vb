''' <summary>
''' Widens a combo box's drop-down so the widest item text fits, measuring each item's ToString with
''' the control's font. With items present the width only grows, starting from the current
''' DropDownWidth. An empty list instead resets the width to the control's own width.
''' </summary>
Friend Module ComboboxExtensions
    Public Sub AutoSizeDropDownWidth(ByVal sender As ComboBox)
        If sender.Items.Count = 0 Then
            sender.dropdownWidth = sender.Width
            Exit Sub
        End If
        Dim val(sender.Items.Count - 1) As Object
        sender.Items.CopyTo(val, 0)
        Using g As System.Drawing.Graphics = sender.CreateGraphics
            Dim iWidth As Integer = sender.DropDownWidth
            For Each o As Object In val
                Dim w As Integer = Convert.ToInt32(g.MeasureString(o.ToString, sender.Font).Width)
                If w > iWidth Then
                    iWidth = w
                End If
            Next

            If iWidth > sender.DropDownWidth Then
                sender.DropDownWidth = iWidth
            End If
        End Using
    End Sub
End Module
