' Extends the grid's button cell with an Enabled flag and a small bitmap. When the cell is
' disabled, Paint skips base painting and draws the background, the border, a disabled push button
' inside the border and padding, grey text and a greyed image itself. When it is enabled, the base
' class paints first and the image is drawn on top. Clone copies both properties so that cells
' cloned from a template keep them. Enabled only changes painting; nothing in this class stops
' clicks.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Public Class DataGridViewAdvancedButtonCell
    Inherits DataGridViewButtonCell

    ''' <summary>
    ''' The constructor sets this to True, so a new cell paints as a normal button until Enabled is
    ''' cleared.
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

    Private mImage As Bitmap
    Public Property Image() As Bitmap
        Get
            Return mImage
        End Get
        Set(ByVal value As Bitmap)
            mImage = value
        End Set
    End Property

    Public Overrides Function Clone() As Object

        ' The base Clone does not know these members, so they are copied by hand. The same Bitmap
        ' object is shared by both cells, not duplicated.
        Dim clonedCell As DataGridViewAdvancedButtonCell = CType(MyBase.Clone(), DataGridViewAdvancedButtonCell)
        clonedCell.Enabled = Enabled
        clonedCell.Image = Image
        Return clonedCell

    End Function

    Public Sub New()

        enabledValue = True

    End Sub

    Protected Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal cellBounds As System.Drawing.Rectangle, ByVal rowIndex As Integer, ByVal elementState As System.Windows.Forms.DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, ByVal advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle, ByVal paintParts As System.Windows.Forms.DataGridViewPaintParts)

        If Not enabledValue Then

            If (paintParts And DataGridViewPaintParts.Background) = DataGridViewPaintParts.Background Then

                Dim SolidBrush As New SolidBrush(cellStyle.BackColor)

                graphics.FillRectangle(SolidBrush, cellBounds)

                SolidBrush.Dispose()

            End If

            If (paintParts And DataGridViewPaintParts.Border) = DataGridViewPaintParts.Border Then

                PaintBorder(graphics, clipBounds, cellBounds, cellStyle, advancedBorderStyle)

            End If

            Dim buttonArea As Rectangle = cellBounds
            Dim buttonAdjustment As Rectangle = BorderWidths(advancedBorderStyle)

            ' Shrinks the cell by its border widths and padding. For example, a 100×24 cell at 0,0
            ' with right and bottom borders of 1 and padding of 2 on every side gives a button
            ' area at 2,2 sized 95×19.
            buttonArea.X += buttonAdjustment.X + Style.Padding.Left
            buttonArea.Y += buttonAdjustment.Y + Style.Padding.Top
            buttonArea.Height -= buttonAdjustment.Height + Style.Padding.Bottom + Style.Padding.Top
            buttonArea.Width -= buttonAdjustment.Width + Style.Padding.Right + Style.Padding.Left
            ButtonRenderer.DrawButton(graphics, buttonArea, System.Windows.Forms.VisualStyles.PushButtonState.Disabled)


            If TypeOf Me.FormattedValue Is String Then

                TextRenderer.DrawText(graphics, CStr(Me.FormattedValue), DataGridView.Font, buttonArea, SystemColors.GrayText)
            End If
            If Image IsNot Nothing Then

                ' Only images up to 16×16 are drawn, and larger ones are skipped. Centring rounds
                ' through CInt: area X 2, width 95 and image width 16 give 2 + 47.5 − 8 = 41.5,
                ' which rounds to 42.
                If Image.Width <= 16 AndAlso Image.Height <= 16 Then

                    Dim Rect As Rectangle = New Rectangle()
                    Rect.X = CInt((buttonArea.X + (buttonArea.Width / 2) - (Image.Width / 2)))
                    Rect.Y = CInt((buttonArea.Y + (buttonArea.Height / 2) - (Image.Height / 2)))
                    Rect.Width = 16
                    Rect.Height = 16

                    ' DrawImageDisabled uses only the X and Y of Rect, so the image is drawn at
                    ' its own size.
                    ControlPaint.DrawImageDisabled(graphics, mImage, Rect.X, Rect.Y, Color.Empty)

                End If


            End If

        Else
            MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)

            If Image IsNot Nothing Then

                If Image.Width <= 16 AndAlso Image.Height <= 16 Then

                    Dim Rect As Rectangle = New Rectangle()
                    ' In the enabled path the image is centred on the full cell bounds, not the
                    ' padded area, and is drawn into the 16×16 Rect.
                    Rect.X = CInt((cellBounds.X + (cellBounds.Width / 2) - (Image.Width / 2)))
                    Rect.Y = CInt((cellBounds.Y + (cellBounds.Height / 2) - (Image.Height / 2)))
                    Rect.Width = 16
                    Rect.Height = 16

                    graphics.DrawImage(mImage, Rect)

                End If


            End If

        End If

    End Sub

End Class
