' Wraps a ParameterEnumIconViewer so it can be placed in a ToolStripDropDown, and passes the
' viewer's tile click and cancel events on under the same names.
Imports System.ComponentModel
Namespace TechControls
    <ToolboxItem(False)> _
    Friend Class ParameterEnumToolStripHost
        Inherits ToolStripControlHost

        Public Event ParameterEnumitemClick(ByVal sender As Object, ByVal e As ParameterEnumItemEventArgs)
        Public Event CancelViewing(ByVal sender As Object, ByVal e As EventArgs)
        ''' <summary>
        ''' The viewer is built here from the items and the column count, so the host holds it from
        ''' the start.
        ''' </summary>
        Public Sub New(ByRef TechParameterEnumItems As List(Of ParameterEnumItem), ByVal ImageColumns As Integer)
            MyBase.New(New ParameterEnumIconViewer(TechParameterEnumItems, ImageColumns))
        End Sub


        ''' <summary>
        ''' ToolStripControlHost calls this when the control is attached, so the forwarding handlers
        ''' are in place before any tile can be clicked; the unsubscribe override below removes the
        ''' same pair.
        ''' </summary>
        Protected Overrides Sub OnSubscribeControlEvents(ByVal control As System.Windows.Forms.Control)
            MyBase.OnSubscribeControlEvents(control)

            Dim ipv As ParameterEnumIconViewer = DirectCast(Me.Control, ParameterEnumIconViewer)
            AddHandler ipv.ParameterEnumitemClick, AddressOf OnParameterEnumItemClick
            AddHandler ipv.CancelViewing, AddressOf OnCancelViewing
        End Sub

        Protected Overrides Sub OnUnsubscribeControlEvents(ByVal control As System.Windows.Forms.Control)
            MyBase.OnUnsubscribeControlEvents(control)

            Dim ipv As ParameterEnumIconViewer = DirectCast(Me.Control, ParameterEnumIconViewer)
            RemoveHandler ipv.ParameterEnumitemClick, AddressOf OnParameterEnumItemClick
            RemoveHandler ipv.CancelViewing, AddressOf OnCancelViewing
        End Sub
        ''' <summary>
        ''' The sender is passed through unchanged, so for a click it is the tile panel rather than
        ''' the viewer.
        ''' </summary>
        Private Sub OnParameterEnumItemClick(ByVal sender As Object, ByVal e As ParameterEnumItemEventArgs)
            RaiseEvent ParameterEnumitemClick(sender, e)
        End Sub
        Private Sub OnCancelViewing(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent CancelViewing(sender, e)
        End Sub

    End Class
End Namespace
