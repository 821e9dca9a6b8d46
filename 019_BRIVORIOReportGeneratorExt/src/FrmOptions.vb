''' <summary>
''' The report options: the report editor and viewer, the user tool, the PDF reader and PDF
''' output, which tools are reported, the number format and whether the distribution folder is
''' opened. OK keeps them in the settings (saved to the registry); Cancel leaves them.
''' </summary>
Friend Class FrmOptions

    Private ReadOnly m_Settings As UserSettings = FrmReportSelector.AddInApp.Settings

    Private Sub FrmOptions_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        With m_Settings
            TextBoxEditor.Text = .ReportEditor
            TextBoxViewer.Text = .ReportViewer
            TextBoxUserTool.Text = .UserToolProgram
            TextBoxAcrobat.Text = .AcrobatReader
            CheckBoxCreatePDF.Checked = .CreatePDFFiles
            CheckBoxPDFOnly.Checked = .CreatePDFOnly
            CheckBoxPDFInBrowser.Checked = .LaunchPDFInBrowser
            CheckBoxToolsInUse.Checked = .ToolsInUseOnly
            CheckBoxOpenFolder.Checked = .OpenDistributionFolder
            CheckBoxTrailingZeros.Checked = .TrailingZeros
            CheckBoxParenthesis.Checked = .NegativeNumbersInParenthesis
            NumericDigitsInch.Value = Math.Max(NumericDigitsInch.Minimum, Math.Min(NumericDigitsInch.Maximum, .TrailingDigitsInch))
            NumericDigitsMetric.Value = Math.Max(NumericDigitsMetric.Minimum, Math.Min(NumericDigitsMetric.Maximum, .TrailingDigitsMetric))
        End With
        UpdatePDFOptions()
    End Sub

    Private Sub UpdatePDFOptions()
        CheckBoxPDFOnly.Enabled = CheckBoxCreatePDF.Checked
        CheckBoxPDFInBrowser.Enabled = CheckBoxCreatePDF.Checked
    End Sub

    Private Sub CheckBoxCreatePDF_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxCreatePDF.CheckedChanged
        UpdatePDFOptions()
    End Sub

    ''' <summary>
    ''' A program chosen in the file dialog goes into the text box beside the button.
    ''' </summary>
    Private Sub BrowseProgram(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonEditor.Click, ButtonViewer.Click, ButtonUserTool.Click, ButtonAcrobat.Click
        Dim box As TextBox = CType(CType(sender, Button).Tag, TextBox)
        Using dlg As New OpenFileDialog
            dlg.CheckFileExists = True
            If IO.File.Exists(box.Text) Then
                dlg.FileName = box.Text
            End If
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                box.Text = dlg.FileName
            End If
        End Using
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonOK.Click
        With m_Settings
            .ReportEditor = TextBoxEditor.Text
            .ReportViewer = TextBoxViewer.Text
            .UserToolProgram = TextBoxUserTool.Text
            .AcrobatReader = TextBoxAcrobat.Text
            .CreatePDFFiles = CheckBoxCreatePDF.Checked
            .CreatePDFOnly = CheckBoxPDFOnly.Checked
            .LaunchPDFInBrowser = CheckBoxPDFInBrowser.Checked
            .ToolsInUseOnly = CheckBoxToolsInUse.Checked
            .OpenDistributionFolder = CheckBoxOpenFolder.Checked
            .TrailingZeros = CheckBoxTrailingZeros.Checked
            .NegativeNumbersInParenthesis = CheckBoxParenthesis.Checked
            .TrailingDigitsInch = CInt(NumericDigitsInch.Value)
            .TrailingDigitsMetric = CInt(NumericDigitsMetric.Value)
            .Save()
        End With
        DialogResult = DialogResult.OK
    End Sub

End Class
