' A user control that stacks a clickable title bar above a content panel and collapses or expands
' that panel. Most appearance properties are forwarded to the title bar, and the border and
' curvature settings also go to the panel, followed by a repaint. Clicking the title bar flips
' Expanded. That setter either shrinks the panel or the whole control or restores it, sets which
' corners are rounded, and raises AfterExpandedStateChanged. When AutoSize is on, GetPreferredSize
' computes the height from the title bar plus the visible controls in the panel.
Imports System.ComponentModel
Imports System.Windows.Forms


<Serializable(), Designer(GetType(ExpandableGroupBoxControlDesigner)), _
ToolboxBitmap(GetType(GroupBox))> Partial Public Class _
ExpandableGroupBox : Inherits UserControl

        ''' <summary>
        ''' Raised only at the end of the Expanded setter, after a real state change. The EventArgs
        ''' argument is always Nothing.
        ''' </summary>
        Public Event AfterExpandedStateChanged(ByVal Sender As Object, ByVal e As EventArgs)

        Private m_DisableCollapsing As Boolean

        Private m_OriginalHeight As Integer

        Public Sub New()
            MyBase.New()

            InitializeComponent()

            ' The empty Catch silently ends setup at the first failing step, so later steps such
            ' as the title bar sizing are skipped if an earlier one throws.
            Try
                ' initialize
                Me.BorderStyle = BorderStyle.FixedSingle
                Me.BorderColor = Color.Black
                Me.Curvature = 4
                ' Caption's field initializer has already run after MyBase.New, so the title bar
                ' starts with "Expandable Group Box".
                Me.TitleBar.Text = Me.Caption
                ' The title bar rounds only its top corners and the panel only its bottom ones, so
                ' together they draw as one rounded box.
                Me.ExpandableGroupBoxTitleBar1.CurveMode = ExpandableGroupBoxPanel.CornerCurveMode.TopLeft_TopRight
                Me.ExpandableGroupBoxPanel1.CurveMode = ExpandableGroupBoxPanel.CornerCurveMode.BottomRight_BottomLeft

                Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
                Me.DoubleBuffered = True

                ' The title bar is 1.6 times the font height, e.g. a 13-pixel font gives
                ' CInt(20.8) = 21. The minimum size keeps layout from shrinking it below that.
                Me.TitleBar.Height = CInt(Me.Font.Height * 1.6)

                Me.TitleBar.MinimumSize = New Size(0, CInt(Me.Font.Height * 1.6))
            Catch ex As Exception
            End Try

        End Sub



        ' This should return ALL child controls including those nested into children and their children.
        Public ReadOnly Property AllControls() As List(Of Control)
            Get
                ' Only the descendants of Controls(0) are gathered, and Controls(0) itself is not
                ' added. After InitLayout has brought the panel to the front, Controls(0) is the
                ' panel, so the list holds the panel's contents.
                Dim ctrls As New List(Of Control)
                If Me.Controls.Count > 0 Then GetAllControls(Me.Controls(0), ctrls)
                Return ctrls
            End Get
        End Property

        ' Recursively populate a list of controls.
        Private Sub GetAllControls(ByVal Ctrl As Control, ByRef Ctrls As List(Of Control))
            Dim c As Control
            For Each c In Ctrl.Controls
                Ctrls.Add(c)
                If c.Controls.Count > 0 Then
                    GetAllControls(c, Ctrls) ' Add its child controls
                End If
            Next

        End Sub

        Protected Overrides Sub InitLayout()
            Try
                ' BringToFront moves the panel to index 0 of Controls, which sets its docking
                ' order against the title bar and makes it the root that AllControls walks.
                Me.ControlsPanel.BringToFront()
            Catch ex As Exception
            End Try
            MyBase.InitLayout()
        End Sub


        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
        Public ReadOnly Property ControlsPanel() As ExpandableGroupBoxPanel
            Get
                Return Me.ExpandableGroupBoxPanel1
            End Get
        End Property

        <Category("Appearance"), _
        Description("Disable the ability to collapse the box")> _
        Public Property DisableCollapsing() As Boolean
            Get
                Return Me.ExpandableGroupBoxTitleBar1.DisableCollapsing
            End Get
            Set(ByVal value As Boolean)
                ' The flag lives on the title bar, and the invalidate lets it redraw for the new
                ' setting. The Expanded setter reads the flag back through this property.
                Me.ExpandableGroupBoxTitleBar1.DisableCollapsing = value
                Me.ExpandableGroupBoxTitleBar1.Invalidate(True)
            End Set
        End Property

        <Category("Appearance"), Description("The radius of the curve used to paint the corners of the control.")> _
        Public Property Curvature() As Integer
            Get
                Return Me.TitleBar.Curvature
            End Get
            Set(ByVal value As Integer)
                Me.TitleBar.Curvature = value
                ' Both parts get the same radius so their joined corners line up.
                Me.ControlsPanel.Curvature = value
                Me.Invalidate(True)
            End Set
        End Property


        Public Overloads Property BorderStyle() As BorderStyle
            Get
                Return Me.TitleBar.BorderStyle
            End Get
            Set(ByVal value As BorderStyle)
                Me.TitleBar.BorderStyle = value
                Me.ControlsPanel.BorderStyle = value
                Me.Invalidate(True)
            End Set
        End Property

        <Category("Appearance"), Description("The border color used to paint the TitleBar."), _
        DefaultValueAttribute(GetType(Color), "Black")> _
        Public Overloads Property BorderColor() As Color
            Get
                Return Me.TitleBar.BorderColor
            End Get
            Set(ByVal value As Color)
                Me.TitleBar.BorderColor = value
                Me.ControlsPanel.BorderColor = value
                Me.Invalidate(True)
            End Set
        End Property

        Private Sub RefreshControls()
            Me.TitleBar.Invalidate(True)
            Me.ControlsPanel.Invalidate(True)
        End Sub

        <Category("Appearance"), Description("The width of the border used to paint the control.")> _
        Public Overloads Property BorderWidth() As Integer
            Get
                Return Me.TitleBar.BorderWidth
            End Get
            Set(ByVal value As Integer)
                Me.TitleBar.BorderWidth = value
                Me.ControlsPanel.BorderWidth = value
                Me.Invalidate(True)
            End Set
        End Property

        Private ReadOnly Property TitleBar() As ExpandableGroupBoxTitleBar
            Get
                Return Me.ExpandableGroupBoxTitleBar1
            End Get
        End Property

        Public Overloads Property Expanded() As Boolean
            Get

                Return Me.TitleBar.Expanded

            End Get

            Set(ByVal value As Boolean)

                ' While collapsing is disabled, every assignment is ignored, including one that
                ' would expand a collapsed box.
                If Me.DisableCollapsing = True Then Exit Property

                ' An assignment that matches the current state is ignored. This raises no event
                ' and leaves the saved height untouched.
                If Me.TitleBar.Expanded = value Then Exit Property

                Me.ControlsPanel.SuspendLayout()

                Me.TitleBar.SuspendLayout()

                ' Static locals in an instance member are kept per instance. AutoSize is read only
                ' the first time this setter runs past the checks above, so later AutoSize changes
                ' are not seen here.
                Static autoSizeIsEnabled As Boolean = Me.AutoSize
                ' Holds the height from before the last collapse. It is 0 until the first
                ' collapse, so expanding before any collapse sets Height to 0.
                Static expandedHeight As Integer

                Me.TitleBar.Expanded = value


                If autoSizeIsEnabled = True Then

                    If Me.TitleBar.Expanded Then
                        Me.ControlsPanel.AutoSize = autoSizeIsEnabled
                        Me.ControlsPanel.BringToFront()
                    Else
                        ' With auto-size, the panel stops sizing itself and drops to 1 pixel. The
                        ' outer size then follows GetPreferredSize, which leaves the panel out
                        ' when collapsed.
                        Me.ControlsPanel.AutoSize = False
                        Me.ControlsPanel.Height = 1
                    End If

                    Me.TitleBar.Invalidate(True)

                Else
                    If Me.TitleBar.Expanded Then
                        Me.Height = expandedHeight
                        Me.ControlsPanel.BringToFront()
                    Else
                        ' Example: a 200-pixel control with a 21-pixel title bar collapses to 21
                        ' and saves 200; expanding later restores 200.
                        expandedHeight = Me.Height
                        Me.Height = Me.TitleBar.Height
                    End If

                    Me.TitleBar.Invalidate(True)
                End If


                If Me.TitleBar.Expanded = False Then
                    ' A collapsed bar has no panel below it, so all four corners are rounded; when
                    ' expanded, the bottom is left square to join the panel.
                    Me.TitleBar.CurveMode = ExpandableGroupBoxPanel.CornerCurveMode.All
                Else
                    Me.TitleBar.CurveMode = ExpandableGroupBoxPanel.CornerCurveMode.TopLeft_TopRight
                End If

                ' Layout was suspended for both parts, so the size and curve changes above are
                ' applied in one layout pass.
                Me.ControlsPanel.ResumeLayout()

                Me.TitleBar.ResumeLayout()

                RaiseEvent AfterExpandedStateChanged(Me, Nothing)

            End Set

        End Property

        <DefaultValueAttribute(GetType(String), "ExpandableGroupBox"), _
        Description("The title bar text."), Category("TitleBar")> _
        Public Overrides Property Text() As String
            Get
                Try
                    ' Falls through to return "" if reading the title bar throws.
                    Return Me.TitleBar.Text
                Catch ex As Exception
                End Try
                Return ""
            End Get
            Set(ByVal value As String)
                Try
                    ' Change the regular text
                    Me.TitleBar.Text = value
                Catch ex As Exception
                End Try
            End Set
        End Property

        Private Sub ExpandableGroupBoxTitleBar1_Click(sender As System.Object, e As System.EventArgs) Handles ExpandableGroupBoxTitleBar1.Click
            ' Goes through the Expanded setter, so clicks do nothing while collapsing is disabled.
            Expanded = Not Expanded
        End Sub

        ''' <summary>
        ''' Both Caption and Text write to the title bar, but only Caption updates this field. After
        ''' setting Text, Caption still returns the older value.
        ''' </summary>
        Private m_Caption As String = "Expandable Group Box"


        <DefaultValueAttribute(GetType(String), "Expandable Group Box"), _
        Description("The title bar text."), Category("TitleBar")> _
        Public Property Caption() As String
            Get
                Return m_Caption
            End Get
            Set(ByVal value As String)
                m_Caption = value
                Me.TitleBar.Text = value
                Me.Invalidate(True)
            End Set
        End Property

        <Description("The primary background color used to display text and graphics in the TitleBar."), Category("TitleBar")> _
        Public Overloads Property BackColor() As Color
            Get
                Return Me.TitleBar.BackColor
            End Get
            Set(ByVal value As Color)
                Me.TitleBar.BackColor = value
            End Set
        End Property

        <Description("The secondary background color used to paint the TitleBar."), Category("TitleBar")> _
        Public Property BackColor2() As Color
            Get
                Return Me.TitleBar.BackColor2
            End Get
            Set(ByVal value As Color)
                Me.TitleBar.BackColor2 = value
            End Set
        End Property

        <Description("The gradient direction used to paint the TitleBar."), Category("TitleBar")> _
        Public Property GradientMode() As ExpandableGroupBoxPanel.LinearGradientMode
            Get
                Return Me.TitleBar.GradientMode
            End Get
            Set(ByVal value As ExpandableGroupBoxPanel.LinearGradientMode)
                Me.TitleBar.GradientMode = value
                ' A repaint is forced only in the designer; at run time the title bar is expected
                ' to handle it.
                If Me.DesignMode = True Then Me.Invalidate()
            End Set
        End Property

        <Description("The collapsed image."), Category("TitleBar")> _
        Public Property CollapsedImage() As Image
            Get
                Return Me.TitleBar.CollapsedImage
            End Get
            Set(ByVal value As Image)
                Me.TitleBar.CollapsedImage = value
            End Set
        End Property

        <Description("The expanded image."), Category("TitleBar")> _
        Public Property ExpandedImage() As Image
            Get
                Return Me.TitleBar.ExpandedImage
            End Get
            Set(ByVal value As Image)
                Me.TitleBar.ExpandedImage = value
            End Set
        End Property


        ''' <summary>
        ''' Example with AutoSize on and expanded: title bar 21, padding 3 and 3, and visible
        ''' children 20 and 30 give 21+3+3+1 = 28, then 28+24+34 = 86, minus 4 = 82. With no visible
        ''' children the 4 is still subtracted, giving 24. Collapsed, the height is just the title
        ''' bar's. The width is always the proposed width.
        ''' </summary>
        Public Overrides Function GetPreferredSize(ByVal proposedSize As Size) As Size

            Dim s As Size = MyBase.GetPreferredSize(proposedSize)

            If (Me.AutoSize = True) Then

                ' get height of title bar
                Dim height As Integer = Me.ExpandableGroupBoxTitleBar1.Height

                If Me.Expanded Then

                    ' add padding + 1
                    height = height + Me.Padding.Top + Me.Padding.Bottom + 1

                    Dim ctrl As Control
                    ' loop through Controls
                    For Each ctrl In Me.ExpandableGroupBoxPanel1.Controls
                        ' check if visible
                        If ctrl.Visible Then
                            ' add height of control + 4 (margin of controls panel)
                            height = height + ctrl.Height + 4
                        End If
                    Next
                    ' remove margin
                    height = height - 4

                End If

                ' assign s
                s = New Size(proposedSize.Width, height)
            End If

            ' Without AutoSize, the base size is returned unchanged.
            Return s

        End Function

    End Class
