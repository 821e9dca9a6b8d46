' Prints the Text property in the chosen Font across as many pages as it needs, either straight
' away or after a print dialog. Both Print overloads copy Text into a working buffer and start the
' PrintDocument, whose PrintPage handler draws what fits inside the margins, cuts that part off
' the buffer and asks for another page while text remains.
Imports System.Drawing.Printing
Imports System.Windows.Forms

#Region "Tech Printing"
Class TechPrinter

    Friend Sub Print()
        ' The buffer is consumed page by page, so Text itself stays intact for later prints.
        m_PrintText = Text
        m_PrintDocument.Print()
    End Sub

    Friend Sub Print(ByVal Owner As System.Windows.Forms.Control)
        m_PrintText = Text
        Dim printdlg As New PrintDialog
        Try
        Dim result As DialogResult
        result = printdlg.ShowDialog(Owner)
        If result = DialogResult.OK Then
            m_PrintDocument.PrinterSettings = printdlg.PrinterSettings
            m_PrintDocument.Print()
        End If
        Finally
        printdlg.Dispose()
        End Try
    End Sub

#Region "Fields"
    Private WithEvents m_PrintDocument As PrintDocument
    Private m_PrintText As String
    Private m_Font As Font
    Private m_Text As String
#End Region 'Fields

    Property Font() As Font
        Get
            Return m_Font
        End Get
        Set(ByVal Value As Font)
            m_Font = Value
        End Set
    End Property

    Property Text() As String
        Get
            Return m_Text
        End Get
        Set(ByVal Value As String)
            m_Text = Value
        End Set
    End Property

    Private Sub m_PrintDocument_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles m_PrintDocument.PrintPage
        Dim chars As Integer
        Dim height As Integer

        e.Graphics.MeasureString(m_PrintText, Font, e.MarginBounds.Size, StringFormat.GenericTypographic, chars, height)
        e.Graphics.DrawString(m_PrintText, Font, Brushes.Black, e.MarginBounds, StringFormat.GenericTypographic)
        m_PrintText = m_PrintText.Substring(chars)

        ' Example: 5000 characters with 1800 fitting in the margins leaves 3200 and requests
        ' another page; if no characters fit at all, printing stops there.
        e.HasMorePages = (m_PrintText.Length > 0 AndAlso chars > 0)
    End Sub

    Friend Sub New()
        m_PrintDocument = New PrintDocument
    End Sub

End Class
#End Region
