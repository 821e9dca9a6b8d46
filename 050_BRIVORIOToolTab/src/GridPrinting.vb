Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

''' <summary>
''' Prints a DataGridView across pages. Visible columns are scaled to the margin width. Every page
''' repeats the title and column headers, and the footer shows the user, date, time and page number.
''' </summary>
Public Class GridPrinting
    ' This object stores the settings to be 
    ' applied to the strings during printing.
    Private oStringFormat As StringFormat
    Private oStringFormatComboBox As StringFormat
    ' These objects provide the visual styles
    ' of the different cell types when
    ' they are painting on the form to be 
    ' printed. They are not themselves 
    ' printed objects, but are used as 
    ' the basis for drawing on the 
    ' printed page.
    Private oButton As Button
    Private oCheckbox As CheckBox
    Private oComboBox As ComboBox

    ' This variable is used to store the total width of all
    ' of the columns to be printed so that the ratio of
    ' the page width to the total grid width can be determined.
    ' This information is, in turn, used to determine if the 
    ' widths of the columns must be adjusted so that the 
    ' printed grid will match the visual appearance of the
    ' grid on the screen.
    Private nTotalWidth As Int16

    ' This variable is used to track the location of the next
    ' row to be printed. This variable is important because
    ' after each page is printed, this value will be used to
    ' determine where the printing of the next page should
    ' begin.
    Private nRowPos As Int16

    ' This variable indicates whether or not a new page
    ' is being worked with. It is used to determine
    ' whether or not to repaint all background colors,
    ' header text and borders. This is important because
    ' the printing of each grid cell is handled individually
    ' rather than the entire grid being handed off to the
    ' PrintPage event handler at one time.
    Private NewPage As Boolean

    ' This variable tracks the current page number.
    ' This number is used in calculating where to 
    ' begin printing.
    Private nPageNo As Int16

#Region "Declare your WinForm Data here (s)"

    'The data we wish to print
    Private m_Grid As DataGridView
    Private WithEvents m_PrintDocument As PrintDocument

#End Region

#Region "Declare your Properties here.....(s)"
    Private m_Header As String
    Private m_UserName As String
#End Region

#Region "Constructor here..."
    Public Sub New(ByVal Grid As DataGridView)
        m_Grid = Grid
        UserName = Environment.UserName
    End Sub
#End Region

#Region "Methods here....."

    Public Sub Print()

        ' Assigning a new instance to the WithEvents field attaches the BeginPrint and PrintPage
        ' handlers to it.
        m_PrintDocument = New PrintDocument
        m_PrintDocument.Print()

    End Sub

    Public Sub Print(ByVal ShowDialog As Boolean, ByVal Parent As Form)

        Dim PrintDialog As New PrintDialog
        m_PrintDocument = New PrintDocument
        PrintDialog.Document = m_PrintDocument

        Dim result As DialogResult = DialogResult.OK
        If ShowDialog Then result = PrintDialog.ShowDialog(Parent)

        ' Cancelling the dialog prints nothing.
        If result = DialogResult.OK Then
            m_PrintDocument.Print()
        End If

    End Sub

    Public Property Header() As String
        Get
            Return m_Header
        End Get
        Set(ByVal Value As String)
            m_Header = Value
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return m_UserName
        End Get
        Set(ByVal Value As String)
            m_UserName = Value
        End Set
    End Property

#End Region

