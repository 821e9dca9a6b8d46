Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports System.Runtime.InteropServices

''' <summary>
''' A draw filter that paints the drag drop position on m_UltraGrid. OnRow recolors the target row,
''' BeforeAfterRow draws a capped line above or below it, and the OnRow style frames it.
''' </summary>
Friend Class UltraGridDropHightLightDrawFilter
    Implements IUIElementDrawFilter, IDisposable

#Region " Class Members "

    ''' <summary>
    ''' Event data for QueryStateAllowedForRow. StatesAllowed starts at All, and a handler narrows
    ''' it to veto positions for Row.
    ''' </summary>
    Public Class QueryStateAllowedForRowEventArgs
        Inherits System.EventArgs

        ' context 
        Public Row As UltraGridRow
        Public DropLinePosition As DropLinePosition

        ' return value 
        Public StatesAllowed As DropLinePosition

        Public Sub New()
            MyBase.New()
        End Sub
    End Class

    ''' <summary>
    ''' This event is raised on each DrawElement call that has a target row, which can be many times
    ''' per paint, so handlers should do little work.
    ''' </summary>
    Public Delegate Sub QueryStateAllowedForRowEventHandler(ByVal sender As Object, ByVal e As QueryStateAllowedForRowEventArgs)
    Public Event QueryStateAllowedForRow As QueryStateAllowedForRowEventHandler

    Public Delegate Sub InvalidateEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Invalidate As InvalidateEventHandler

    ' the control the filter is drawing on 
    Private m_UltraGrid As UltraGrid

    ' these control the appearance of the drop highlight 
    Private m_DropStyle As DropStyle
    ' These fields cache the temporary values being 
    ' manipulated via the mouse. 
    Private m_LastValidDropRow As UltraGridRow
    Private m_DropLinePosition As DropLinePosition
    Private m_DropLineWidth As Integer
    Private m_DropHighLightBackColor As Color
    Private m_DropHighLightForeColor As Color
    Private m_EdgeSensitivity As Integer

#End Region

