' A ComboBox that draws each entry itself: construction sets fixed-height owner drawing and double
' buffering, and OnDrawItem treats every entry as an OwnerDrawComboItem, painting its image, if
' any, followed by its Name. The container constructor runs the parameterless one first, then
' registers with the container.
Imports System.Windows.Forms
Imports System.Drawing

<System.Drawing.ToolboxBitmap(GetType(ComboBox)), _
    System.ComponentModel.ToolboxItem(True)> _
Public Class OwnerDrawCombo

    Inherits ComboBox

    Private Components As System.ComponentModel.IContainer
    <System.Diagnostics.DebuggerNonUserCode()> _
   Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    ' Overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Components = New System.ComponentModel.Container
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
        Me.DoubleBuffered = True
    End Sub


#Region "Draw the item!"
    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        ' Index is -1 when there is no item to paint, so nothing is drawn, not even the
        ' background.
        If e.Index = -1 Then Exit Sub

        Dim x As Integer
        Dim y As Integer


        Dim b As SolidBrush
        ' When the reported bounds have zero width, the control is widened to its parent's width.
        If e.Bounds.Width = 0 AndAlso Not Me.Parent Is Nothing Then
            Me.Width = Me.Parent.Width
        End If
        ' Entries must be OwnerDrawComboItem; any other type fails this conversion at run time.
        Dim ITEM As OwnerDrawComboItem = Me.Items.Item(e.Index)
        Select Case e.State And DrawItemState.Selected
            ' Any state carrying the Selected flag gets highlight text; all other states
            ' use ForeColor.
            Case DrawItemState.Selected
                b = SystemBrushes.HighlightText
            Case Else
                b = New SolidBrush(Me.ForeColor)
        End Select
        e.DrawBackground()

        'determine the x,y locations of the image & text
        Dim h As Integer = e.Bounds.Height
        ' Centers a 16-pixel-tall image vertically: Top 40, Height 20 gives y = 42.
        y = e.Bounds.Top + (e.Bounds.Height - 16) \ 2
        ' x holds the vertical text position, centered with FontHeight the same way as y.
        x = e.Bounds.Top + (e.Bounds.Height - Me.FontHeight) \ 2

        'draw the image & text
        If Not ITEM.Image Is Nothing Then
            e.Graphics.DrawImage(ITEM.Image, e.Bounds.Left, y)
            e.Graphics.DrawString(ITEM.Name, e.Font, b, e.Bounds.Left + 16, x)
        Else
            e.Graphics.DrawString(ITEM.Name, e.Font, b, e.Bounds.Left, x)
        End If
        ' The shared system brush must not be disposed; only the brush made here is.
        If b IsNot SystemBrushes.HighlightText Then b.Dispose()

    End Sub

#End Region

End Class
