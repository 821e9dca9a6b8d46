Imports System.ComponentModel
Imports System.Drawing.Drawing2D
<ToolboxItem(False), _
System.Serializable()> _
Partial Public Class ExpandableGroupBoxPanel

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
      ' MyClass.New runs this class's own parameterless constructor, so styles and defaults are in
      ' place before the control joins the container.
      MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

  Public Sub New()
    MyBase.New()

    ' This call is required by the Windows.Forms Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call
    SetDefaultControlStyles()
    ' Must run after SetDefaultControlStyles: the base control only accepts a Transparent
    ' BackColor once SupportsTransparentBackColor is set.
    customInitialisation()


  End Sub

  Private Sub customInitialisation()
    SuspendLayout()
    ' The base BackColor stays Transparent so the parent shows outside the rounded path. The
    ' shadowed BackColor below only feeds the gradient fill.
    MyBase.BackColor = System.Drawing.Color.Transparent
    m_BorderStyle = Windows.Forms.BorderStyle.None
    ResumeLayout(False)

  End Sub

  ''' <summary>
  ''' Hidden from the property grid. It passes straight through to the base Dock.
  ''' </summary>
  <Browsable(False)> _
Public Overrides Property Dock() As System.Windows.Forms.DockStyle
    Get
      Dock = MyBase.Dock
    End Get
    Set(ByVal Value As System.Windows.Forms.DockStyle)
      MyBase.Dock = Value

    End Set
  End Property

#Region "Properties"
#Region "CurveMode"
  ''' <summary>
  ''' Specifies options for curve modes.
  ''' </summary>
  <Flags()> _
  Public Enum CornerCurveMode
    'Summary:
    '     The entire rectangular area is displayed.
    None = 0
    '
    ' Summary:
    '     The top-left corner is rounded when displaying the control.
    TopLeft = 1
    '
    ' Summary:
    '     The top-right corner is rounded when displaying the control.
    TopRight = 2
    '
    ' Summary:
    '     The top-left and top-right corner are rounded when displaying the control.
    TopLeft_TopRight = 3
    '
    ' Summary:
    '     The bottom-left corner is rounded when displaying the control.
    BottomLeft = 4
    '
    ' Summary:
    '     The top-left and bottom-left corner are rounded when displaying the control.
    TopLeft_BottomLeft = 5
    '
    ' Summary:
    '     The top-right and bottom-left corner are rounded when displaying the control.
    TopRight_BottomLeft = 6
    '
    ' Summary:
    '     The top-left, top-right and bottom-left corner are rounded when displaying
    '     the control.
    TopLeft_TopRight_BottomLeft = 7
    '
    ' Summary:
    '     The bottom-right corner is rounded when displaying the control.
    BottomRight = 8
    '
    ' Summary:
    '     The bottom-right and top-left corners are rounded when displaying the control.
    BottomRight_TopLeft = 9
    '
    ' Summary:
    '     The top-right and bottom-right corners is rounded when displaying the control.
    BottomRight_TopRight = 10
    '
    ' Summary:
    '     The top-left, top-right, bottom-right corners is rounded when displaying
    '     the control.
    BottomRight_TopLeft_TopRight = 11
    '
    ' Summary:
    '     The bottom-right and bottom-left corners is rounded when displaying the control.
    BottomRight_BottomLeft = 12
    '
    ' Summary:
    '     The bottom-right, bottom-left, top-left corners is rounded when displaying
    '     the control.
    BottomRight_TopLeft_BottomLeft = 13
    '
    ' Summary:
    '     The bottom-right, bottom-left, top-right corners is rounded when displaying
    '     the control.
    BottomRight_TopRight_BottomLeft = 14
    '
    ' Summary:
    '     All corners are rounded when displaying the control.
    All = 15
  End Enum

  ''' <summary>
  ''' Each flag bit is one corner, and the named combinations are their sums, e.g. TopLeft (1) +
  ''' BottomRight (8) = BottomRight_TopLeft (9).
  ''' </summary>
  Private m_CurveMode As CornerCurveMode

  <DefaultValue(GetType(ExpandableGroupBoxPanel.CornerCurveMode), "All"), _
  Description("The style of the curves to be drawn on the control."), _
  Category("Appearance")> _