#Region "Our Events here....."
    ' This event is fired when the printing process begins. It is 
    ' used as an opportunity to set various items before actual
    ' pages begin to print.
    Private Sub m_PrintDocument_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles m_PrintDocument.BeginPrint

        ' BeginPrint runs once per job, before the first PrintPage, so the page and row counters
        ' restart for every print.
        oStringFormat = New StringFormat()
        oStringFormat.Alignment = StringAlignment.Near
        oStringFormat.LineAlignment = StringAlignment.Center
        oStringFormat.Trimming = StringTrimming.EllipsisCharacter

        oStringFormatComboBox = New StringFormat()
        oStringFormatComboBox.LineAlignment = StringAlignment.Center
        oStringFormatComboBox.FormatFlags = StringFormatFlags.NoWrap
        oStringFormatComboBox.Trimming = StringTrimming.EllipsisCharacter

        oButton = New Button()
        oCheckbox = New CheckBox()
        oComboBox = New ComboBox()

        ' Only visible columns are summed. Int16 caps the total at 32767 pixels.
        nTotalWidth = 0

        For Each oColumn As DataGridViewColumn In m_Grid.Columns
            If oColumn.Visible Then _
                nTotalWidth += oColumn.Width
        Next

        nPageNo = 1
        NewPage = True
        nRowPos = 0
    End Sub


    ' The PrintPage event is raised for each page to be printed. The 
    ' majority of the printing code is placed in the event handler for
    ' this event. 
    Private Sub m_PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles m_PrintDocument.PrintPage
        ' Static keeps the column layout measured on page 1 for the following pages of the job.
        Static oColumnLefts As New ArrayList()
        Static oColumnWidths As New ArrayList()
        Static oColumnTypes As New ArrayList()
        Static nHeight As Int16

        Dim nRowsPerPage As Int16

        Dim nTop As Int16 = e.MarginBounds.Top
        Dim nLeft As Int16 = e.MarginBounds.Left
        Dim nCount As Int16

        If nPageNo = 1 Then
            oColumnLefts.Clear()
            oColumnWidths.Clear()
            oColumnTypes.Clear()
            For Each oColumn As DataGridViewColumn In m_Grid.Columns
                If Not oColumn.Visible Then Continue For

                ' This reduces to Width * MarginWidth / TotalWidth. For example, 200 of 800 pixels
                ' on a 650 margin gives 162.5, floored to 162, so the printed columns never exceed
                ' the margin.
                Dim nWidth As Int16 = Math.Floor((oColumn.Width / nTotalWidth * nTotalWidth) * (e.MarginBounds.Width / nTotalWidth))

                ' nHeight is overwritten for each column. Every header and row therefore uses the
                ' last visible column's header height plus 11.
                nHeight = e.Graphics.MeasureString(oColumn.HeaderText, oColumn.InheritedStyle.Font, nWidth).Height + 11

                oColumnLefts.Add(nLeft)
                oColumnWidths.Add(nWidth)
                oColumnTypes.Add(oColumn.GetType())
                nLeft += nWidth
            Next
        End If

        While nRowPos < m_Grid.Rows.Count AndAlso Not m_Grid.Rows(nRowPos).IsNewRow

            Dim oRow As DataGridViewRow = m_Grid.Rows(nRowPos)

            ' When the next row would cross the bottom margin, the page is closed. nRowPos is not
            ' advanced, so this row starts the next page.
            If nTop + nHeight >= e.MarginBounds.Height + e.MarginBounds.Top Then
                DrawFooter(e, nRowsPerPage)
                NewPage = True
                nPageNo += 1
                e.HasMorePages = True
                Exit Sub
            Else

                If NewPage Then
                    ' The title sits above the top margin, raised by its own measured height plus
                    ' 13.
                    e.Graphics.DrawString(Header, _
                        New Font(m_Grid.Font, FontStyle.Bold), _
                        Brushes.Black, _
                        e.MarginBounds.Left, _
                        e.MarginBounds.Top - e.Graphics.MeasureString _
                            (Header, _
                            New Font(m_Grid.Font, FontStyle.Bold), _
                            e.MarginBounds.Width).Height - 13)


                    ' Column headers fill the first band at the top margin, and rows follow
                    ' beneath them.
                    nTop = e.MarginBounds.Top
                    nCount = 0

                    For Each oColumn As DataGridViewColumn In m_Grid.Columns
                        If Not oColumn.Visible Then Continue For

                        e.Graphics.FillRectangle(New SolidBrush(Drawing.Color.LightGray), _
                            New Rectangle(oColumnLefts(nCount), nTop, _
                            oColumnWidths(nCount), nHeight))

                        e.Graphics.DrawRectangle(Pens.Black, _
                            New Rectangle(oColumnLefts(nCount), nTop, _
                            oColumnWidths(nCount), nHeight))

                        e.Graphics.DrawString(oColumn.HeaderText, _
                            oColumn.InheritedStyle.Font, _
                            New SolidBrush(oColumn.InheritedStyle.ForeColor), _
                            New RectangleF(oColumnLefts(nCount), nTop, _
                            oColumnWidths(nCount), nHeight), oStringFormat)
                        nCount += 1
                    Next

                    NewPage = False
                End If

                nTop += nHeight
                nCount = 0
                For Each oCell As DataGridViewCell In oRow.Cells

                    ' nCount advances only for visible cells, so it stays aligned with the lists
                    ' built from visible columns.
                    If Not m_Grid.Columns(oCell.ColumnIndex).Visible Then Continue For


                    ' Types are compared exactly, so a derived column type matches none of these
                    ' branches and prints only its border.
                    If oColumnTypes(nCount) Is GetType(DataGridViewTextBoxColumn) OrElse _
                        oColumnTypes(nCount) Is GetType(DataGridViewLinkColumn) Then

                        ' The Value of a button or combo cell must not be Nothing,
                        ' because ToString is called on it.
                        e.Graphics.DrawString(Convert.ToString(oCell.Value), _
                            oCell.InheritedStyle.Font, _
                            New SolidBrush(oCell.InheritedStyle.ForeColor), _
                            New RectangleF(oColumnLefts(nCount), nTop, _
                            oColumnWidths(nCount), nHeight), oStringFormat)

                    ElseIf oColumnTypes(nCount) Is GetType(DataGridViewButtonColumn) Then

                        ' One hidden Button is resized and rendered to a bitmap for each cell,
                        ' giving the printed cell a button look.
                        oButton.Text = oCell.Value.ToString()
                        oButton.Size = New Size(oColumnWidths(nCount), nHeight)
                        Dim oBitmap As New Bitmap(oButton.Width, oButton.Height)
                        oButton.DrawToBitmap(oBitmap, New Rectangle(0, 0, oBitmap.Width, oBitmap.Height))
                        e.Graphics.DrawImage(oBitmap, New Point(oColumnLefts(nCount), nTop))
                        oBitmap.Dispose()

                    ElseIf oColumnTypes(nCount) Is GetType(DataGridViewCheckBoxColumn) Then

                        ' The box is centred in the cell. For example, a 100x30 cell gives an
                        ' offset of (43, 8).
                        oCheckbox.Size = New Size(14, 14)
                        ' A Value of Nothing converts to False and prints unchecked.
                        oCheckbox.Checked = CType(oCell.Value, Boolean)
                        Dim oBitmap As New Bitmap(oColumnWidths(nCount), nHeight)
                        Dim oTempGraphics As Graphics = Graphics.FromImage(oBitmap)
                        oTempGraphics.FillRectangle(Brushes.White, New Rectangle(0, 0, oBitmap.Width, oBitmap.Height))
                        oCheckbox.DrawToBitmap(oBitmap, New Rectangle(CType(((oBitmap.Width - oCheckbox.Width) / 2), Int32), _
                            CType(((oBitmap.Height - oCheckbox.Height) / 2), Int32), _
                            oCheckbox.Width, oCheckbox.Height))
                        e.Graphics.DrawImage(oBitmap, New Point(oColumnLefts(nCount), nTop))
                        oTempGraphics.Dispose()
                        oBitmap.Dispose()

                    ElseIf oColumnTypes(nCount) Is GetType(DataGridViewComboBoxColumn) Then

                        oComboBox.Size = New Size(oColumnWidths(nCount), nHeight)
                        Dim oBitmap As New Bitmap(oComboBox.Width, oComboBox.Height)
                        oComboBox.DrawToBitmap(oBitmap, New Rectangle(0, 0, oBitmap.Width, oBitmap.Height))
                        e.Graphics.DrawImage(oBitmap, New Point(oColumnLefts(nCount), nTop))
                        oBitmap.Dispose()
                        ' The text is drawn over the combo image, indented 1 pixel and 16 pixels
                        ' narrower so it stays clear of the drop-down arrow. NoWrap keeps it on
                        ' one line.
                        e.Graphics.DrawString(oCell.Value.ToString(), _
                            oCell.InheritedStyle.Font, _
                               New SolidBrush(oCell.InheritedStyle.ForeColor), _
                                New RectangleF(CInt(oColumnLefts(nCount)) + 1, nTop, _
                                 CInt(oColumnWidths(nCount)) - 16, nHeight), oStringFormatComboBox)

                    ElseIf oColumnTypes(nCount) Is GetType(DataGridViewImageColumn) Then

                        Dim oCellSize As Rectangle = New Rectangle(oColumnLefts(nCount), nTop, oColumnWidths(nCount), nHeight)
                        ' The image is drawn at its own size, not scaled. A 16x16 image in a
                        ' 100x30 cell lands at offset (42, 7).
                        Dim oImageSize As Size = CType(oCell.Value, Image).Size

                        e.Graphics.DrawImage(CType(oCell.Value, Image), New Rectangle(CInt(oColumnLefts(nCount)) _
                            + CInt((oCellSize.Width - oImageSize.Width) _
                            / 2), _
                            nTop + CInt((oCellSize.Height - oImageSize.Height) / 2), _
                            CType(oCell.Value, Image).Width, CType(oCell.Value, Image).Height))

                    End If

                    ' The border is drawn after the content so it stays on top.
                    e.Graphics.DrawRectangle(Pens.Black, _
                        New Rectangle(oColumnLefts(nCount), nTop, _
                        oColumnWidths(nCount), nHeight))

                    nCount += 1

                Next

            End If

            nRowPos += 1
            ' This counts only the rows on the current page. It restarts at zero on each PrintPage
            ' call.
            nRowsPerPage += 1

        End While

        DrawFooter(e, nRowsPerPage)

        e.HasMorePages = False
    End Sub

    Private Sub DrawFooter(ByVal e As System.Drawing.Printing.PrintPageEventArgs, _
        ByVal RowsPerPage As Int32)
        ' The page total is estimated from this page's row count. For example, 95 rows at 40 per
        ' page gives 3.
        Dim sPageNo As String = nPageNo.ToString() + " of " + _
            Math.Ceiling((m_Grid.Rows.Count / RowsPerPage)).ToString()


        e.Graphics.DrawString(UserName, _
        m_Grid.Font, Brushes.Black, e.MarginBounds.Left + _
            (e.MarginBounds.Width - e.Graphics.MeasureString(UserName, m_Grid.Font, _
            e.MarginBounds.Width).Width), _
            e.MarginBounds.Top + e.MarginBounds.Height + 7)

        e.Graphics.DrawString(Now().ToLongDateString + " " + _
            Now.ToShortTimeString, m_Grid.Font, _
            Brushes.Black, e.MarginBounds.Left, _
            e.MarginBounds.Top + _
            e.MarginBounds.Height + 7)
        ' The page number is centred, 31 pixels below the bottom margin.
        e.Graphics.DrawString(sPageNo, m_Grid.Font, Brushes.Black, e.MarginBounds.Left + _
            (e.MarginBounds.Width - e.Graphics.MeasureString(sPageNo, m_Grid.Font, _
            e.MarginBounds.Width).Width) / 2, e.MarginBounds.Top + _
            e.MarginBounds.Height + 31)

    End Sub

#End Region

End Class
