Option Explicit On

Imports System.Collections.Generic
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win

''' <summary>
''' An instance of the class serves as a painting handler for drawing drop highlighting an indicators for an UltraGrid.  
'''  The instance must be Disposed at shutdown.
''' </summary>
''' <remarks></remarks>
Friend Class UltraGridDropHightLightDrawFilter


    Implements IUIElementDrawFilter, IDisposable

#Region "Events"
    Public Event Invalidate(ByVal sender As Object, ByVal e As EventArgs)
    Public Class QueryStateAllowedForRowEventArgs
        Inherits EventArgs
        Public Row As UltraGridRow
        Public DropLinePosition As DropLinePosition
        Public StatesAllowed As DropLinePosition
    End Class
    Public Event QueryStateAllowedForRow(ByVal sender As Object, ByVal e As QueryStateAllowedForRowEventArgs)

#End Region


    Private m_UltraGrid As UltraGrid


    ''' <summary>
    ''' flag indicating the position of the drop line in relation to the highlighted DropHighLight row
    ''' </summary>
    ''' <remarks></remarks>
    Private m_DropStyle As DropStyle

#Region "Overall highlight colors"
    ''' <summary>
    ''' Corresponds to m_DropHighLightRow
    ''' </summary>
    ''' <remarks></remarks>
    Private m_LastValidDropRow As UltraGridRow
#End Region

#Region "Properties related to highlighting - these properties come from Infragistics"
    ''' <summary>
    ''' The from the drop line relative to the drop highlight row
    ''' </summary>
    ''' <remarks>Corresponds to m_DropHighLightRow</remarks>
    Private m_DropLinePosition As DropLinePosition

    ''' <summary>
    ''' width (in pixels) of drop line
    ''' </summary>
    ''' <remarks></remarks>
    Private m_DropLineWidth As Integer

    ''' <summary>
    ''' a property in that the whole row is drawn with this color when the drop is over the row
    ''' </summary>
    ''' <remarks></remarks>
    Private m_DropHighLightBackColor As Color

    ''' <summary>
    ''' a property in that the whole row is drawn with this color when the drop is over the row
    ''' </summary>
    ''' <remarks></remarks>
    Private m_DropHighLightForeColor As Color

    ''' <summary>
    ''' when using insert drop methods this color is used to draw the insert marker above the items
    ''' </summary>
    ''' <remarks></remarks>
    Private m_DropLineColor As Color


    ''' <summary>
    ''' Indicates the number of pixels from the top or bottom of the drop row that determines whether the drop 
    ''' is considered to be inserting or dropping on the row.  For example a value of 7 would mean that the 
    ''' 7 from top 7 from bottom when drop OnRow is appropriate assuming you are not dropping on a row group.
    ''' </summary>
    ''' <remarks>if value is 0 then we will set it as the 1/2 row height</remarks>
    Private m_EdgeSensitivity As Integer


    ''' <summary>
    ''' The grid row that should be highlighted (corresponds to DropHighLightColumn)
    ''' </summary>
    ''' <remarks></remarks>
    Private m_DropHighLightRow As UltraGridRow
#End Region


#Region "Construction, Destruction, hookup, etc."
    Public Sub New(ByVal UltraGrid As UltraGrid)
        m_UltraGrid = UltraGrid


        InitProperties()

    End Sub

    Private Sub InitProperties()

        m_DropHighLightRow = Nothing
        m_DropLinePosition = DropLinePosition.None

        ' System highlight colours make the drop row look like a selected row under the
        ' current Windows theme.
        m_DropHighLightBackColor = SystemColors.Highlight
        m_DropHighLightForeColor = SystemColors.HighlightText

        m_DropLineColor = Color.Red
        ' Nothing stores 0 in an Integer, which selects the half-row-height rule.
        m_EdgeSensitivity = Nothing
        m_DropLineWidth = 2

        m_DropStyle = DropStyle.BeforeAfterRow
    End Sub

    ''' <summary>
    ''' The grid that this filter is associated with.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property UltraGrid() As UltraGrid
        Get
            Return m_UltraGrid
        End Get
    End Property


    ''' <summary>
    '''  DropStyle is provided to indicate whether or the grid is expected to do
    ''' any drop behavior such as highlighting, expanding tree-nodes, dropping while scrolling.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property DropStyle() As DropStyle
        Get
            Return m_DropStyle
        End Get
        Set(ByVal value As DropStyle)
            m_DropStyle = value
        End Set
    End Property


    Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
        ' Both checks are needed because the grid paints on every pass. With no row or no
        ' position, the filter steps aside and the grid draws normally.
        If (DropHighLightRow Is Nothing Or Me.DropLinePosition = DropLinePosition.None) Then
            Return False
        End If

        ' StatesAllowed starts as All. With no subscriber, every position is drawn. Handlers
        ' can only narrow it.
        Dim ea As New QueryStateAllowedForRowEventArgs
        ea.Row = DropHighLightRow
        ea.DropLinePosition = Me.DropLinePosition
        ea.StatesAllowed = DropLinePosition.All
        RaiseEvent QueryStateAllowedForRow(Me, ea)

        ' Every bit of the current position must be allowed. For example, if a handler clears
        ' AboveRow, an AboveRow drop draws neither highlight nor line.
        If Not ((ea.StatesAllowed And Me.DropLinePosition) = Me.DropLinePosition) Then
            Return False
        End If

        Dim element As Infragistics.Win.UIElement
        element = drawParams.Element

        Select Case drawPhase

            ' This phase only changes the appearance colours. The grid still paints the row
            ' itself, using them. It applies only to the highlighted row, and only when the
            ' position includes OnRow.
            Case Infragistics.Win.DrawPhase.BeforeDrawElement
                ' draw the whole row with the drop highlight row color
                If ((Me.DropLinePosition And DropLinePosition.OnRow) = DropLinePosition.OnRow) Then
                    If TypeOf element Is Infragistics.Win.UltraWinGrid.RowUIElement Then
                        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow
                        row = CType(element.GetContext(GetType(Infragistics.Win.UltraWinGrid.UltraGridRow)), Infragistics.Win.UltraWinGrid.UltraGridRow)
                        If row.Equals(Me.DropHighLightRow) Then
                            drawParams.AppearanceData.BackColor = DropHighLightBackColor
                            drawParams.AppearanceData.ForeColor = DropHighLightForeColor
                        End If
                    End If
                End If


            ' Lines are drawn after the whole grid element has painted, so they lie on top of
            ' every row and cell.
            Case Infragistics.Win.DrawPhase.AfterDrawElement
                ' draw insertion lines for 
                If TypeOf element Is Infragistics.Win.UltraWinGrid.UltraGridUIElement Then

                    Using pen As New Pen(Me.DropLineColor, CType(Me.DropLineWidth, Single))
                    Dim gr As Graphics
                    gr = drawParams.Graphics


                    Dim rowSelector As Infragistics.Win.UltraWinGrid.RowSelectorUIElement
                    ' The left end of the line comes from the highlighted row's row selector.
                    rowSelector = CType(drawParams.Element.GetDescendant(GetType(Infragistics.Win.UltraWinGrid.RowSelectorUIElement), _
                                                                DropHighLightRow), Infragistics.Win.UltraWinGrid.RowSelectorUIElement)
                    If rowSelector Is Nothing Then Return False


                    Dim Left As Integer
                    Left = rowSelector.Rect.Left

                    Dim y As Integer

                    Dim grid As UltraGrid
                    grid = CType(rowSelector.GetContext(GetType(UltraGrid)), UltraGrid)

                    Dim Right As Integer
                    ' The line stops 4 pixels inside the right edge of the grid's display
                    ' rectangle.
                    Right = grid.DisplayRectangle.Right - (4)


                    Select Case Me.DropStyle
                        Case DropStyle.BeforeAfterRow

                            ' Above Row Line
                            If ((Me.DropLinePosition And DropLinePosition.AboveRow) = DropLinePosition.AboveRow) Then

                                y = Me.DropHighLightRow.GetUIElement.Rect.Top

                                gr.DrawLine(pen, Left, y, Right, y)
                                ' The pen drops to 1 pixel after the main line. The end marks
                                ' are two thin strokes at each end, spanning y-3..y+2 and
                                ' y-2..y+1.
                                pen.Width = 1

                                gr.DrawLine(pen, Left, y - 3, Left, y + 2)
                                gr.DrawLine(pen, Left + 1, y - 2, Left + 1, y + 1)

                                gr.DrawLine(pen, Right, y - 3, Right, y + 2)
                                gr.DrawLine(pen, Right - 1, y - 2, Right - 1, y + 1)
                            End If

                            ' Below Row Line
                            If ((Me.DropLinePosition And DropLinePosition.BelowRow) = DropLinePosition.BelowRow) Then

                                y = Me.DropHighLightRow.GetUIElement.Rect.Bottom

                                gr.DrawLine(pen, Left, y, Right, y)

                                gr.DrawLine(pen, Left, y - 3, Left, y + 2)
                                gr.DrawLine(pen, Left + 1, y - 2, Left + 1, y + 1)

                                gr.DrawLine(pen, Right, y - 3, Right, y + 2)
                                gr.DrawLine(pen, Right - 1, y - 2, Right - 1, y + 1)

                            End If

                        ' In OnRow style, no insert line is drawn. The row's rectangle is
                        ' outlined with the drop line pen instead.
                        Case DropStyle.OnRow
                            ' highlight
                            gr.DrawRectangle(pen, Me.DropHighLightRow.GetUIElement.Rect)

                    End Select

                    End Using
                End If

        End Select

        ' This always returns False, so the grid's own drawing still runs in both phases. The
        ' filter only adjusts colours and adds lines.
        Return False
    End Function

    Public Function GetPhasesToFilter(ByRef drawParams As UIElementDrawParams) As DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
        ' Both phases are needed: colours are set before drawing, and lines are drawn after.
        Return DrawPhase.AfterDrawElement + DrawPhase.BeforeDrawElement
    End Function


    ''' <summary>
    ''' Call this from the containing object's Shutdown
    ''' </summary>
    ''' <remarks></remarks>

    Public Sub ClearDropHighlight()
        ' Passing Nothing leaves LastValidDropRow unchanged. DoEvents lets the invalidated
        ' grid repaint before the caller continues.
        SetDropHighlightRow(Nothing, DropLinePosition.None)
        Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Row must not be Nothing here, because its height and element are read. PointInGridCoords
    ''' must be in the same coordinates as the row's UI element rectangle.
    ''' </summary>
    Public Sub SetDropHighlightRow(ByVal Row As UltraGridRow, ByVal PointInGridCoords As Point)

        Dim edgeSensitivity As Integer
        edgeSensitivity = Me.EdgeSensitivity
        ' An EdgeSensitivity of 0 means half the row height. CInt rounds to even, so a height
        ' of 21 gives 10 and a height of 23 gives 12.
        If (edgeSensitivity = Nothing) Then
            edgeSensitivity = CInt(Row.Height / 2)
        End If

        Dim dropLinePos As DropLinePosition
        Dim y As Integer
        y = PointInGridCoords.Y

        ' Example: a row element spanning 100..120 with sensitivity 5. y < 105 is AboveRow, y
        ' > 114 is BelowRow, and 105..114 is OnRow. With the half-height default of 10, y <
        ' 110 is above and y >= 110 is below, so OnRow is never chosen.
        If y < Row.GetUIElement.Rect.Top + edgeSensitivity Then
            dropLinePos = DropLinePosition.AboveRow
        ElseIf y > Row.GetUIElement.Rect.Bottom - edgeSensitivity - 1 Then
            dropLinePos = DropLinePosition.BelowRow
        Else
            dropLinePos = DropLinePosition.OnRow
        End If

        Me.SetDropHighlightRow(Row, dropLinePos)
    End Sub


    ''' <summary>
    ''' The grid is repainted only when the row or the position actually changes. Repeated
    ''' drag-over calls with the same result cost nothing.
    ''' </summary>
    Private Sub SetDropHighlightRow(ByVal Row As UltraGridRow, ByVal DropLinePosition As DropLinePosition)
        Dim invalidate As Boolean

        Try
            If (Not m_DropHighLightRow Is Nothing) Then
                If ((m_DropHighLightRow.Equals(Row)) And (m_DropLinePosition = DropLinePosition)) Then
                    invalidate = False
                Else
                    invalidate = True
                End If
            Else
                ' Starting from no row, a repaint happens only if a row is now being set.
                ' Clearing an already clear highlight does nothing.
                invalidate = Not (Row Is Nothing)
            End If


        Catch ex As Exception

            ' If the comparison throws, the only change that triggers a repaint is going from
            ' no row to a row.
            If (m_DropHighLightRow Is Nothing) Then
                invalidate = Not (Row Is Nothing)
            End If
        End Try


        ' Set the region of the InsertMarkerUIElement (or clear it if row is Nothing)
        ' and paint the highlight...
        '
        m_DropHighLightRow = Row
        m_DropLinePosition = DropLinePosition

        ' LastValidDropRow is only ever overwritten with a row, never with Nothing.
        If (Not Row Is Nothing) Then
            m_LastValidDropRow = Row
        End If

        If invalidate Then
            PositionChanged()
        End If
    End Sub

    ''' <summary>
    ''' The last valid drop row is the one that was set manually (probably to something valid at the ends of the
    ''' list).  Once set, the only time the value should be cleared (reset to nothing) is during shutdown.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property LastValidDropRow() As UltraGridRow
        Get
            Return m_LastValidDropRow
        End Get

    End Property

    ''' <summary>
    ''' All repaints caused by position changes go through here.
    ''' </summary>
    Private Sub PositionChanged()
        ' this invalidates the UltraGrid
        ' placing grid invalidations under control of the drawfilter allows the drawing to be controlled like 
        ' this
        UltraGrid.Invalidate()

    End Sub

    ''' <summary>
    ''' When you assign this property, InvalidatesUltraGrid is called to redraw the UltraGrid
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property DropLinePosition() As DropLinePosition
        Get
            Return m_DropLinePosition
        End Get
        Set(ByVal value As DropLinePosition)
            ' Assigning the current value again causes no repaint.
            If (m_DropLinePosition = value) Then Return

            m_DropLinePosition = value
            PositionChanged()
        End Set
    End Property

    Public Property DropLineWidth() As Integer
        Get
            Return m_DropLineWidth
        End Get
        Set(ByVal value As Integer)
            m_DropLineWidth = value
        End Set
    End Property


    Public Property DropHighLightBackColor() As Color
        Get
            Return m_DropHighLightBackColor
        End Get
        Set(ByVal value As Color)
            m_DropHighLightBackColor = value
        End Set
    End Property


    Public Property DropHighLightForeColor() As Color
        Get
            Return m_DropHighLightForeColor
        End Get
        Set(ByVal value As Color)
            m_DropHighLightForeColor = value
        End Set
    End Property


    Public Property DropLineColor() As Color
        Get
            Return m_DropLineColor
        End Get
        Set(ByVal value As Color)
            m_DropLineColor = value
        End Set
    End Property

    ''' <summary>
    ''' 0 means half the row height. See SetDropHighlightRow.
    ''' </summary>
    Public Property EdgeSensitivity() As Integer
        Get
            Return m_EdgeSensitivity
        End Get
        Set(ByVal value As Integer)
            m_EdgeSensitivity = value
        End Set
    End Property

    Private Property DropHighLightRow() As UltraGridRow
        Get
            Return m_DropHighLightRow
        End Get
        Set(ByVal value As UltraGridRow)
            If (m_DropHighLightRow.Equals(value)) Then Return

            m_DropHighLightRow = value
            PositionChanged()
        End Set
    End Property


#End Region

#Region "Dispose pattern"
    Private disposedValue As Boolean = False        ' To detect redundant calls
#End Region

#Region "IDisposable Support"
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)

        ' The filter holds only managed references. Dispose just sets the flag.
        If Not Me.disposedValue Then

        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region
End Class
