''' <summary>
''' Wraps an ImageComboViewer built from the given items so it can sit in a ToolStripDropDown, and
''' passes the viewer's ImageComboItemClick and CancelViewing events on unchanged, keeping the
''' viewer as sender. ToolStripControlHost calls OnSubscribeControlEvents and
''' OnUnsubscribeControlEvents for the hosted control, and these overrides attach and detach the
''' relaying handlers there. The cast to ImageComboViewer holds because the constructor passes only
''' that control type. The item list is read only to build the viewer.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Public Class ImageComboToolStripHost
    Inherits ToolStripControlHost

    Event ImageComboItemClick(ByVal sender As Object, ByVal e As ImageComboItemEventArgs)
    Event CancelViewing(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Sub New(ByRef ImageComboItems As System.Collections.Generic.List(Of ImageComboItem))
        MyBase.New(New ImageComboViewer(ImageComboItems))
    End Sub

    Protected Overrides Sub OnSubscribeControlEvents(ByVal control As System.Windows.Forms.Control)
        MyBase.OnSubscribeControlEvents(control)
        Dim PDV As ImageComboViewer = CType(Me.Control, ImageComboViewer)
        AddHandler PDV.ImageComboItemClick, AddressOf Me.OnImageComboItemClick
        AddHandler PDV.CancelViewing, AddressOf Me.OnCancelViewing
    End Sub

    Protected Overrides Sub OnUnsubscribeControlEvents(ByVal control As System.Windows.Forms.Control)
        MyBase.OnUnsubscribeControlEvents(control)
        Dim PDV As ImageComboViewer = CType(Me.Control, ImageComboViewer)
        RemoveHandler PDV.ImageComboItemClick, AddressOf Me.OnImageComboItemClick
        RemoveHandler PDV.CancelViewing, AddressOf Me.OnCancelViewing
    End Sub

    Private Sub OnImageComboItemClick(ByVal sender As Object, ByVal e As ImageComboItemEventArgs)
        RaiseEvent ImageComboItemClick(sender, e)
    End Sub

    Private Sub OnCancelViewing(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent CancelViewing(sender, e)
    End Sub

End Class
