' Extends the grid's text box cell with an Enabled flag and a back colour for the editing control.
' When the cell is disabled, Paint skips base painting and draws the background, the border, a
' visual-style text box inside the border and padding, and the formatted text. When it is enabled,
' the base class paints first. In edit mode the active editing TextBox is then restyled and
' resized to the padded area; otherwise a frame in the highlight colour is drawn. OnClick
' invalidates the cell so that Paint runs again after each click.
Imports Microsoft.Win32.SafeHandles
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Public Class DataGridViewAdvancedTextBoxCell
    Inherits DataGridViewTextBoxCell

    ''' <summary>
    ''' The constructor sets this to True, so cells take the enabled paint path by default.
    ''' </summary>
    Private enabledValue As Boolean
    Public Property Enabled() As Boolean
        Get
            Return enabledValue
        End Get
        Set(ByVal value As Boolean)
            enabledValue = value
        End Set
    End Property

    ''' <summary>
    ''' Starts as Color.Empty, and while it is Empty the editing control gets a White background.
    ''' </summary>
    Private mEditingControlBackColor As Color
    Public Property EditingControlBackColor() As Color
        Get
            Return mEditingControlBackColor
        End Get
        Set(ByVal value As Color)
            mEditingControlBackColor = value
        End Set
    End Property

    Public Overrides Function Clone() As Object

        ' Only Enabled is copied, so an EditingControlBackColor set on a template does not reach
        ' the cells cloned from it.
        Dim clonedCell As DataGridViewAdvancedTextBoxCell = CType(MyBase.Clone(), DataGridViewAdvancedTextBoxCell)
        clonedCell.Enabled = Enabled
        Return clonedCell

    End Function

    Public Sub New()

        enabledValue = True

    End Sub

    Public Overrides Sub PositionEditingControl(ByVal setLocation As Boolean, ByVal setSize As Boolean, ByVal cellBounds As Rectangle, ByVal cellClip As Rectangle, ByVal cellStyle As DataGridViewCellStyle, ByVal singleVerticalBorderAdded As Boolean, ByVal singleHorizontalBorderAdded As Boolean, ByVal isFirstDisplayedColumn As Boolean, ByVal isFirstDisplayedRow As Boolean)
        MyBase.PositionEditingControl(setLocation, setSize, cellBounds, cellClip, cellStyle, singleVerticalBorderAdded, singleHorizontalBorderAdded, isFirstDisplayedColumn, isFirstDisplayedRow)
    End Sub


    Protected Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal cellBounds As System.Drawing.Rectangle, ByVal rowIndex As Integer, ByVal elementState As System.Windows.Forms.DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, ByVal advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle, ByVal paintParts As System.Windows.Forms.DataGridViewPaintParts)

        If Not enabledValue Then

            If (paintParts And DataGridViewPaintParts.Background) = DataGridViewPaintParts.Background Then

                Dim backAreaBrush As New SolidBrush(cellStyle.BackColor)
                graphics.FillRectangle(backAreaBrush, cellBounds)
                backAreaBrush.Dispose()

            End If

            If (paintParts And DataGridViewPaintParts.Border) = DataGridViewPaintParts.Border Then

                Me.PaintBorder(graphics, clipBounds, cellBounds, cellStyle, advancedBorderStyle)

            End If

            ' Uses the same reduction by border widths and padding as the button cell: a 100×24
            ' cell with right and bottom borders of 1 and padding of 2 gives 95×19 at 2,2.
            Dim buttonArea As Rectangle = cellBounds
            Dim buttonAdjustment As Rectangle = Me.BorderWidths(advancedBorderStyle)

            buttonArea.X += buttonAdjustment.X + Me.Style.Padding.Left
            buttonArea.Y += buttonAdjustment.Y + Me.Style.Padding.Top
            buttonArea.Height -= buttonAdjustment.Height + Me.Style.Padding.Bottom + Me.Style.Padding.Top
            buttonArea.Width -= buttonAdjustment.Width + Me.Style.Padding.Right + Me.Style.Padding.Left

            ' The text box is drawn in the Normal state, and the text below in WindowText rather
            ' than a grey colour.
            TextBoxRenderer.DrawTextBox(graphics, buttonArea, System.Windows.Forms.VisualStyles.TextBoxState.Normal)

            If TypeOf Me.FormattedValue Is String Then

                TextRenderer.DrawText(graphics, CStr(Me.FormattedValue), Me.DataGridView.Font, buttonArea, SystemColors.WindowText)

            End If

        Else

            MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)
            Dim buttonArea As Rectangle = cellBounds
            Dim buttonAdjustment As Rectangle = Me.BorderWidths(advancedBorderStyle)
            buttonArea.X += buttonAdjustment.X + Me.Style.Padding.Left
            buttonArea.Y += buttonAdjustment.Y + Me.Style.Padding.Top
            ' Padding.Vertical is Top+Bottom and Padding.Horizontal is Left+Right, so this gives
            ' the same area as the disabled path.
            buttonArea.Height -= buttonAdjustment.Height + Me.Style.Padding.Vertical
            buttonArea.Width -= buttonAdjustment.Width + Me.Style.Padding.Horizontal

            If Me.IsInEditMode = True Then

                Dim c As TextBox
                ' CType throws InvalidCastException if the editing control is some other kind of
                ' control. A missing control gives Nothing, which the check below catches.
                c = CType(Me.DataGridView.EditingControl, TextBox)

                If c IsNot Nothing Then

                    c.BorderStyle = BorderStyle.Fixed3D
                    c.BackColor = If(mEditingControlBackColor.IsEmpty, Color.White, mEditingControlBackColor)
                    ' Top and Left are set relative to the control's container, and the size
                    ' follows the padded area rather than the full cell.
                    c.Top = 0
                    c.Left = 0
                    c.Width = buttonArea.Width
                    c.Height = buttonArea.Height

                End If

            Else

                ' A new TextBox is built on every paint only to read its default Height, so the
                ' frame height follows that control, not the cell.
                Dim tb As New TextBox
                Dim dgBorderPen As Pen = New Pen(SystemColors.Highlight)

                ' Draws the top and left edges, then the bottom and right. With X 2, Y 2, width 95
                ' and box height h, the top runs from x 2 to 95, the bottom from x 2 to 96 at y
                ' h+1, and the right edge sits at x 96.
                graphics.DrawLine(dgBorderPen, buttonArea.X, buttonArea.Y, buttonArea.X + buttonArea.Width - 2, buttonArea.Y)
                graphics.DrawLine(dgBorderPen, buttonArea.X, buttonArea.Y, buttonArea.X, buttonArea.Y + tb.Height - 2)

                dgBorderPen.Dispose()
                dgBorderPen = New Pen(SystemColors.Highlight)
                graphics.DrawLine(dgBorderPen, buttonArea.X, buttonArea.Y + tb.Height - 1, buttonArea.X + buttonArea.Width - 1, buttonArea.Y + tb.Height - 1)

                graphics.DrawLine(dgBorderPen, buttonArea.X + buttonArea.Width - 1, buttonArea.Y, buttonArea.X + buttonArea.Width - 1, buttonArea.Y + tb.Height - 1)
                dgBorderPen.Dispose()

            End If


        End If

    End Sub


    Protected Overrides Sub OnClick(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

        MyBase.OnClick(e)
        ' Repainting after the click lets Paint see the current IsInEditMode and apply the
        ' editing-control styling.
        Me.DataGridView.InvalidateCell(Me)

    End Sub

End Class
