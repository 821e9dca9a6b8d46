' Draws a coloured border around a single grid row, as a draw filter plugged into an Infragistics
' grid. The owner sets HighlightRow, and the grid must then repaint. On each repaint, DrawElement
' finds that row's on-screen element after the grid's main element has painted and outlines it
' with a pen built from BorderColor and BorderWidth. Before drawing, it raises
' QueryStateAllowedForRow with the row. Setting HighlightRow to Nothing stops the border from
' being drawn.
Option Explicit On
Option Strict On
Imports System.Drawing
Imports System.Windows.Forms
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid


Friend Class UltraGridRowDrawFilter
    Implements IUIElementDrawFilter, IDisposable

#Region " Member Vars "
    Private m_UltraGrid As UltraGrid
    Private m_HighlightRow As UltraGridRow
    Private m_BorderWidth As Integer
    Private m_BorderColor As Color
    Private disposedValue As Boolean = False        ' To detect redundant calls

#End Region
    Public Event Invalidate(ByVal sender As Object, ByVal e As EventArgs)

    Public Class QueryStateAllowedForRowEventArgs
        Inherits EventArgs
        Public Row As UltraGridRow
    End Class

    Public Event QueryStateAllowedForRow(ByVal sender As Object, ByVal e As QueryStateAllowedForRowEventArgs)

#Region " Constructor "

    Public Sub New(ByVal UltraGrid As UltraGrid)
        m_UltraGrid = UltraGrid
        InitProperties()
    End Sub

    Private Sub InitProperties()
        m_HighlightRow = Nothing
        ' Border thickness and colour start from the add-in's drag indicator settings but can be
        ' changed later through BorderWidth and BorderColor.
        m_BorderWidth = Commands.AddInApp.Settings.DragIndicatorThickness
        m_BorderColor = Commands.AddInApp.Settings.DragIndicatorColor
    End Sub
#End Region

#Region " Properties "

    Public ReadOnly Property UltraGrid() As UltraGrid
        Get
            Return m_UltraGrid
        End Get
    End Property
#End Region

    Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement

        ' Nothing converts to False for this Boolean result, so the grid's own drawing is left in
        ' place whenever no border is drawn.
        If HighlightRow Is Nothing Then Return Nothing
        ' This is an exact type match, so a row whose runtime type derives from UltraGridRow is
        ' skipped and gets no border.
        If Not HighlightRow.GetType.Equals(GetType(Infragistics.Win.UltraWinGrid.UltraGridRow)) Then Return Nothing

        Dim stateAllowedEventArgs As New QueryStateAllowedForRowEventArgs()
        stateAllowedEventArgs.Row = HighlightRow

        RaiseEvent QueryStateAllowedForRow(Me, stateAllowedEventArgs)

        Dim element As UIElement = drawParams.Element
        Select Case drawPhase

            Case Infragistics.Win.DrawPhase.BeforeDrawElement

            Case Infragistics.Win.DrawPhase.AfterDrawElement

                ' GetPhasesToFilter asks for both phases on every element, but the border is drawn
                ' only once per pass: after the grid's top-level element has painted, so it sits
                ' on top of the cells.
                If TypeOf element Is Infragistics.Win.UltraWinGrid.UltraGridUIElement Then

                    Using myPen As New Pen(Me.BorderColor, Me.BorderWidth)
                    Dim g As System.Drawing.Graphics = drawParams.Graphics
                    Dim control As UltraGrid

                    Dim left As Integer
                    ' This looks for the RowUIElement whose context is the highlighted row. If
                    ' that row is scrolled out of view it has no element, and the method returns
                    ' without drawing.
                    Dim rowUI As Infragistics.Win.UltraWinGrid.RowUIElement = CType(drawParams.Element.GetDescendant(GetType(Infragistics.Win.UltraWinGrid.RowUIElement), HighlightRow), Infragistics.Win.UltraWinGrid.RowUIElement)
                    If rowUI Is Nothing Then Return Nothing

                    left = rowUI.Rect.Left
                    control = CType(rowUI.GetContext(GetType(Infragistics.Win.UltraWinGrid.UltraGrid)), UltraGrid)

                    Dim scrollWidth As Integer = 0
                    If control.ActiveRowScrollRegion.VisibleRows.Count < control.Rows.Count Then
                        scrollWidth = SystemInformation.VerticalScrollBarWidth + 4
                    Else
                        scrollWidth = 4
                    End If

                    Dim right As Integer = control.DisplayRectangle.Right - scrollWidth
                    ' The rectangle is the row element's own bounds. With a width above one, the
                    ' pen straddles the edge, so part of the border falls on neighbouring rows.
                    g.DrawRectangle(myPen, HighlightRow.GetUIElement.Rect())
                    End Using
                End If
        End Select

    End Function

    Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
        ' Both phases are requested so DrawElement is called for every element. All work except
        ' the before-phase case happens in the after phase.
        Return Infragistics.Win.DrawPhase.BeforeDrawElement Or Infragistics.Win.DrawPhase.AfterDrawElement
    End Function

    Private Sub PositionChanged()
        ' Invalidating the whole grid makes it repaint, which runs DrawElement again so the border
        ' follows the current HighlightRow.
        UltraGrid.Invalidate()
    End Sub

#Region " Properties "

    Public Property HighlightRow() As UltraGridRow
        Get
            Return m_HighlightRow
        End Get
        Set(ByVal value As UltraGridRow)
            m_HighlightRow = value
        End Set
    End Property

    Public Property BorderWidth() As Integer
        Get
            Return m_BorderWidth
        End Get
        Set(ByVal value As Integer)
            m_BorderWidth = value
        End Set
    End Property

    Public Property BorderColor() As Color
        Get
            Return m_BorderColor
        End Get
        Set(ByVal value As Color)
            m_BorderColor = value
        End Set
    End Property

#End Region

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If

        End If
        ' Once this flag is set, further Dispose calls fall through the outer check and do
        ' nothing.
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        ' Finalisation is suppressed so the runtime does not run a finalizer for an object that
        ' has already been disposed.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
