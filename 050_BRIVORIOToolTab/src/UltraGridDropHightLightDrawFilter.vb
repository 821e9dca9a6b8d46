' Draws drag-and-drop feedback on an UltraGrid as a draw filter. SetDropHighlightRow stores the
' target row and a DropLinePosition, and ClearDropHighlight resets them; a real change invalidates
' the grid. During painting, DrawElement first raises QueryStateAllowedForRow so a handler can
' veto the position. It recolors the target row before that row is drawn, and after the whole grid
' element is painted it adds an outline or a line above or below the row, depending on DropStyle.
' LastValidDropRow keeps the latest non-Nothing target even after the highlight is cleared.
Imports System.Drawing
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Friend Class UltraGridDropHightLightDrawFilter
    Implements IUIElementDrawFilter, IDisposable

    Public Event Invalidate(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Event data for QueryStateAllowedForRow. StatesAllowed starts as All, and a handler clears
    ''' bits to forbid the requested DropLinePosition for Row.
    ''' </summary>
    Public Class QueryStateAllowedForRowEventArgs
        Inherits System.EventArgs

        Public Row As Infragistics.Win.UltraWinGrid.UltraGridRow
        Public DropLinePosition As DropLinePosition
        Public StatesAllowed As DropLinePosition
    End Class

    Public Event QueryStateAllowedForRow(ByVal sender As Object, ByVal e As QueryStateAllowedForRowEventArgs)


    Private m_UltraGrid As Infragistics.Win.UltraWinGrid.UltraGrid

    Private m_DropStyle As DropStyle

    Public Sub New(ByVal UltraGrid As Infragistics.Win.UltraWinGrid.UltraGrid)
        m_UltraGrid = UltraGrid
        InitProperties()
    End Sub

    ''' <summary>
    ''' Defaults: system highlight colors, a 2-pixel line, OnRow style, and EdgeSensitivity 0, which
    ''' makes SetDropHighlightRow use half the row height as its edge zone.
    ''' </summary>
    Private Sub InitProperties()
        m_DropHighLightRow = Nothing
        m_DropLinePosition = DropLinePosition.None
        m_DropHighLightBackColor = SystemColors.Highlight
        m_DropHighLightForeColor = SystemColors.HighlightText
        m_EdgeSensitivity = 0
        m_DropLineWidth = 2
        m_DropStyle = DropStyle.OnRow
    End Sub

    Public ReadOnly Property UltraGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
        Get
            Return m_UltraGrid
        End Get
    End Property

    Public Property DropStyle() As DropStyle
        Get
            Return m_DropStyle
        End Get
        Set(ByVal value As DropStyle)
            m_DropStyle = value
        End Set
    End Property

    ''' <summary>
    ''' Returns False on every path, so the grid still does its own drawing; the filter only changes
    ''' appearance data beforehand or draws on top afterwards.
    ''' </summary>
    Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements IUIElementDrawFilter.DrawElement
        ' If no drop row is set, then exit the routine.
        '
        If m_DropHighLightRow Is Nothing Or DropLinePosition = DropLinePosition.None Then Exit Function

        ' See if the given row is allowed to be highlighted.
        '
        Dim args As New QueryStateAllowedForRowEventArgs
        args.Row = DropHighLightRow
        args.DropLinePosition = DropLinePosition
        args.StatesAllowed = DropLinePosition.All
        ' A handler may clear bits of StatesAllowed. The next test needs every bit of the
        ' requested position to remain: removing AboveRow from All blocks an AboveRow request but
        ' lets OnRow through.
        RaiseEvent QueryStateAllowedForRow(Me, args)

        ' Calculate the state allowed based on the returned value and the
        ' state requested.
        '
        If (args.StatesAllowed And DropLinePosition) <> DropLinePosition Then Return False

        Select Case drawPhase

            Case Infragistics.Win.DrawPhase.BeforeDrawElement

                Dim uiElement As Infragistics.Win.UIElement = drawParams.Element
                ' Recoloring must happen in the before-draw phase to take effect. It applies only
                ' when the position includes OnRow, and only to the RowUIElement whose row equals
                ' the target.
                If (Me.DropLinePosition And DropLinePosition.OnRow) = DropLinePosition.OnRow Then
                    If TypeOf uiElement Is Infragistics.Win.UltraWinGrid.RowUIElement Then
                        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow = _
                            CType(uiElement.GetContext(GetType(Infragistics.Win.UltraWinGrid.UltraGridRow)),  _
                                Infragistics.Win.UltraWinGrid.UltraGridRow)
                        If row.Equals(DropHighLightRow) Then
                            drawParams.AppearanceData.BackColor = DropHighLightBackColor
                            drawParams.AppearanceData.ForeColor = DropHighLightForeColor
                        End If
                    End If
                End If

            Case Infragistics.Win.DrawPhase.AfterDrawElement

                ' Extra drawing is done once, on the grid's top-level element after it has
                ' painted, so the line sits over all rows. The target row's element is searched
                ' among its descendants, and nothing is drawn if none is found.
                If TypeOf drawParams.Element Is Infragistics.Win.UltraWinGrid.UltraGridUIElement Then
                    Using pen As New System.Drawing.Pen(DropLineColor, DropLineWidth)
                    Dim g As Graphics = drawParams.Graphics
                    Dim R As Rectangle
                    Dim rowElem As Infragistics.Win.UltraWinGrid.RowUIElement = _
                        CType(drawParams.Element.GetDescendant(GetType(Infragistics.Win.UltraWinGrid.RowUIElement),  _
                                                    DropHighLightRow), Infragistics.Win.UltraWinGrid.RowUIElement)
                    If rowElem Is Nothing Then Return False
                    R = rowElem.Rect
                    Dim x1 As Integer = R.Left
                    Dim y1 As Integer
                    Dim grid As UltraGrid = CType(rowElem.GetContext(GetType(Infragistics.Win.UltraWinGrid.UltraGrid)), UltraGrid)
                    Dim scrollBar As Integer = 0
                    ' The line ends 4 pixels short of the grid's right edge. When fewer rows are
                    ' visible than the grid's row count, the system vertical scrollbar width is
                    ' added; with a width of 17 the gap is 21 pixels.
                    If grid.ActiveRowScrollRegion.VisibleRows.Count < grid.Rows.Count Then
                        scrollBar = SystemInformation.VerticalScrollBarWidth + 4
                    Else
                        scrollBar = 4
                    End If

                    Dim x2 As Integer = grid.DisplayRectangle.Right - scrollBar
                    Select Case DropStyle
                        Case DropStyle.BeforeAfterRow
                            If (Me.DropLinePosition And DropLinePosition.AboveRow) = DropLinePosition.AboveRow Then
                                R = DropHighLightRow.GetUIElement.Rect
                                y1 = R.Top

                                g.DrawLine(pen, x1, y1, x2, y1) 'draw drag line

                                ' After the main line the pen is narrowed to 1, and two short
                                ' vertical strokes at each end form tick marks spanning y1-3 to
                                ' y1+2 and y1-2 to y1+1.
                                pen.Width = 1
                                g.DrawLine(pen, x1, y1 - 3, x1, y1 + 2)
                                g.DrawLine(pen, x1 + 1, y1 - 2, x1 + 1, y1 + 1)

                                g.DrawLine(pen, x2, y1 - 3, x2, y1 + 2)
                                g.DrawLine(pen, x2 - 1, y1 - 2, x2 - 1, y1 + 1)
                            End If
                            If (Me.DropLinePosition And DropLinePosition.BelowRow) = DropLinePosition.BelowRow Then
                                R = DropHighLightRow.GetUIElement.Rect
                                y1 = R.Bottom

                                g.DrawLine(pen, x1, y1, x2, y1) 'draw drag line
                                pen.Width = 1
                                g.DrawLine(pen, x1, y1 - 3, x1, y1 + 2)
                                g.DrawLine(pen, x1 + 1, y1 - 2, x1 + 1, y1 + 1)
                                g.DrawLine(pen, x2, y1 - 3, x2, y1 + 2)
                                g.DrawLine(pen, x2 - 1, y1 - 2, x2 - 1, y1 + 1)
                            End If
                        ' OnRow style outlines the whole target row with the pen at DropLineWidth.
                        Case DropStyle.OnRow
                            R = DropHighLightRow.GetUIElement.Rect
                            g.DrawRectangle(pen, R)
                    End Select
                    End Using
                End If

        End Select
    End Function

    Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements IUIElementDrawFilter.GetPhasesToFilter
        ' Both phases are requested for every element; DrawElement does its own filtering by
        ' element type.
        Return CType(Infragistics.Win.DrawPhase.AfterDrawElement Or Infragistics.Win.DrawPhase.BeforeDrawElement, Infragistics.Win.DrawPhase)
    End Function


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' DRAG HIGHLIGHT SUPPORT
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''


    Public Sub ClearDropHighlight()
        SetDropHighlightRow(Nothing, DropLinePosition.None)
    End Sub

    ''' <summary>
    ''' Classifies the cursor's Y inside Row, which must not be Nothing. Within EdgeSensitivity
    ''' pixels of the top is AboveRow, within it of the bottom is BelowRow, and otherwise OnRow.
    ''' With sensitivity 0 and a 20-pixel row at top 100, Y below 110 gives AboveRow and Y above 109
    ''' gives BelowRow.
    ''' </summary>
    Public Sub SetDropHighlightRow(ByVal Row As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal PointInGridCoords As Point)

        Dim DDEdgeDistance As Integer = Me.EdgeSensitivity
        If DDEdgeDistance = 0 Then DDEdgeDistance = CInt(Row.Height / 2)
        Dim DropPosition As DropLinePosition
        Select Case PointInGridCoords.Y
            Case Is < Row.GetUIElement.Rect.Top + DDEdgeDistance
                DropPosition = DropLinePosition.AboveRow
            Case Is > Row.GetUIElement.Rect.Bottom - DDEdgeDistance - 1
                DropPosition = DropLinePosition.BelowRow
            Case Else
                DropPosition = DropLinePosition.OnRow
        End Select
        SetDropHighlightRow(Row, DropPosition)
    End Sub

    ''' <summary>
    ''' Writes both fields directly, bypassing the property setters, so one PositionChanged call
    ''' covers both changes. A repaint happens only when the row or position differs from the stored
    ''' one, or when a row is set where there was none. If the comparison throws, makeDirty is set
    ''' only when no row was stored. LastValidDropRow takes only non-Nothing rows, so it survives
    ''' ClearDropHighlight.
    ''' </summary>
    Private Sub SetDropHighlightRow(ByVal Row As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal DropLinePosition As DropLinePosition)

        Dim makeDirty As Boolean
        Try
            If DropHighLightRow Is Nothing = False Then
                If DropHighLightRow.Equals(Row) And m_DropLinePosition = DropLinePosition Then
                    makeDirty = False
                Else
                    makeDirty = True
                End If
            Else
                makeDirty = Row Is Nothing = False
            End If
        Catch ex As Exception
            If DropHighLightRow Is Nothing Then
                makeDirty = Row Is Nothing = False
            End If
        End Try

        m_DropHighLightRow = Row
        m_DropLinePosition = DropLinePosition
        If Row Is Nothing = False Then m_LastValidDropRow = Row
        If makeDirty Then PositionChanged()
    End Sub

    Private m_LastValidDropRow As Infragistics.Win.UltraWinGrid.UltraGridRow
    Public ReadOnly Property LastValidDropRow() As Infragistics.Win.UltraWinGrid.UltraGridRow
        Get
            Return m_LastValidDropRow
        End Get
    End Property

    ''' <summary>
    ''' Invalidating the grid makes it repaint, which runs DrawElement against the new state.
    ''' </summary>
    Private Sub PositionChanged()
        UltraGrid.Invalidate()
    End Sub

    Private m_DropLinePosition As DropLinePosition
    Public Property DropLinePosition() As DropLinePosition
        Get
            Return m_DropLinePosition
        End Get
        Set(ByVal Value As DropLinePosition)
            ' The public setter repaints only on a real change of position.
            If m_DropLinePosition = Value Then Exit Property
            m_DropLinePosition = Value
            PositionChanged()
        End Set
    End Property

    Private m_DropLineWidth As Integer
    Public Property DropLineWidth() As Integer
        Get
            Return m_DropLineWidth
        End Get
        Set(ByVal Value As Integer)
            m_DropLineWidth = Value
        End Set
    End Property

    Private m_DropHighLightBackColor As Color
    Public Property DropHighLightBackColor() As Color
        Get
            Return m_DropHighLightBackColor
        End Get
        Set(ByVal Value As Color)
            m_DropHighLightBackColor = Value
        End Set
    End Property

    Private m_DropHighLightForeColor As Color
    Public Property DropHighLightForeColor() As Color
        Get
            Return m_DropHighLightForeColor
        End Get
        Set(ByVal Value As Color)
            m_DropHighLightForeColor = Value
        End Set
    End Property

    ''' <summary>
    ''' The color is read from the add-in settings on every paint, so a settings change shows at the
    ''' next repaint.
    ''' </summary>
    Public ReadOnly Property DropLineColor() As Color
        Get
            Return Commands.AddInApp.Settings.DragIndicatorColor
        End Get
    End Property

    Private m_EdgeSensitivity As Integer
    Public Property EdgeSensitivity() As Integer
        Get
            Return m_EdgeSensitivity
        End Get
        Set(ByVal Value As Integer)
            m_EdgeSensitivity = Value
        End Set
    End Property

    Private m_DropHighLightRow As Infragistics.Win.UltraWinGrid.UltraGridRow
    ''' <summary>
    ''' SetDropHighlightRow bypasses this setter and assigns the field directly.
    ''' </summary>
    Private Property DropHighLightRow() As Infragistics.Win.UltraWinGrid.UltraGridRow
        Get
            Return m_DropHighLightRow
        End Get
        Set(ByVal Value As Infragistics.Win.UltraWinGrid.UltraGridRow)
            If m_DropHighLightRow.Equals(Value) Then Exit Property
            m_DropHighLightRow = Value
            PositionChanged()
        End Set
    End Property

    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' No resources are released here; the method only records that the instance has been
        ' disposed.
        If Not Me.disposedValue Then


        End If
        Me.disposedValue = True

    End Sub

#Region " IDisposable Support "
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