Friend Property CurveMode() As ExpandableGroupBoxPanel.CornerCurveMode
    Get
      Return m_CurveMode
    End Get
    Set(ByVal Value As ExpandableGroupBoxPanel.CornerCurveMode)
      m_CurveMode = Value
      ' Only repainted at design time. At run time the new value appears on the next paint.
      If MyBase.DesignMode Then
        Invalidate()
      End If
    End Set
  End Property

#End Region

#Region "BackColor"

  ''' <summary>
  ''' Start colour of the gradient, or the solid fill when GradientMode is None.
  ''' </summary>
  Private m_BackColor1 As Color = SystemColors.Window

  <Category("Appearance"), _
   DefaultValue(GetType(Color), "Window"), _
   Description("The primary background color used to display text and graphics in the control.")> _
  Public Shadows Property BackColor() As Color
    Get
      Return m_BackColor1
    End Get
    Set(ByVal Value As Color)
      m_BackColor1 = Value
      If MyBase.DesignMode Then
        Invalidate()
      End If
    End Set
  End Property

#End Region

#Region "BackColor2"

  ''' <summary>
  ''' Used only when GradientMode is not None.
  ''' </summary>
  Private m_BackColor2 As Color = SystemColors.Window

  <Category("Appearance"), _
   DefaultValue(GetType(Color), "Window"), _
   Description("The secondary background color used to paint the control.")> _
  Public Property BackColor2() As Color
    Get
      Return m_BackColor2
    End Get
    Set(ByVal Value As Color)
      m_BackColor2 = Value
      If MyBase.DesignMode Then
        Invalidate()
      End If
    End Set
  End Property

#End Region

#Region "GradientMode"
  ''' <summary>
  ''' Specifies the gradient mode.
  ''' </summary>
  ''' <remarks>Syncronized with System.Drawing.Drawing2D.LinearGradientMode</remarks>
  Public Enum LinearGradientMode
    ' Summary:
    '     A gradient that transitions from left to right.
    Horizontal = 0
    '
    ' Summary:
    '     A gradient that transitions from top to bottom.
    Vertical = 1
    '
    ' Summary:
    '     A gradient that transitions from upper left to lower right.
    ForwardDiagonal = 2
    '
    ' Summary:
    '     A gradient that transitions from upper right to lower left.
    BackwardDiagonal = 3
    '
    ' Summary:
    '     No gradient.
    None = 4
    '
    ' Summary:
    '     The property's default: no gradient.
    [Default] = None

  End Enum
  ''' <summary>
  ''' Values 0 to 3 must keep matching System.Drawing.Drawing2D.LinearGradientMode because
  ''' OnPaintBackground casts them directly. None (4) has no counterpart and is handled before the
  ''' cast.
  ''' </summary>
  Private m_GradientMode As LinearGradientMode = LinearGradientMode.None

  <DefaultValue(GetType(ExpandableGroupBoxPanel.LinearGradientMode), "None"), _
  Description("The gradient direction used to paint the control."), _
  Category("Appearance")> _
  Public Property GradientMode() As LinearGradientMode
    Get
      Return m_GradientMode
    End Get
    Set(ByVal Value As LinearGradientMode)
      m_GradientMode = Value
      If MyBase.DesignMode Then
        Invalidate()
      End If
    End Set
  End Property

#End Region

#Region "BorderStyle"
  Private m_BorderStyle As Windows.Forms.BorderStyle = Windows.Forms.BorderStyle.None

  <Category("Appearance"), _
   DefaultValue(GetType(Windows.Forms.BorderStyle), "None"), _
   Description("The border style used to paint the control.")> _
Friend Shadows Property BorderStyle() As Windows.Forms.BorderStyle
    Get
      Return m_BorderStyle
    End Get
    Set(ByVal Value As Windows.Forms.BorderStyle)
      m_BorderStyle = Value
      Invalidate()

    End Set
  End Property

#End Region

#Region "BorderColor"
  Private m_BorderColor As Color = SystemColors.WindowFrame

  <Category("Appearance"), _
   DefaultValue(GetType(Color), "WindowFrame"), _
   Description("The border color used to paint the control.")> _
  Friend Property BorderColor() As Color
    Get
      Return m_BorderColor
    End Get
    Set(ByVal Value As Color)
      m_BorderColor = Value
      Invalidate()
    End Set
  End Property

#End Region

#Region "BorderWidth"

  ''' <summary>
  ''' Pen width for FixedSingle. Above 1, GetPath insets the outline by half this width.
  ''' </summary>
  Private m_BorderWidth As Integer = 1

  <Category("Appearance"), _
   DefaultValue(GetType(Integer), "1"), _
   Description("The width of the border used to paint the control.")> _
