' Draws a horizontal divider line across a user control. OnPaint fills a band LineWidth pixels
' tall, centred vertically, in LineColor. Setting either property invalidates the control so that
' it repaints. The preferred height is fixed at 5 pixels.
Namespace TechControls
<System.ComponentModel.ToolboxItem(True), ToolboxBitmap(GetType(TextBox))> _
Public Class TechParameterSeperator
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.DoubleBuffered = True
        ' FixedHeight keeps the height from following automatic sizing, and ResizeRedraw repaints
        ' the whole control on resize so the line stays centred.
        Me.SetStyle(ControlStyles.FixedHeight, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Dim rect As Rectangle = Me.DisplayRectangle
        ' The band is centred vertically in the display rectangle, so a 1-pixel line in a 5-pixel
        ' control is drawn 2 pixels down.
        rect.Height = Me.LineWidth ' Height of separator.
        Call Infragistics.Win.DrawUtility.AdjustVAlign(Infragistics.Win.VAlign.Middle, rect, Me.DisplayRectangle)

        Using solidBrush As New SolidBrush(Me.LineColor)
            e.Graphics.FillRectangle(solidBrush, rect)
        End Using
    End Sub

    Private m_LineColor As System.Drawing.Color = Color.Black
    Public Property LineColor() As System.Drawing.Color
        Get
            Return m_LineColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            m_LineColor = value
            Me.Invalidate()
        End Set
    End Property

    Private m_LineWidth As Integer = 1
    Public Property LineWidth() As Integer
        Get
            Return m_LineWidth
        End Get
        Set(ByVal value As Integer)
            m_LineWidth = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The height is always 5 and the proposed width is passed through unchanged.
    ''' </summary>
    Public Overrides Function GetPreferredSize(ByVal proposedSize As System.Drawing.Size) As System.Drawing.Size
        Dim prefSize As Size = proposedSize
        prefSize.Height = 5
        Return prefSize
    End Function

End Class
End Namespace
