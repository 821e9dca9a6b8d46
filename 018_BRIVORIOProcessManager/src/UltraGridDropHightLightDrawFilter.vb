' Draws drag-and-drop target feedback on an Infragistics UltraGrid as a draw filter. The host
' passes the hovered row and mouse point to SetDropHighlightRow, which classifies the point as
' above, below or on the row and invalidates the grid only when the target changes. During
' painting, DrawElement first raises QueryStateAllowedForRow so the host can veto the current
' position. In the before-draw phase it recolors the target row for an on-row drop. In the
' after-draw phase of the whole grid element it draws a bracketed line above or below the row, or,
' in OnRow drop style, a rectangle around it. ClearDropHighlight removes the target.
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports System.Runtime.InteropServices
Imports Infragistics.Win.Design
Imports Microsoft.VisualBasic

Friend Class UltraGridDropHightLightDrawFilter

    Implements IUIElementDrawFilter
    Implements IDisposable

    ''' <summary>
    ''' Handlers clear bits in StatesAllowed, which starts as All, to forbid positions; nothing is
    ''' drawn unless every bit of the current position is still allowed.
    ''' </summary>
    Public Class QueryStateAllowedForRowEventArgs
        Inherits EventArgs

        Public Row As UltraGridRow
        Public DropLinePosition As DropLinePosition
        Public StatesAllowed As DropLinePosition

    End Class

    Public Event Invalidate(ByVal sender As Object, ByVal e As EventArgs)
    Public Event QueryStateAllowedForRow(ByVal sender As Object, ByVal e As UltraGridDropHightLightDrawFilter.QueryStateAllowedForRowEventArgs)