Friend Property BorderWidth() As Integer
    Get
      Return m_BorderWidth
    End Get
    Set(ByVal Value As Integer)
      m_BorderWidth = Value
      If MyBase.DesignMode Then
        Invalidate()
      End If
    End Set
  End Property

#End Region

#Region "Curvature"

  Private m_Curvature As Integer = 0

  <Category("Appearance"), _
   DefaultValue(GetType(Integer), "0"), _
   Description("The radius of the curve used to paint the corners of the control.")> _
    Friend Property Curvature() As Integer
    Get
      Return m_Curvature
    End Get
    Set(ByVal Value As Integer)
      m_Curvature = Value
      Invalidate()
    End Set
  End Property

  ''' <summary>
  ''' Clamps Curvature to half the client width and half the client height, so a corner arc of
  ''' diameter 2 × curve fits. Example: Curvature 20 on 31x17 gives 15.5 → 15, then 8.5 → 8. Returns
  ''' 0 when Curvature is 0 or less.
  ''' </summary>
  Private ReadOnly Property AdjustedCurve() As Integer
    Get
      Dim crvVal As Integer = 0

      'Control can't have a curvature less than 0
      If (Curvature > 0) Then

        If (m_Curvature > Me.ClientRectangle.Width / 2) Then
          crvVal = ExpandableGroupBoxPanel.DoubleToInt(Me.ClientRectangle.Width / 2)
        Else
          crvVal = m_Curvature
        End If

        'Curvature cannot be bigger than the client rectangle height
        If (crvVal > Me.ClientRectangle.Height / 2) Then
          crvVal = ExpandableGroupBoxPanel.DoubleToInt(Me.ClientRectangle.Height / 2)
        End If

      End If

      Return crvVal
    End Get
  End Property

#End Region
#End Region


  ''' <summary>
  ''' The path depends on the size, so ResizeRedraw repaints on every resize. UserPaint lets
  ''' OnPaintBackground do the drawing.
  ''' </summary>
  Private Sub SetDefaultControlStyles()
    Me.SetStyle(ControlStyles.DoubleBuffer, True)
    Me.SetStyle(ControlStyles.AllPaintingInWmPaint, False)
    Me.SetStyle(ControlStyles.ResizeRedraw, True)
    Me.SetStyle(ControlStyles.UserPaint, True)
    Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
  End Sub

  ''' <summary>
  ''' OnPaintBackground override for custom rendering
  ''' </summary>
  ''' <param name="e">PaintEventArgs</param>
  Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)

    If Not (Me.Visible) Then
      Return
    End If
    ' The base paints the transparent background first. The path fill then goes over it, leaving
    ' the area outside the rounded corners showing the parent.
    MyBase.OnPaintBackground(e)

    e.Graphics.SmoothingMode = SmoothingMode.AntiAlias

    Dim path As GraphicsPath = GetPath()
    Dim brush As LinearGradientBrush
    Dim rect As Rectangle = Me.ClientRectangle
    ' LinearGradientBrush rejects a rectangle with zero width or height, so an empty control gets
    ' 1 pixel in that direction.
    If (Me.ClientRectangle.Width = 0) Then rect.Width = rect.Width + 1
    If (Me.ClientRectangle.Height = 0) Then rect.Height = rect.Height + 1

    If (m_GradientMode = LinearGradientMode.None) Then
      ' The same colour at both ends gives a solid fill. The Vertical direction then has no
      ' visible effect.
      brush = New LinearGradientBrush(rect, m_BackColor1, m_BackColor1, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
    Else
      brush = New LinearGradientBrush(rect, m_BackColor1, m_BackColor2, CType(m_GradientMode, System.Drawing.Drawing2D.LinearGradientMode))
    End If
    e.Graphics.FillPath(brush, path)
    brush.Dispose()

    Select Case m_BorderStyle
      Case BorderStyle.FixedSingle
        Dim pen As New Pen(m_BorderColor, m_BorderWidth)
        e.Graphics.DrawPath(pen, path)
        pen.Dispose()

      Case BorderStyle.Fixed3D
        ' The 3D border is always square. GetPath also ignores curvature for Fixed3D.
        DrawBorder3D(e.Graphics, Me.ClientRectangle)

      Case BorderStyle.None
        ' Nothing to draw
    End Select

    brush.Dispose()
    path.Dispose()

  End Sub


  ''' <summary>
  ''' Gets the graphics path for the control
  ''' </summary>
  ''' <returns>Path</returns>
  ''' <remarks>This path is used for drawing, 
  ''' clipping (region) and hit testing on the control.</remarks>
  Protected Function GetPath() As GraphicsPath

    ' The caller owns the returned path and must dispose it.
    Dim path As New GraphicsPath

    If (m_BorderStyle = BorderStyle.Fixed3D) Then
      path.AddRectangle(Me.ClientRectangle)
    Else
      Try
        Dim crvVal As Integer = 0
        Dim rect As Rectangle = Me.ClientRectangle
        Dim offset As Integer = 0

        Select Case m_BorderStyle
          Case BorderStyle.FixedSingle
            If (m_BorderWidth > 1) Then
              ' The offset keeps a thick pen's stroke inside the control, e.g. BorderWidth 5 gives
              ' 2.5 → 2.
              offset = ExpandableGroupBoxPanel.DoubleToInt(BorderWidth / 2)
            End If
            crvVal = Me.AdjustedCurve

          Case BorderStyle.Fixed3D

          Case BorderStyle.None
            crvVal = Me.AdjustedCurve

        End Select

        If (crvVal = 0) Then
          If (BorderWidth = 1) Then
            'Create a Rectangle path 1 pixel smaller otherwise the right/bottom lines wont
            'have a matching pixel with our path
            path.AddRectangle(New Rectangle(rect.X, rect.Y, rect.Width - BorderWidth, rect.Height - BorderWidth))
          Else
            ' Shrinks every side by offset, e.g. 100x50 with offset 2 becomes 96x46 at 2,2.
            path.AddRectangle(Rectangle.Inflate(rect, -offset, -offset))
          End If

        Else

          ' These are right and bottom coordinates, not sizes. The -1 keeps the last pixel inside
          ' the client area, e.g. width 100 with offset 2 puts the right edge at 97.
          Dim width As Integer = rect.Width - 1 - (offset)
          Dim height As Integer = rect.Height - 1 - (offset)
          ' Corners not in CurveMode get a 1-pixel arc, which draws as a square corner. The arcs
          ' go clockwise from the top-right corner, and the path joins consecutive arcs with
          ' straight edges.
          Dim arcDiameter As Integer = 1

          If ((Me.CurveMode And CornerCurveMode.TopRight) = CornerCurveMode.TopRight) Then
            arcDiameter = crvVal * 2
          Else
            arcDiameter = 1
          End If
          path.AddArc(width - arcDiameter, offset, arcDiameter, arcDiameter, 270, 90)

          If ((Me.CurveMode And CornerCurveMode.BottomRight) = CornerCurveMode.BottomRight) Then
            arcDiameter = crvVal * 2
          Else
            arcDiameter = 1
          End If
          path.AddArc(width - arcDiameter, height - arcDiameter, arcDiameter, arcDiameter, 0, 90)

          If ((Me.CurveMode And CornerCurveMode.BottomLeft) = CornerCurveMode.BottomLeft) Then
            arcDiameter = crvVal * 2
          Else
            arcDiameter = 1
          End If
          path.AddArc(offset, height - arcDiameter, arcDiameter, arcDiameter, 90, 90)

          If ((Me.CurveMode And CornerCurveMode.TopLeft) = CornerCurveMode.TopLeft) Then
            arcDiameter = crvVal * 2
          Else
            arcDiameter = 1
          End If
          path.AddArc(offset, offset, arcDiameter, arcDiameter, 180, 90)
          ' Closes the top edge, from the end of the top-left arc back to the start of the
          ' top-right arc.
          path.CloseFigure()

        End If

      Catch ex As System.Exception
        ' Make sure we add something to the path even in error condition
        path.AddRectangle(Me.ClientRectangle)

      End Try

    End If

    Return path

  End Function

  ''' <summary>
  ''' Draws a LiteBorder3D
  ''' </summary>
  Public Shared Sub DrawBorder3D(ByVal graphics As Graphics, ByVal rectangle As Rectangle)

    ' Default smoothing keeps the 1-pixel lines crisp, and the caller's Graphics is left in that
    ' mode. Width and Height serve as far coordinates, so the rectangle is expected to start at
    ' 0,0 as ClientRectangle does.
    graphics.SmoothingMode = SmoothingMode.Default

    ' Dark lines on the top and left and light lines on the bottom and right give a sunken look.
    graphics.DrawLine(SystemPens.ControlDark, rectangle.X, rectangle.Y, rectangle.Width - 1, rectangle.Y)
    graphics.DrawLine(SystemPens.ControlDark, rectangle.X, rectangle.Y, rectangle.X, rectangle.Height - 1)
    graphics.DrawLine(SystemPens.ControlDarkDark, rectangle.X + 1, rectangle.Y + 1, rectangle.Width - 1, rectangle.Y + 1)
    graphics.DrawLine(SystemPens.ControlDarkDark, rectangle.X + 1, rectangle.Y + 1, rectangle.X + 1, rectangle.Height - 1)

    graphics.DrawLine(SystemPens.ControlLight, rectangle.X + 1, rectangle.Height - 2, rectangle.Width - 2, rectangle.Height - 2)
    graphics.DrawLine(SystemPens.ControlLight, rectangle.Width - 2, rectangle.Y + 1, rectangle.Width - 2, rectangle.Height - 2)
    graphics.DrawLine(SystemPens.ControlLightLight, rectangle.X, rectangle.Height - 1, rectangle.Width - 1, rectangle.Height - 1)
    graphics.DrawLine(SystemPens.ControlLightLight, rectangle.Width - 1, rectangle.Y, rectangle.Width - 1, rectangle.Height - 1)

  End Sub ' DrawBorder3D


  ''' <summary>
  ''' Rounds toward negative infinity, e.g. 7.5 → 7 and -2.5 → -3. NaN, infinity or values outside
  ''' the Integer range throw.
  ''' </summary>
  Public Shared Function DoubleToInt(ByVal value As System.Double) As Integer
    Return Decimal.ToInt32(Decimal.Floor(Decimal.Parse(value.ToString)))
  End Function

End Class
