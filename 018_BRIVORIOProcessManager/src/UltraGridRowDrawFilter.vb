' Outlines one row of an Infragistics UltraGrid with a rectangle, red and 2 px wide by default, as
' a draw filter. When the whole grid element has finished painting, DrawElement finds the row's
' element in the element tree and draws the border on the row's rectangle in the active row scroll
' region. QueryStateAllowedForRow is raised on every draw call while a row is set. Setting
' HighlightRow does not repaint the grid, so the caller must invalidate it for a change to show.
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports System.Runtime.InteropServices
Imports Infragistics.Win.Design

Friend Class UltraGridRowDrawFilter

    Implements IUIElementDrawFilter
    Implements IDisposable

    ''' <summary>
    ''' Carries the row being outlined to QueryStateAllowedForRow handlers.
    ''' </summary>
    Public Class QueryStateAllowedForRowEventArgs
        Inherits EventArgs

        Public Row As UltraGridRow

    End Class

    Public Event Invalidate(ByVal sender As Object, ByVal e As EventArgs)
    Public Event QueryStateAllowedForRow(ByVal sender As Object, ByVal e As UltraGridRowDrawFilter.QueryStateAllowedForRowEventArgs)

#Region "Member Variables"

    Private m_UltraGrid As UltraGrid
    ''' <summary>
    ''' Row to outline; Nothing turns the outline off.
    ''' </summary>
    Private m_HighlightRow As UltraGridRow
    Private m_BorderWidth As Integer
    Private m_BorderColor As Color

    ' IDisposable
    Private disposedValue As Boolean = False

#End Region

#Region "Constructors"

    Public Sub New(ByVal UltraGrid As UltraGrid)
        MyBase.New()
        m_UltraGrid = UltraGrid
        InitProperties()
    End Sub

    Private Sub InitProperties()
        m_HighlightRow = Nothing
        m_BorderWidth = 2
        m_BorderColor = Color.Red
    End Sub

#End Region

#Region "Properties"

    Public ReadOnly Property UltraGrid() As UltraGrid
        Get
            Return m_UltraGrid
        End Get
    End Property

#End Region

#Region "Methods"

    Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement

        ' With no row set, the method returns False and the grid draws normally.
        If HighlightRow Is Nothing Then Return Nothing

        Dim Args As New QueryStateAllowedForRowEventArgs()
        Args.Row = HighlightRow
        RaiseEvent QueryStateAllowedForRow(Me, Args)

        Dim Element As UIElement
        Element = drawParams.Element

        Select Case drawPhase
            ' Only the after-draw phase acts; the before-draw phase passes through.
            Case DrawPhase.AfterDrawElement
                If TypeOf (Element) Is UltraGridUIElement Then
                    Using BorderPen As New Pen(Me.BorderColor, BorderWidth)

                    ' get the graphics object to use for drawing 
                    '
                    Dim g As Graphics

                    g = drawParams.Graphics
                    Dim Row As RowUIElement
                    ' Searches the grid's element tree for the row element whose context is the
                    ' highlighted row; if none is found, nothing is drawn.
                    Row = CType(drawParams.Element.GetDescendant(GetType(RowUIElement), HighlightRow), RowUIElement)
                    If Row Is Nothing Then Return Nothing

                    ' determine the left and right pixel values for the AboveRow and belowRow
                    '
                    ' get the left location of the row
                    Dim Left As Integer = Row.Rect.Left
                    Dim Grid As UltraGrid = CType(Row.GetContext(GetType(UltraGrid)), UltraGrid)
                    Dim ScorllbarWidth As Integer
                    If Grid.ActiveRowScrollRegion.VisibleRows.Count < Grid.Rows.Count Then
                        ScorllbarWidth = (SystemInformation.VerticalScrollBarWidth + 4)
                    Else
                        ScorllbarWidth = 4
                    End If
                    Dim Right As Integer = Grid.DisplayRectangle.Right - ScorllbarWidth

                    ' The border is drawn only where the row has an element in the active scroll
                    ' region.
                    If Not HighlightRow.GetUIElement(Grid.ActiveRowScrollRegion) Is Nothing Then
                        g.DrawRectangle(BorderPen, HighlightRow.GetUIElement(Grid.ActiveRowScrollRegion).Rect)
                    End If
                    End Using
                End If
        End Select
    End Function

    Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
        ' Both phases are requested, although only the after-draw phase draws anything.
        Return DrawPhase.BeforeDrawElement Or DrawPhase.AfterDrawElement
    End Function

    Private Sub PositionChanged()
        UltraGrid.Invalidate()
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' The value is stored without invalidating the grid.
    ''' </summary>
    Public Property HighlightRow() As UltraGridRow
        Get
            Return m_HighlightRow
        End Get
        Set(ByVal value As UltraGridRow)
            m_HighlightRow = value
        End Set
    End Property

    ''' <summary>
    ''' Pen width in pixels, read on each paint.
    ''' </summary>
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

#Region " IDisposable "


    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        ' No resources are released here; only the disposed flag is set.
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ich möchte nicht, dass dieser Code von einem fremden Programmierer geändert wird. Fügen Sie Ihren Bereinigungscode
        ' in die Dispose(ByVal disposing As Boolean) Methode, die oben definiert wurde.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