#Region "Member Variables"

    Private m_UltraGrid As UltraGrid
    Private m_DropStyle As DropStyle

    ''' <summary>
    ''' Keeps the most recent non-null target row, even after the highlight is cleared.
    ''' </summary>
    Private m_LastValidDropRow As UltraGridRow
    Private m_DropLinePosition As DropLinePosition
    Private m_DropLineWidth As Integer
    Private m_DropHighLightBackColor As Color
    Private m_DropHighLightForeColor As Color
    Private m_DropLineColor As Color
    ''' <summary>
    ''' Distance in pixels from a row's top or bottom edge within which the point counts as above or
    ''' below the row; 0 means half the row height.
    ''' </summary>
    Private m_EdgeSensitivity As Integer

    Private m_DropHighLightRow As UltraGridRow

    ' IDisposable
    Private disposedValue As Boolean = False

#End Region

#Region "Constructors"

    Public Sub New(ByVal UltraGrid As UltraGrid)
        MyBase.New()
        m_UltraGrid = UltraGrid
        InitProperties()
    End Sub

    ''' <summary>
    ''' Defaults: system highlight colors for the target row, a red 3 px line, 2 px edge
    ''' sensitivity, and lines drawn before or after the row.
    ''' </summary>
    Private Sub InitProperties()
        m_DropHighLightRow = Nothing
        m_DropLinePosition = DropLinePosition.None
        m_DropHighLightBackColor = SystemColors.Highlight
        m_DropHighLightForeColor = SystemColors.HighlightText
        m_DropLineColor = Color.Red
        m_EdgeSensitivity = 2
        m_DropLineWidth = 3
        m_DropStyle = DropStyle.BeforeAfterRow
    End Sub


#End Region

#Region "Properties"

    Public ReadOnly Property UltraGrid() As UltraGrid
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

#End Region

#Region "Methods"

    Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement

        Try
            ' Drawing happens only while both a target row and a position are set.
            If Not DropHighLightRow Is Nothing And Not Me.DropLinePosition = DropLinePosition.None Then
                Dim Args As New QueryStateAllowedForRowEventArgs()
                Args.Row = DropHighLightRow
                Args.DropLinePosition = Me.DropLinePosition
                Args.StatesAllowed = DropLinePosition.All
                RaiseEvent QueryStateAllowedForRow(Me, Args)
                ' Example: the position is BelowRow and a handler removes BelowRow from All; the
                ' bitwise And then gives 0, not BelowRow, so the method returns False and the grid
                ' paints without feedback.
                If (Args.StatesAllowed And Me.DropLinePosition) <> Me.DropLinePosition Then Return Nothing

                Dim Element As UIElement
                Element = drawParams.Element

                Select Case drawPhase
                    ' Setting the appearance before the row element draws makes the grid's normal
                    ' painting use the highlight colors.
                    Case DrawPhase.BeforeDrawElement
                        If (Me.DropLinePosition And DropLinePosition.OnRow) = DropLinePosition.OnRow Then
                            If TypeOf (Element) Is RowUIElement Then
                                Dim Row As UltraGridRow
                                Row = CType(Element.GetContext(GetType(UltraGridRow)), UltraGridRow)

                                If Row.Equals(DropHighLightRow) Then
                                    drawParams.AppearanceData.BackColor = Me.DropHighLightBackColor
                                    drawParams.AppearanceData.ForeColor = Me.DropHighLightForeColor
                                End If
                            End If
                        End If
                    ' Lines are drawn after the whole grid element has painted, so they appear on
                    ' top of every row and the borders between rows.
                    Case DrawPhase.AfterDrawElement
                        If TypeOf (Element) Is UltraGridUIElement Then
                            ' The pen is created and disposed on each paint, so the filter holds
                            ' no drawing resources between paints.
                            Using DropLinePen As New Pen(Me.DropLineColor, DropLineWidth)

                            ' get the graphics object to use for drawing 
                            '
                            Dim g As Graphics

                            g = drawParams.Graphics
                            Dim GridElement As UltraGridUIElement
                            GridElement = CType(drawParams.Element, UltraGridUIElement)

                            ' determine the left and right pixel values for the AboveRow and belowRow
                            '
                            ' get the left location of the row
                            Dim Left As Integer = 0

                            If Not GridElement Is Nothing Then
                                Left = GridElement.Rect.Left
                            Else
                                Return Nothing
                            End If


                            ' get the right location of the row to the last Column

                            Dim Grid As UltraGrid = CType(GridElement.GetContext(GetType(UltraGrid)), UltraGrid)
                            ' The line ends 4 px short of the right edge of the grid's display
                            ' rectangle.
                            Dim Right As Integer = Grid.DisplayRectangle.Right - 4

                            Select Case Me.DropStyle
                                Case DropStyle.BeforeAfterRow
                                    Dim Y As Integer
                                    If (Me.DropLinePosition And DropLinePosition.AboveRow) = DropLinePosition.AboveRow Then
                                        Y = DropHighLightRow.GetUIElement().Rect.Top

                                        g.DrawLine(DropLinePen, Left, Y, Right, Y)

                                        ' After the 3 px line, the pen narrows to 1 px for the end
                                        ' marks: two short vertical strokes at each end, spanning
                                        ' Y-3..Y+2 and Y-2..Y+1, form a small bracket.
                                        DropLinePen.Width = 1
                                        g.DrawLine(DropLinePen, Left, Y - 3, Left, Y + 2)
                                        g.DrawLine(DropLinePen, Left + 1, Y - 2, Left + 1, Y + 1)

                                        g.DrawLine(DropLinePen, Right, Y - 3, Right, Y + 2)
                                        g.DrawLine(DropLinePen, Right - 1, Y - 2, Right - 1, Y + 1)
                                    End If
                                    ' Without the BelowRow bit, drawing ends after the above-row
                                    ' line.
                                    If Not (Me.DropLinePosition And DropLinePosition.BelowRow) = DropLinePosition.BelowRow Then Return Nothing

                                    Y = DropHighLightRow.GetUIElement().Rect.Bottom

                                    g.DrawLine(DropLinePen, Left, Y, Right, Y)

                                    g.DrawLine(DropLinePen, Left, Y - 3, Left, Y + 2)
                                    g.DrawLine(DropLinePen, Left + 1, Y - 2, Left + 1, Y + 1)

                                    g.DrawLine(DropLinePen, Right, Y - 3, Right, Y + 2)
                                    g.DrawLine(DropLinePen, Right - 1, Y - 2, Right - 1, Y + 1)
                                ' In OnRow style, the row is outlined with a rectangle, whatever
                                ' the position bits are.
                                Case DropStyle.OnRow
                                    g.DrawRectangle(DropLinePen, DropHighLightRow.GetUIElement().Rect)
                            End Select
                            End Using

                        End If
                End Select
            End If
        Catch ex As Exception

        End Try
    End Function

    Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
        ' Both phases are needed: the before phase for row colors and the after phase for lines.
        Return DrawPhase.BeforeDrawElement Or DrawPhase.AfterDrawElement
    End Function

    Public Sub ClearDropHighlight()
        ' This invalidates the grid only if a target row was set.
        SetDropHighlightRow(Nothing, DropLinePosition.None)
    End Sub


    ''' <summary>
    ''' Example with row top 100, bottom 120 and sensitivity 2: Y 101 is below 102, so AboveRow; Y
    ''' 118 is above 117, so BelowRow; Y 110 is OnRow. Row must not be Nothing.
    ''' </summary>
    Public Sub SetDropHighlightRow(ByVal Row As UltraGridRow, ByVal PointInGridCoords As Point)
        Dim EdgeSensitivity As Integer = Me.EdgeSensitivity

        If EdgeSensitivity = 0 Then
            ' With half the row height, the above and below bands cover the whole row, so OnRow is
            ' never chosen. Example: height 20, top 100 gives above for Y below 110 and below for
            ' Y above 109.
            EdgeSensitivity = Row.Height / 2
        End If

        Dim RowRect As Rectangle
        Dim NewDropLinePosition As DropLinePosition

        Select Case PointInGridCoords.Y
            Case Is < (Row.GetUIElement().Rect.Top + EdgeSensitivity)
                NewDropLinePosition = DropLinePosition.AboveRow
            Case Is > (Row.GetUIElement().Rect.Bottom - EdgeSensitivity - 1)
                NewDropLinePosition = DropLinePosition.BelowRow
            Case Else
                NewDropLinePosition = DropLinePosition.OnRow
        End Select

        SetDropHighlightRow(Row, NewDropLinePosition)
    End Sub

    ''' <summary>
    ''' A change is either a different row or a different position; passing Nothing clears the
    ''' target but leaves LastValidDropRow as it was.
    ''' </summary>
    Private Sub SetDropHighlightRow(ByVal Row As UltraGridRow, ByVal DropLinePosition As DropLinePosition)
        Dim Change As Boolean

        Try
            If Not DropHighLightRow Is Nothing Then
                If DropHighLightRow.Equals(Row) And Me.m_DropLinePosition = DropLinePosition Then
                    Change = False
                Else
                    Change = True
                End If
            Else
                Change = Not (Row Is Nothing)
            End If
        Catch ex As Exception
            ' If the comparison throws, the call counts as a change only when moving from no row
            ' to a row.
            If DropHighLightRow Is Nothing Then Change = Not (Row Is Nothing)
        End Try

        ' The fields are written directly rather than through the properties, so at most one
        ' invalidation happens, controlled by Change.
        m_DropHighLightRow = Row
        Me.m_DropLinePosition = DropLinePosition

        If Not Row Is Nothing Then
            m_LastValidDropRow = Row
        End If

        If Change Then
            PositionChanged()
        End If
    End Sub

    Public ReadOnly Property LastValidDropRow() As UltraGridRow
        Get
            Return m_LastValidDropRow
        End Get
    End Property

    Private Sub PositionChanged()
        ' Invalidating the whole grid makes DrawElement repaint with the new target.
        UltraGrid.Invalidate()
    End Sub
#End Region

#Region "Properties"


    Public Property DropLinePosition() As DropLinePosition
        Get
            Return m_DropLinePosition
        End Get
        Set(ByVal value As DropLinePosition)
            ' Invalidates the grid only when the value actually changes.
            If m_DropLinePosition = value Then Return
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
            If m_DropHighLightRow.Equals(value) Then Return
            m_DropHighLightRow = value
            PositionChanged()
        End Set
    End Property

#End Region

#Region " IDisposable "


    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' No resources are released here; only the disposed flag is set.
        If Not Me.disposedValue Then
        End If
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
