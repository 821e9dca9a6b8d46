''' <summary>
''' Class ComboboxExtensions
''' </summary>
Module ComboboxExtensions
    ''' <summary>
    ''' Automatics the size drop down width.
    ''' </summary>
    ''' <param name="sender">The sender.</param>
    Public Sub AutoSizeDropDownWidth(ByVal sender As ComboBox)
        ' With no items the drop-down width simply matches the control's width.
        If sender.Items.Count = 0 Then
            sender.DropDownWidth = sender.Width
            Return
        End If
        Dim t(sender.Items.Count - 1) As Object
        sender.Items.CopyTo(t, 0)
        Using g = sender.CreateGraphics
            ' The search starts at the current DropDownWidth, so the width can only grow and never
            ' shrinks here.
            Dim maxW As Integer = sender.DropDownWidth
            For Each o As Object In t
                ' Each item's ToString text is measured in the combo's font, and the fractional
                ' width is rounded to an integer.
                Dim curW As Integer = Convert.ToInt32(g.MeasureString(o.ToString(), sender.Font).Width)
                If curW > maxW Then maxW = curW
            Next
            If maxW > sender.DropDownWidth Then sender.DropDownWidth = maxW
        End Using
    End Sub
End Module
