Imports System.Drawing.Printing

''' <summary>
''' Prints plain text through a PrintDocument. The page handler draws the text line by line and
''' continues on further pages when it does not fit on one.
''' </summary>
Friend Class OpPrinting


#Region " Printing "

    'variables for printing
    Dim WithEvents m_PrintDocument As PrintDocument
    Dim m_text As String
    Dim m_Header As String
    Dim m_UserName As String
    Dim m_Font As Font
    Dim m_Reader As System.IO.StringReader

    Friend Sub New()

        ' The user name is captured once, when the object is created.
        Me.UserName = System.Environment.UserName()

    End Sub

    ''' <summary>
    ''' Print without using a PrintDialog window.
    ''' </summary>
    ''' <param name="Text"></param>
    ''' <remarks></remarks>
    Friend Sub Print(ByVal Text As String)

        ' m_text must be set before Print, because the PrintPage handler reads it.
        m_text = Text
        ' A new document is created on each call. WithEvents attaches the PrintPage handler to it.
        m_PrintDocument = New Printing.PrintDocument()
        m_PrintDocument.Print()

    End Sub

    ''' <summary>
    ''' Print using the print dialog window
    ''' </summary>
    ''' <param name="Text"></param>
    ''' <remarks></remarks>
    Public Sub Print(ByVal Text As String, ByVal PrintDialogParent As System.Windows.Forms.Form)

        m_text = Text
        Dim PrintDialog As New System.Windows.Forms.PrintDialog()
        m_PrintDocument = New Printing.PrintDocument()
        PrintDialog.Document = m_PrintDocument
        Dim result As System.Windows.Forms.DialogResult = PrintDialog.ShowDialog(PrintDialogParent)
        ' Nothing is printed when the dialog is cancelled.
        If result = System.Windows.Forms.DialogResult.OK Then
            m_PrintDocument.Print()
        End If

    End Sub

    Private Sub m_PrintDocument_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles m_PrintDocument.BeginPrint
        ' BeginPrint runs once per job, before the first PrintPage, so every print starts at the
        ' first line of the text.
        m_Reader = New System.IO.StringReader(m_text)
    End Sub

    Private Sub m_PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles m_PrintDocument.PrintPage

        Dim line As String = Nothing
        Dim linesPerPage As Single = 0
        Dim yPos As Single = 0
        Dim count As Integer = 0
        Dim leftMargin As Single = e.MarginBounds.Left
        Dim topMargin As Single = e.MarginBounds.Top

        '''''' Set the text to print and use the StringReader class to extract the text line by line.
        Dim printFont As Font = Me.Font
        Dim myBrush As New SolidBrush(Color.Black)

        Dim streamToPrint As System.IO.StringReader = m_Reader

        '''''' Calculate the number of lines per page.
        linesPerPage = e.MarginBounds.Height / printFont.GetHeight(e.Graphics)

        While count < linesPerPage
            line = streamToPrint.ReadLine()
            If line Is Nothing Then Exit While
            yPos = topMargin + count * printFont.GetHeight(e.Graphics)
            e.Graphics.DrawString(line, printFont, myBrush, leftMargin, yPos, New StringFormat())
            count += 1
        End While

        e.HasMorePages = streamToPrint.Peek() <> -1

        myBrush.Dispose()

    End Sub

    Friend Property Header() As String
        Get
            Return m_Header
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

    Friend Property Font() As Font
        Get
            If m_Font Is Nothing Then
                ' The font is created on first read and reused afterwards.
                m_Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            End If
            Return m_Font
        End Get
        Set(ByVal Value As Font)
            m_Font = Value
        End Set
    End Property

#End Region

End Class