#Region "DropHightLight Properties"

    Public Sub New(ByVal UltraGrid As Infragistics.Win.UltraWinGrid.UltraGrid)
        MyBase.New()
        m_UltraGrid = UltraGrid
        InitProperties()
    End Sub

    Private Sub InitProperties()
        ' The defaults are: no target row, a 2 px line, and an EdgeSensitivity of 0, which means
        ' half the row height.
        Me.m_DropHighLightRow = Nothing
        Me.m_DropLinePosition = DropLinePosition.None
        Me.m_DropHighLightBackColor = SystemColors.Highlight
        Me.m_DropHighLightForeColor = SystemColors.HighlightText
        Me.m_EdgeSensitivity = 0
        Me.m_DropLineWidth = 2
        Me.m_DropStyle = DropStyle.BeforeAfterRow
    End Sub

    Public ReadOnly Property UltraGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
        Get
            Return m_UltraGrid
        End Get
    End Property

    ' control the appearance of the drop highlight
    Public Property DropStyle() As DropStyle
        Get
            Return m_DropStyle
        End Get
        Set(ByVal Value As DropStyle)
            m_DropStyle = Value
        End Set
    End Property

    ' Draws a row differently if it is 
    ' designated as the drop target row.
    Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
        ' With no target row or no position this returns False, so the grid draws as usual.
        If Me.DropHighLightRow Is Nothing Or Me.DropLinePosition = DropLinePosition.None Then Exit Function
        ' ask the grid whether this row state should be displayed 
        Dim args As New QueryStateAllowedForRowEventArgs
        args.Row = Me.DropHighLightRow
        args.DropLinePosition = Me.DropLinePosition
        args.StatesAllowed = DropLinePosition.All
        RaiseEvent QueryStateAllowedForRow(Me, args)
        ' Drawing happens only if every bit of the current position is still allowed after the
        ' handlers run. For example, if the position is BelowRow and a handler narrows
        ' StatesAllowed to AboveRow Or OnRow, the masked value is zero and nothing is drawn.
        If (args.StatesAllowed And Me.DropLinePosition) = Me.DropLinePosition Then
            Dim e As Infragistics.Win.UIElement = drawParams.Element
            ' If the row state is allowed, let's go ahead
            Select Case drawPhase
                Case Infragistics.Win.DrawPhase.BeforeDrawElement
                    ' BeforeDrawElement phase is before the item is drawn. 
                    ' Modify the appearance of the item here. The item 
                    ' is drawn based on the modified appearance. 
                    If (Me.DropLinePosition And DropLinePosition.OnRow) = DropLinePosition.OnRow Then
                        ' Only the target row's own element is recolored. Appearance set in this
                        ' phase is what the grid then paints with.
                        If TypeOf (e) Is RowUIElement Then
                            Dim Row As UltraGridRow = CType(e.GetContext(GetType(UltraGridRow)), UltraGridRow)
                            If Row.Equals(Me.DropHighLightRow) Then
                                drawParams.AppearanceData.BackColor = Me.DropHighLightBackColor
                                drawParams.AppearanceData.ForeColor = Me.DropHighLightForeColor
                            End If
                        End If
                    End If
                Case Infragistics.Win.DrawPhase.AfterDrawElement
                    ' AfterDrawElement phase is after the item is drawn.
                    If TypeOf (e) Is UltraGridUIElement Then
                        Using pen As New Pen(Me.DropLineColor, Me.DropLineWidth)
                        Dim buttonRowUIElement As Infragistics.Win.UIElement = drawParams.Element.GetDescendant(GetType(RowUIElement), Me.DropHighLightRow)
                        Dim g As System.Drawing.Graphics = drawParams.Graphics
                        ' If the target row is scrolled out of view it has no element, and nothing
                        ' is drawn.
                        If buttonRowUIElement Is Nothing Then Return False
                        Dim begX, y, br, j As Integer
                        Dim uGrid As UltraGrid
                        ' draw left edge of drop line.
                        begX = CType(buttonRowUIElement, RowUIElement).Rect.Left
                        uGrid = CType(buttonRowUIElement.GetContext(GetType(UltraGrid)), UltraGrid)
                        br = 0
                        ' When not all rows fit in view, a vertical scrollbar is assumed and the
                        ' line stops short of it. For example, with a display right edge of 500
                        ' and a scrollbar width of 17, the line ends at 479; without the scrollbar
                        ' it ends at 496.
                        If uGrid.ActiveRowScrollRegion.VisibleRows.Count < uGrid.Rows.Count Then
                            br = SystemInformation.VerticalScrollBarWidth + 4
                        Else
                            br = 4
                        End If
                        ' draw rigth edge of drop line.
                        j = uGrid.DisplayRectangle.Right - br
                        Select Case Me.DropStyle
                            Case DropStyle.BeforeAfterRow
                                If (Me.DropLinePosition And DropLinePosition.AboveRow) = DropLinePosition.AboveRow Then
                                    y = Me.DropHighLightRow.GetUIElement.Rect.Top
                                    ' draw line.
                                    g.DrawLine(pen, begX, y, j, y)
                                    ' The pen is narrowed after the main line so that the end caps
                                    ' are drawn 1 px wide.
                                    pen.Width = 1
                                    ' draw left edge of drop line.
                                    g.DrawLine(pen, begX, y - 3, begX, y + 2)
                                    g.DrawLine(pen, begX + 1, y - 2, begX + 1, y + 1)
                                    ' draw rigth edge of drop line.
                                    g.DrawLine(pen, j, y - 3, j, y + 2)
                                    g.DrawLine(pen, j - 1, y - 2, j - 1, y + 1)
                                End If
                                If (Me.DropLinePosition And DropLinePosition.BelowRow) = DropLinePosition.BelowRow Then
                                    y = Me.DropHighLightRow.GetUIElement.Rect.Bottom
                                    ' draw line.
                                    g.DrawLine(pen, begX, y, j, y)
                                    pen.Width = 1
                                    ' draw left edge of drop line.
                                    g.DrawLine(pen, begX, y - 3, begX, y + 2)
                                    g.DrawLine(pen, begX + 1, y - 2, begX + 1, y + 1)
                                    ' draw rigth edge of drop line.
                                    g.DrawLine(pen, j, y - 3, j, y + 2)
                                    g.DrawLine(pen, j - 1, y - 2, j - 1, y + 1)
                                End If
                            ' The OnRow style frames the target row whichever position bits are
                            ' set, as long as they passed the allowed check.
                            Case DropStyle.OnRow
                                ' draw rectangle.
                                g.DrawRectangle(pen, Me.DropHighLightRow.GetUIElement.Rect)
                        End Select
                        End Using
                    End If
            End Select
        End If
    End Function

    Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
        ' Both phases are needed: the before phase recolors the row, and the after phase draws the
        ' lines.
        Return Infragistics.Win.DrawPhase.AfterDrawElement Or Infragistics.Win.DrawPhase.BeforeDrawElement
    End Function

    ''' <summary>
    ''' Resets the row and the position but leaves LastValidDropRow as it was.
    ''' </summary>
    Public Sub ClearDropHighlight()
        SetDropHighlightRow(Nothing, DropLinePosition.None)
    End Sub

    ''' <summary>
    ''' The drop zone is picked from the cursor's Y position. The edge height is EdgeSensitivity, or
    ''' half the row height when that is zero. Row must not be Nothing, since its height and element
    ''' are read. For example, with a row from Y 100 to 120 and EdgeSensitivity 5, Y below 105 gives
    ''' AboveRow, Y above 114 gives BelowRow, and 105 to 114 gives OnRow. With the default edge of
    ''' 10, the tests become Y &lt; 110 and Y &gt; 109, so every Y lands in AboveRow or BelowRow.
    ''' </summary>
    Public Sub SetDropHighlightRow(ByVal Row As UltraGridRow, ByVal PointInGridCoords As System.Drawing.Point)
        Dim edgeText As Integer = EdgeSensitivity
        ' This defines the height of an area within the 
        ' Y axis of the row which defines its drop edges. 
        ' If the value is zero then the default height is used, 
        ' which is here defined as the row height divided by 2.
        If edgeText = 0 Then edgeText = CInt(Row.Height / 2)
        Dim DropPosition As DropLinePosition
        Dim YCoord As Integer = PointInGridCoords.Y
        Select Case YCoord
            ' Select Case takes the first match, so the top edge zone wins wherever it overlaps
            ' the bottom one.
            Case Is < Row.GetUIElement.Rect.Top + edgeText
                ' Mouse cursor is above the minumum valid 
                ' drop zone. Return the AboveRow state.
                DropPosition = DropLinePosition.AboveRow
            Case Is > Row.GetUIElement.Rect.Bottom - edgeText - 1
                ' Mouse cursor is below the minumum valid 
                ' drop zone. Return the BelowRow state.
                DropPosition = DropLinePosition.BelowRow
            Case Else
                ' Mouse is within the minimum valid drop zone. 
                ' Return the OnRow state.
                DropPosition = DropLinePosition.OnRow
        End Select
        SetDropHighlightRow(Row, DropPosition)
    End Sub

    ''' <summary>
    ''' Fields are written directly rather than through the property setters, so the comparison here
    ''' decides whether the grid is invalidated.
    ''' </summary>
    Private Sub SetDropHighlightRow(ByVal Row As UltraGridRow, ByVal DropLinePosition As DropLinePosition)
        Dim PositionChanged As Boolean
        Try
            If Not Me.DropHighLightRow Is Nothing Then
                If Me.DropHighLightRow.Equals(Row) And _
                    Me.m_DropLinePosition = DropLinePosition Then
                    PositionChanged = False
                Else
                    PositionChanged = True
                End If
            Else
                PositionChanged = Not Row Is Nothing
            End If
        Catch ex As Exception
            If Me.DropHighLightRow Is Nothing Then
                PositionChanged = Not Row Is Nothing
            End If
        End Try
        Me.m_DropHighLightRow = Row
        Me.m_DropLinePosition = DropLinePosition
        If Not Row Is Nothing Then
            ' LastValidDropRow keeps the last row that was not Nothing, so it survives
            ' ClearDropHighlight.
            Me.m_LastValidDropRow = Row
        End If
        If PositionChanged Then
            Me.PositionChanged()
        End If
    End Sub

    ' Holds a reference to the last valid row the drop line 
    ' position was on.
    Public ReadOnly Property LastValidDropRow() As UltraGridRow
        Get
            Return Me.m_LastValidDropRow
        End Get
    End Property

    ' Invalidates the grid so the drawfilter will
    ' draw the drop position.
    Private Sub PositionChanged()
        ' Invalidating the whole grid makes it repaint, which runs DrawElement with the new state.
        Me.UltraGrid.Invalidate()
    End Sub

    ' Indicates whether the drop line should be drawn below, 
    ' above or on this row.
    Public Property DropLinePosition() As DropLinePosition
        Get
            Return Me.m_DropLinePosition
        End Get
        Set(ByVal Value As DropLinePosition)
            ' Repaints only on a real change, which avoids invalidating on every mouse move.
            If Me.m_DropLinePosition <> Value Then
                Me.m_DropLinePosition = Value
                PositionChanged()
            End If
        End Set
    End Property

    ' The width of the drop line.
    Public Property DropLineWidth() As Integer
        Get
            Return Me.m_DropLineWidth
        End Get
        Set(ByVal Value As Integer)
            Me.m_DropLineWidth = Value
        End Set
    End Property

    ' The background color of the drop target row.
    Public Property DropHighLightBackColor() As Color
        Get
            Return m_DropHighLightBackColor
        End Get
        Set(ByVal Value As Color)
            m_DropHighLightBackColor = Value
        End Set
    End Property

    ' The foreground color of the drop target row.
    Public Property DropHighLightForeColor() As Color
        Get
            Return m_DropHighLightForeColor
        End Get
        Set(ByVal Value As Color)
            m_DropHighLightForeColor = Value
        End Set
    End Property

    ' The color of the drop location indicator.
    Public ReadOnly Property DropLineColor() As Color
        Get
            ' The color is read from the add-in settings on each call, so a settings change takes
            ' effect on the next paint.
            Return Commands.AddInApp.Settings.DragIndicatorColor
        End Get
    End Property

    ' This is the value in pixels of the top and bottom edge 
    ' of each row which defines the drop zone. If zero, 
    ' half of the row height is used.
    Public Property EdgeSensitivity() As Integer
        Get
            Return Me.m_EdgeSensitivity
        End Get
        Set(ByVal Value As Integer)
            Me.m_EdgeSensitivity = Value
        End Set
    End Property

    ' The datarow which is currently the focus 
    ' of the drop action.
    Private m_DropHighLightRow As UltraGridRow
    Private Property DropHighLightRow() As UltraGridRow
        Get
            Return Me.m_DropHighLightRow
        End Get
        Set(ByVal Value As UltraGridRow)
            ' Invalidates only when the row differs. Assigning Nothing while the row is already
            ' Nothing still invalidates, because the equality test needs a current row.
            If Not Me.m_DropHighLightRow Is Nothing AndAlso _
                Me.m_DropHighLightRow.Equals(Value) Then
            Else
                Me.m_DropHighLightRow = Value
                PositionChanged()
            End If
        End Set
    End Property

#End Region

#Region "Implements IDisposable"

    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region
End Class
