' Fills a grid with one row per fault, showing a severity icon, a localized category and the
' description, and keeps the fault object in the row's Tag.
Imports EspritComBase

Public Class frmFaults
 Sub New(ByVal Faults As List(Of CustomFault))
  InitializeComponent()
  DataGridView1.Columns("ErrorDescription").HeaderText = My.Resources.ErrDescription
  DataGridView1.Columns("ErrorType").HeaderText = My.Resources.ErrType
  For Each Fault In Faults
   ' Severities other than error and warning keep this plain Warning text, with no leading space
   ' and no image.
   Dim Category As String = My.Resources.Warning
   Dim Image As Drawing.Image = Nothing
   Select Case Fault.Severity
    Case espFaultSeverity.espFaultSeverityError
     Category = " " & My.Resources.sError
     Image = ImageList1.Images("error")
    Case espFaultSeverity.espFaultSeverityWarning
     Image = ImageList1.Images("warning")
     Category = " " & My.Resources.Warning
   End Select
   Dim index As Integer = DataGridView1.Rows.Add(Image, Category, Fault.Description)
   DataGridView1.Rows(index).Tag = Fault
  Next
 End Sub
End Class
