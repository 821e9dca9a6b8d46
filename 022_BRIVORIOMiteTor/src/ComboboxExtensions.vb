' Widens a ComboBox drop-down to fit its longest item text, measured in the control's font; with
' items present it only grows, and with no items it resets to the control's width.
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports System.Drawing

Module ComboboxExtensions
    <Extension()> Public Sub AutoSizeDropDownWidth(sender As ComboBox)
        If sender.Items.Count = 0 Then
            sender.DropDownWidth = sender.Width
            Exit Sub
        End If
        Dim items As Object = New Object(sender.Items.Count - 1) {}
        sender.Items.CopyTo(items, 0)

        Using grf As Graphics = sender.CreateGraphics
            Dim maxWidth As Integer = sender.DropDownWidth
            For Each item As Object In items
                ' MeasureString returns a Single and Convert.ToInt32 rounds it to the nearest
                ' integer, so 120.4 becomes 120 and text may clip by a fraction of a pixel.
                Dim width As Integer = Convert.ToInt32(grf.MeasureString(item.ToString, sender.Font).Width)
                If width > maxWidth Then maxWidth = width
            Next

            If maxWidth > sender.DropDownWidth Then
                sender.DropDownWidth = maxWidth
            End If
        End Using
    End Sub
End Module
