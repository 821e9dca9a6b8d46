' Declares the drop-position enums and the iCommands contract, and defines TextPrint, a
' PrintDocument that prints one block of plain text across as many pages as it needs. ShowDialog
' shows a print dialog bound to the document and calls Print only on OK. Print then calls
' OnPrintPage once per page until HasMorePages is False. The field i carries the character offset
' from page to page.
Imports System
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
#Region " iCommands Interface "
Friend Enum DropStyle
    BeforeAfterRow
    OnRow
End Enum

<Flags()> Friend Enum DropLinePosition As Integer
    None = 0
    OnRow = 1
    AboveRow = 2
    BelowRow = 4
    ''' <summary>
    ''' The value is 7, the three row positions combined.
    ''' </summary>
    All = AboveRow Or OnRow Or BelowRow
End Enum
Public Interface iCommands

    Sub Dispose()
    Sub Show(ByVal App As [Object])

    Sub Refresh()
End Interface
#End Region

Class TextPrint
    Inherits PrintDocument
    Private m_Text As String
    Private m_Font As Font
    Private m_Header As String
    Private m_UserName As String

    Friend Sub New(ByVal Text As String)
        m_Text = Text
        ' Defaults UserName to the Windows account name of the current process.
        UserName = System.Environment.UserName
    End Sub

    Friend Sub ShowDialog(ByVal Parent As Form)

        m_Text = Text
        Dim dlgresult As DialogResult

        Dim PrintDialog = New PrintDialog

        PrintDialog.Document = Me
        dlgresult = PrintDialog.ShowDialog(Parent)


        If dlgresult = DialogResult.OK Then
            Me.Print()
        End If

    End Sub

    Friend Property Text() As String
        Get
            Return m_Text
        End Get
        Set(ByVal Value As String)
            m_Text = Value
        End Set
    End Property


    Protected Overrides Sub OnBeginPrint(ByVal ev As System.Drawing.Printing.PrintEventArgs)
        MyBase.OnBeginPrint(ev)
    End Sub

    ''' <summary>
    ''' Count of characters already printed, kept between OnPrintPage calls. It is reset to 0 after
    ''' the last page so a later print starts again at the top.
    ''' </summary>
    Dim i As Integer

    Friend Property Font() As Font

        Get
            If m_Font Is Nothing Then
                ' Created lazily on first read, so Font is never Nothing unless a caller sets it
                ' to Nothing.
                m_Font = New Font("Microsoft Sans Serif", 8.25, _
                                FontStyle.Regular, GraphicsUnit.Point, 0)

            End If
            Return m_Font
        End Get


        Set(ByVal Value As Font)
            m_Font = Value
        End Set
    End Property

    Friend Property Header() As String
        Get
            Header = m_Header
        End Get
        Set(ByVal Value As String)
            m_Header = Value
        End Set
    End Property
    Friend Property UserName() As String
        Get
            Return m_UserName
        End Get
        Set(ByVal Value As String)
            m_UserName = Value
        End Set
    End Property
    Protected Overrides Sub OnPrintPage(ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        MyBase.OnPrintPage(ev)
        ' First figure out how many
        ' characters and lines we
        ' can fit on a page(minus margins)
        Dim charactersOnPage As Integer
        Dim linesPerPage As Integer


        Dim pgSettings As PageSettings = DefaultPageSettings
        ' PaperSize and Margins are in hundredths of an inch. For example, 850×1100 paper with 100
        ' margins gives 650 wide by 900 high.
        Dim printableHeight As Integer = pgSettings.PaperSize.Height _
                              - pgSettings.Margins.Top _
                              - pgSettings.Margins.Bottom

        Dim printableWidth As Integer = pgSettings.PaperSize.Width _
                              - pgSettings.Margins.Left _
                              - pgSettings.Margins.Right

        Dim marginLeft As Integer = pgSettings.Margins.Left
        Dim marginTop As Integer = pgSettings.Margins.Top

        ' Swap width/height if
        ' Landscape is used
        pgSettings = Nothing
        ' In landscape the two printable extents swap, so the example becomes 900 wide by 650
        ' high.
        If Me.DefaultPageSettings.Landscape Then
            Dim Temp As Integer = printableHeight
            printableHeight = printableWidth
            printableWidth = Temp

        End If

        ' Calculate linesPerPage, assume only whole
        ' rows of text fit in printableHeight
        linesPerPage = CInt(printableHeight / Font.Height)

        ' Calculate layout rectangle for formated printing
        ' 
        ' LinesFilled will be returned by MeasureString
        Dim layoutRect As New RectangleF(marginLeft, _
                                         marginTop, _
                                         printableWidth, _
                                         printableHeight)
        Dim linesFilled As Integer

        ' LineLimit keeps partial lines off the page, so charactersOnPage counts only text on
        ' whole lines.
        Dim strFmt As New StringFormat(StringFormatFlags.LineLimit)


        ' Let MeasureString estimate how many characters
        ' will fit on the page
        ev.Graphics.MeasureString(Mid(m_Text, i + 1), Font, New SizeF(printableWidth, printableHeight), strFmt, charactersOnPage, linesFilled)
        ' Print the text
        ev.Graphics.DrawString(Mid(m_Text, i + 1), Font, Brushes.Black, layoutRect, strFmt)

        ' Adjust continuation point
        i += charactersOnPage

        ' Example: 5000 characters with 2100 fitting on page one sets i to 2100 and requests
        ' another page. That page then starts from character 2101.
        If i < m_Text.Length Then
            ev.HasMorePages = True

        Else
            ev.HasMorePages = False
            i = 0
        End If
    End Sub

End Class
