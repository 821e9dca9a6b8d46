' A collapsible panel whose title bar is a check editor: its Checked state is the Expanded state,
' and the children below it are placed by a FlowLayoutEngine that is told which control is the
' caption. When AutoSize is on, GetPreferredSize makes the height the title bar alone when
' collapsed, or the title bar plus the visible children and gaps when expanded. Toggling the title
' bar runs CheckedChanged, which relays out the parent, may scroll the grandparent, puts the
' cursor back and raises ExpandableChanged. The panel is the title bar's draw filter and paints
' the title bar's background, borders and glyph itself. OnPaint adds the side and bottom border
' around the children. BeginInit and EndInit suspend and resume both layout and painting, and the
' add and remove overrides keep m_OriginalOrder in step with Controls.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports BRIVORIO.TechEditor.IxriRia

'=============================================================================================
Namespace TechControls
Public Class TechExpandableGroupBox
    Inherits System.Windows.Forms.Panel
    Implements IUIElementDrawFilter, ISupportInitialize
    '=============================================================================================
    Public Sub New()
        InitializeComponent()
        ' The glyph info set here is the one DrawElement later sizes and draws through
        ' uc.GlyphInfo, so the expander glyph comes from these images and not the default check
        ' box.
        m_TitleBar.GlyphInfo = New CheckBoxImageGlyphInfo(Commands.AddInApp.Images.GlyphInfo, "Custom checkbox glyphs")
        Me.DoubleBuffered = True

        ' The text colour is read from the system colour table by index through GetSysColor and
        ' converted from its Win32 form.
        m_TitleBar.ForeColor = System.Drawing.ColorTranslator.FromWin32(WinApi.GetSysColor(9))
        Me.SetStyle(ControlStyles.ContainerControl, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' The engine is given the title bar as its caption control; GetPreferredSize skips that
        ' same control when it sums the children.
        m_FlowEngine.CaptionControl = m_TitleBar
        ' Registering the panel as draw filter makes the title bar's elements call
        ' GetPhasesToFilter and DrawElement below.
        Me.m_TitleBar.DrawFilter = Me
    End Sub
    '=============================================================================================
    Public ReadOnly Property Appareance() As Infragistics.Win.Appearance
        Get
            Return CType(m_TitleBar.Appearance, Infragistics.Win.Appearance)
        End Get
    End Property
    ''' <summary>
    ''' Resumes layout on the parent and the panel, then forces the parent to lay out, so a changed
    ''' preferred height moves the siblings at once; with no parent nothing happens.
    ''' </summary>
    Private Sub RecalcLayout()
        If Me.Parent Is Nothing Then Return

        Me.Parent.ResumeLayout()
        Me.ResumeLayout()
        Me.Parent.PerformLayout()

    End Sub
    '=============================================================================================
    Public Property Caption() As String
        Get
            Return m_TitleBar.Text
        End Get
        Set(ByVal value As String)

            m_TitleBar.Text = value
        End Set
    End Property
    '=============================================================================================
    Public Property VerticalGap() As Integer
        Get
            Return m_FlowEngine.VerticalGap
        End Get
        Set(ByVal value As Integer)

            m_FlowEngine.VerticalGap = value
            ' The gap affects both spacing and GetPreferredSize, so the parent must lay out again.
            RecalcLayout()
        End Set
    End Property
    '=============================================================================================
    Public Property Expanded() As Boolean
        Get
            Return m_TitleBar.Checked
        End Get
        Set(ByVal value As Boolean)

            ' Goes through the title bar, so the CheckedChanged handler below does the relayout
            ' and raises the event.
            m_TitleBar.Checked = value
        End Set
    End Property
    '=============================================================================================
    Private m_FlowEngine As New FlowLayoutEngine
    '=============================================================================================
    Public Overrides ReadOnly Property LayoutEngine() As System.Windows.Forms.Layout.LayoutEngine
        Get
            ' WinForms asks this property for the engine, so every layout of the panel's children
            ' goes through m_FlowEngine.
            Return m_FlowEngine
        End Get
    End Property
    '=============================================================================================
    Public Overrides Function GetPreferredSize(ByVal proposedSize As System.Drawing.Size) As System.Drawing.Size
        ' When AutoSize is off, the base result is returned unchanged.
        Dim preferredSize As System.Drawing.Size = MyBase.GetPreferredSize(proposedSize)
        If Me.AutoSize Then
            ' A collapsed box is only as tall as its title bar.
            Dim height As Integer = m_TitleBar.Height
            If Me.Expanded Then
                height += Me.Padding.Top + Me.Padding.Bottom + 1
                Dim anyVisible As Boolean = False
                For Each ctl As System.Windows.Forms.Control In Me.Controls
                    If ctl Is m_TitleBar Then Continue For
                    If ctl.Visible = False Then Continue For
                    height += ctl.Height + Me.VerticalGap
                    anyVisible = True
                Next
                ' Gaps fall only between children, so one is removed. Example: title 20, padding
                ' 5+5, children 30 and 40, gap 4 gives 20+11+34+44-4 = 105. With no visible child
                ' no gap is removed.
                If anyVisible Then height -= Me.VerticalGap
            End If

            ' The width is the proposed width, so the box follows its container's width.
            preferredSize = New System.Drawing.Size(proposedSize.Width, height)
        End If
        Return preferredSize
    End Function
    '=============================================================================================
    Private Sub CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_TitleBar.CheckedChanged
        ' The cursor's spot is captured in panel coordinates before layout and scrolling move the
        ' panel, then mapped back to screen coordinates so the cursor stays on the same point of
        ' the box.
        Dim pos As System.Drawing.Point = PointToClient(System.Windows.Forms.Control.MousePosition)
        RecalcLayout()
        Dim sc As ScrollableControl = Nothing
        Dim parentCtrl As System.Windows.Forms.Control = Nothing
        parentCtrl = Me.Parent
        If parentCtrl Is Nothing Then Return
        ' The grandparent is scrolled only when it is a ScrollableControl; the change event is
        ' raised either way.
        sc = TryCast(parentCtrl.Parent, ScrollableControl)
        Dim needRecalc As Boolean = True
        Dim diff As Integer = 0
        ' diff is how far the box's bottom reaches past the visible height; AutoScrollPosition.Y
        ' is zero or negative, e.g. Bottom 450, height 300, scroll -100 gives 450-400 = 50. With
        ' no scrollable grandparent diff stays 0 and nothing scrolls.
        If sc IsNot Nothing Then diff = Me.Bottom - (sc.Height - sc.AutoScrollPosition.Y)
        If diff > 0 Then
            needRecalc = False
        End If
        If needRecalc = False Then
            ' The new offset adds the overflow and one gap to the current scroll, e.g. -100-50-4 =
            ' -154; if that would scroll past the box's top (Top 120), it is clamped to -120+4 =
            ' -116.
            Dim y As Integer = sc.AutoScrollPosition.Y - diff - Me.VerticalGap
            If 0 - y > Me.Top Then
                y = 0 - Me.Top + Me.VerticalGap
            End If
            ' ScrollControlIntoView takes the parent's AutoScrollOffset into account, so setting
            ' it first decides where the parent ends up.
            parentCtrl.AutoScrollOffset = New System.Drawing.Point(0, y)
            sc.ScrollControlIntoView(parentCtrl)
        End If
        pos = PointToScreen(pos)
        WinApi.SetCursorPos(pos.X, pos.Y)
        ' The event is raised last, so handlers see the final layout and scroll position.
        RaiseEvent ExpandableChanged(Me, New System.EventArgs())
    End Sub
    '=============================================================================================
    Public Event ExpandableChanged As ExpandableChangedEventHandler

    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)
    End Sub


    ''' <summary>
    ''' Returning True means the phase was drawn here and the default drawing is skipped; False lets
    ''' Infragistics draw as usual.
    ''' </summary>
    Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
        Dim g As System.Drawing.Graphics = drawParams.Graphics
        Dim uc As UltraCheckEditor = CType(drawParams.ControlElement.Control, UltraCheckEditor)
        Dim ada As Infragistics.Win.AppearanceData = drawParams.AppearanceData
        Dim cr As System.Drawing.Rectangle = uc.ClientRectangle

        Dim ir As System.Drawing.Rectangle = drawParams.InvalidRect
        Dim ce As Boolean = uc.Enabled

        ' When expanded, the background region leaves out the right and bottom sides, so the title
        ' bar reads as joined to the body below; when collapsed it is a closed box.
        Dim b3d As Border3DSide = Border3DSide.Left Or Border3DSide.Top
        If Me.Expanded = False Then
            b3d = Border3DSide.All
        End If

        If drawPhase = 8 Then
            ' The fill is clipped to the border region so it stays inside the border; the region
            ' is disposed once the fill is done.
            Dim r As System.Drawing.Region = Infragistics.Win.DrawUtility.CreateBorderRegion(cr, CType(12, Infragistics.Win.UIElementBorderStyle), b3d)
            g.SetClip(r, CombineMode.Intersect)

            Infragistics.Win.DrawUtility.DrawBackColor(uc, g, ada, cr, ir, ce)
            r.Dispose()
            Return True
        End If
        If drawPhase = 128 Then
            ' Right is always added for the border, giving left, top and right when expanded and
            ' all sides when collapsed; when expanded, a second bottom line in another style is
            ' drawn.
            b3d = b3d Or Border3DSide.Right
            Infragistics.Win.DrawUtility.DrawBorders(g, CType(12, Infragistics.Win.UIElementBorderStyle), b3d, ada, CType(1, Infragistics.Win.AlphaBlendMode), cr, ir, CType(0, Infragistics.Win.ColorRenderMode))
            If Expanded Then
                Infragistics.Win.DrawUtility.DrawBorders(g, CType(4, Infragistics.Win.UIElementBorderStyle), Border3DSide.Bottom, ada, CType(1, Infragistics.Win.AlphaBlendMode), cr, ir, CType(0, Infragistics.Win.ColorRenderMode))
            End If
            Return True
        End If

        ' This phase is requested only to be swallowed: returning True with no drawing hides the
        ' default output.
        If drawPhase = 32768 Then
            Return True
        End If
        ' The glyph is drawn 2 pixels from the left, centred vertically in the client rectangle,
        ' with the button state set from Checked.
        If drawPhase = 1 Then
            Dim dr As New System.Drawing.Point(2, 0)

            Dim gr As New System.Drawing.Rectangle(dr, uc.GlyphInfo.GlyphSize)
            Infragistics.Win.DrawUtility.AdjustVAlign(Infragistics.Win.VAlign.Middle, gr, cr)
            Dim state As Infragistics.Win.UIElementButtonState = CType(0, Infragistics.Win.UIElementButtonState)
            If uc.Checked Then
                state = CType(8, Infragistics.Win.UIElementButtonState)
            End If
            uc.GlyphInfo.DrawGlyph(g, gr, state)
            Return True
        End If
        Return False
    End Function

    Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
        ' The types are matched exactly with GetType.Equals, so subclasses get no filtering; 32896
        ' is 32768+128, the two phases DrawElement handles for that element.
        If drawParams.Element.GetType.Equals(GetType(CheckIndicatorUIElement)) Then Return CType(1, Infragistics.Win.DrawPhase)
        If drawParams.Element.GetType.Equals(GetType(UltraCheckControlUIElement)) Then Return CType(8, Infragistics.Win.DrawPhase)

        If drawParams.Element.GetType.Equals(GetType(EmbeddableCheckUIElement)) Then Return CType(32896, Infragistics.Win.DrawPhase)

        Return Infragistics.Win.DrawPhase.None
    End Function
    ''' <summary>
    ''' When expanded, the panel draws its own left, right and bottom border around the children.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        If Expanded = False Then
            Exit Sub
        End If

        ' The title bar's bounds are clipped out so this border does not paint over the title
        ' bar's own drawing.
        e.Graphics.ExcludeClip(m_TitleBar.Bounds)

        Dim ada As New Infragistics.Win.AppearanceData
        ' The border colour is taken from the title bar's appearance so both borders match.
        ada.BorderColor = m_TitleBar.Appearance.BorderColor
        Dim cr As System.Drawing.Rectangle = Me.ClientRectangle
        Dim sides As Border3DSide = Border3DSide.Left Or Border3DSide.Right Or Border3DSide.Bottom


        Infragistics.Win.DrawUtility.DrawBorders(e.Graphics, CType(12, Infragistics.Win.UIElementBorderStyle), sides, ada, CType(2, Infragistics.Win.AlphaBlendMode), cr, e.ClipRectangle, CType(0, Infragistics.Win.ColorRenderMode))
    End Sub
    '=============================================================================================
    Public Sub EndInit() Implements ISupportInitialize.EndInit
        ' Layout resumes without an immediate layout pass, and painting is turned back on.
        Me.ResumeLayout(False)
        WinApi.ResumePainting(Me.Handle)
    End Sub
    '=============================================================================================
    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        ' In the designer neither layout nor painting is suspended.
        If Me.DesignMode Then Exit Sub
        Me.SuspendLayout()
        WinApi.SuspendPainting(Me.Handle)
    End Sub

    Protected Overrides Sub OnControlAdded(ByVal e As System.Windows.Forms.ControlEventArgs)
        MyBase.OnControlAdded(e)
        ' Mono's error provider adds a row's icon while the row is being added (from its
        ' ParentChanged, before this event for the row), and places it after the row in Controls:
        ' each control takes its place in Controls, so the icon follows its row.
        m_OriginalOrder.Insert(Math.Min(Me.Controls.GetChildIndex(e.Control), m_OriginalOrder.Count), e.Control)

    End Sub

    Protected Overrides Sub OnControlRemoved(ByVal e As System.Windows.Forms.ControlEventArgs)
        MyBase.OnControlRemoved(e)
        ' Removal keeps m_OriginalOrder holding exactly the current children.
        Me.m_OriginalOrder.Remove(e.Control)
    End Sub
    Public Delegate Sub ExpandableChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' The children in the order given by their index in Controls at the time each was added; it is
    ''' Friend, so other code in the assembly can read it.
    ''' </summary>
    Friend m_OriginalOrder As New List(Of System.Windows.Forms.Control)
End Class
End Namespace
