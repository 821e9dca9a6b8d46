''' <summary>
''' Displays the results string, with the expression and code strings in group boxes that appear
''' only while the advanced check box is ticked.
''' </summary>
Public Class frmExpressionDebug

    Public Sub New(ByVal Results As String, ByVal Code As String, ByVal Expression As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        TextBoxResults.Text = Results
        TextBoxExpression.Text = Expression
        TextBoxCode.Text = Code
        ' Clears the selection and puts the caret at the start of the results text.
        TextBoxResults.SelectionLength = 0
        TextBoxResults.SelectionStart = 0
        ' Visibility matches the check box's initial state here, because CheckedChanged fires only
        ' on later changes.
        GroupBoxVBCode.Visible = CheckBoxAdvanced.Checked
        GroupBoxExpression.Visible = CheckBoxAdvanced.Checked
    End Sub

    Private Sub CheckBoxAdvanced_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxAdvanced.CheckedChanged
        GroupBoxVBCode.Visible = CheckBoxAdvanced.Checked
        GroupBoxExpression.Visible = CheckBoxAdvanced.Checked
    End Sub
End Class
