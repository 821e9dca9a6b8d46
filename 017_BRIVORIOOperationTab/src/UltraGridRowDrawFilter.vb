' Draws a border around one chosen grid row as an Infragistics draw filter. It asks for both draw
' phases of every element and does nothing in the before phase. After the grid element itself is
' drawn, it paints a rectangle over the highlighted row's element in the active row scroll region,
' using BorderColor and BorderWidth (red and 2 by default). HighlightRow selects the row, and with
' no row set the grid draws alone.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Friend Class UltraGridRowDrawFilter
    Implements IUIElementDrawFilter, IDisposable

    Public Event Invalidate(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event QueryStateAllowedForRow(ByVal sender As Object, ByVal e As QueryStateAllowedForRowEventArgs)

    Private m_UltraGrid As UltraGrid


    Private m_HighlightRow As UltraGridRow
    Private m_BorderWidth As Integer
    Private m_BorderColor As Color

    Public Sub New(ByVal UltraGrid As UltraGrid)
        m_UltraGrid = UltraGrid
        InitProperties()
    End Sub

    Private Sub InitProperties()
        m_HighlightRow = Nothing
        m_BorderWidth = 2
        m_BorderColor = System.Drawing.Color.Red
    End Sub


    Public ReadOnly Property UltraGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
        Get
            Return m_UltraGrid
        End Get
    End Property
#Region "Implements Infragistics.Win.IUIElementDrawFilter"


    ''' <summary>
    ''' Every path returns False, so the grid's own drawing of each element always goes ahead and
    ''' the border is added on top of it.
    ''' </summary>
    Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
        If HighlightRow Is Nothing Then Exit Function

        ' Raised on every filtered draw call while a row is highlighted, carrying that row to the
        ' handlers.
        Dim e As New QueryStateAllowedForRowEventArgs
        e.Row = HighlightRow
        RaiseEvent QueryStateAllowedForRow(Me, e)

        Dim ele As UIElement = drawParams.Element
        Select Case drawPhase
            Case Infragistics.Win.DrawPhase.BeforeDrawElement

            Case Infragistics.Win.DrawPhase.AfterDrawElement

                ' If this is the grid element being drawn, then draw the border lines
                If TypeOf ele Is UltraGridUIElement Then
                    Dim r As Rectangle
                    Dim l As Integer
                    Dim m_UltraGrid As UltraGrid
                    Dim iRightOffset As Integer
                    Dim iTotalOffset As Integer
                    Dim g As Graphics = drawParams.Graphics
                    ' Searches the grid element's descendants for the highlighted row's
                    ' RowUIElement; when the row is scrolled out of view, none exists and nothing
                    ' is drawn.
                    Dim rowele As RowUIElement = CType(drawParams.Element.GetDescendant(GetType(RowUIElement), HighlightRow), RowUIElement)
                    If rowele Is Nothing Then Return False
                    r = rowele.Rect
                    l = r.Left
                    ' This local shadows the field and takes the grid from the row element's
                    ' context.
                    m_UltraGrid = CType(rowele.GetContext(GetType(UltraGrid)), UltraGrid)
                    iRightOffset = 0
                    ' Fewer visible rows than rows in the grid's Rows collection is taken to mean
                    ' a vertical scrollbar is shown; the offset is then its width plus 4,
                    ' otherwise 4.
                    If m_UltraGrid.ActiveRowScrollRegion.VisibleRows.Count < m_UltraGrid.Rows.Count Then
                        iRightOffset = SystemInformation.VerticalScrollBarWidth + 4
                    Else
                        iRightOffset = 4
                    End If
                    iTotalOffset = m_UltraGrid.DisplayRectangle.Right - iRightOffset
                    If Not HighlightRow.GetUIElement(m_UltraGrid.ActiveRowScrollRegion) Is Nothing Then
                        ' The pen is disposed after drawing the one rectangle, which is the row's
                        ' own element rectangle in the active scroll region.
                        Using pn As New Pen(BorderColor, BorderWidth)
                            g.DrawRectangle(pn, HighlightRow.GetUIElement(m_UltraGrid.ActiveRowScrollRegion).Rect)
                        End Using
                    End If
                End If
        End Select

    End Function

    Public Class QueryStateAllowedForRowEventArgs
        Inherits EventArgs
        Public Row As UltraGridRow
    End Class

    Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
        ' Both phases are requested for every element, so DrawElement is called twice for each
        ' element drawn.
        Return DrawPhase.BeforeDrawElement Or DrawPhase.AfterDrawElement
    End Function
#End Region
    ''' <summary>
    ''' Invalidates the whole grid so it repaints and DrawElement runs again with the current
    ''' HighlightRow.
    ''' </summary>
    Private Sub PositionChanged()
        UltraGrid.Invalidate()
    End Sub
#Region "Properties"
    ''' <summary>
    ''' Setting the row does not repaint by itself; the border moves only on the grid's next paint.
    ''' </summary>
    Public Property HighlightRow() As UltraGridRow
        Get
            Return m_HighlightRow
        End Get
        Set(ByVal Value As UltraGridRow)
            m_HighlightRow = Value
        End Set
    End Property

    Public Property BorderWidth() As Integer
        Get
            Return m_BorderWidth
        End Get
        Set(ByVal Value As Integer)
            m_BorderWidth = Value

        End Set
    End Property


    Public Property BorderColor() As System.Drawing.Color
        Get
            Return m_BorderColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_BorderColor = Value

        End Set
    End Property

#End Region

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).

    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Only the disposed flag is recorded; the grid reference is not released.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        System.GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
