' Paints a title bar that shows an expand or collapse image on the left, chosen by Expanded,
' followed by Text in black, with both centred vertically. When DisableCollapsing is set, no image
' is drawn and the text starts 5 pixels further left. When no image has been assigned, each image
' falls back to the "Expand" or "Collapse" entry of ImageList2, and assigning an image resizes the
' bar to fit it.
Imports System.ComponentModel
<ToolboxItem(False), _
System.Serializable()> _
Partial Public Class ExpandableGroupBoxTitleBar

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
      MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

Dim m_Expanded As Boolean = True

''' <summary>
''' This value only picks which image OnPaint draws; setting it does not call Invalidate, so the
''' change shows on the next repaint.
''' </summary>
Friend Property Expanded() As Boolean

  Get
    Return m_Expanded
  End Get
  Set(ByVal value As Boolean)
    m_Expanded = value
  End Set
End Property

Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
  MyBase.OnPaint(e)
  Dim indicatorX As Integer = Me.Bounds.X + 5 + (Me.Curvature / 2)
  Dim textX As Integer
  If Me.DisableCollapsing = False Then
   textX = Me.Bounds.X + 5 + (Me.Curvature / 2)
  Else
   textX = Me.Bounds.X + (Me.Curvature / 2)
  End If

  ' Here / yields a Double, which VB rounds to the nearest Integer with ties to even: Height 24
  ' and Font.Height 13 give 12 - 6.5 = 5.5, so textY is 6.
  Dim textY As Integer = ((Me.Height / 2) - (Me.Font.Height / 2))
  Dim indicatorY As Integer
  If Me.Expanded Then
   If Me.DisableCollapsing = False Then
    If Me.ExpandedImage IsNot Nothing Then
     indicatorY = (Me.Height / 2) - (Me.ExpandedImage.Height / 2)

     ' When an image is drawn, the text starts 5 pixels after the image's right edge instead of at
     ' the default textX.
     textX = indicatorX + Me.ExpandedImage.Width + 5
     e.Graphics.DrawImage(Me.ExpandedImage, indicatorX, indicatorY)
    End If
   End If
  Else
   If Me.DisableCollapsing = False Then
    If Me.CollapsedImage IsNot Nothing Then
     indicatorY = (Me.Height / 2) - (Me.CollapsedImage.Height / 2)

     textX = indicatorX + Me.CollapsedImage.Width + 5
     e.Graphics.DrawImage(Me.CollapsedImage, indicatorX, indicatorY)
    End If
   End If
  End If

  e.Graphics.DrawString(Me.Text, Me.Font, Brushes.Black, textX, textY)
 End Sub

 Private m_DisableCollapsing As Boolean
 Public Property DisableCollapsing() As Boolean
  Get
   Return m_DisableCollapsing
  End Get
  Set(ByVal value As Boolean)
   m_DisableCollapsing = value
  End Set
 End Property
 Private m_CollapsedImage As Image
 <Description("The collapsed image."), Category("Appearance")> _
 Public Property CollapsedImage() As Image
  Get
   If m_CollapsedImage Is Nothing Then
    m_CollapsedImage = Me.ImageList2.Images.Item("Expand")
   End If

   Return m_CollapsedImage
  End Get
  Set(ByVal value As Image)
   m_CollapsedImage = value
   If m_CollapsedImage IsNot Nothing Then
    ' Sets the bar to 1.1 times the image height, rounded: a 16-pixel image gives 17.6, so Height
    ' becomes 18.
    Me.Height = m_CollapsedImage.Height * 1.1
   End If
  End Set
 End Property
 Dim m_ExpandedImage As Image
 <Description("The expanded image."), Category("Appearance")> _
 Public Property ExpandedImage() As Image
  Get
   If m_ExpandedImage Is Nothing Then
    m_ExpandedImage = Me.ImageList2.Images.Item("Collapse")
   End If
   Return m_ExpandedImage
  End Get
  Set(ByVal value As Image)
   m_ExpandedImage = value
   If m_ExpandedImage IsNot Nothing Then
    ' Whichever of the two images was assigned last decides the height.
    Me.Height = m_ExpandedImage.Height * 1.1
   End If
  End Set
 End Property

End Class
