''' <summary>
''' Opens the expression editor on an expression and gives back the edited expression, or the
''' expression as it was given when the editor is cancelled.
''' </summary>
Public Class ExpressionBuilder

    Public Function EditExpression(ByVal Expression As String) As String
        Return EditExpression(Expression, Nothing)
    End Function

    Public Function EditExpression(ByVal Expression As String, ByVal Owner As Form) As String
        Using Editor As New frmExpressionEditor
            Editor.Expression = Expression
            If Editor.ShowDialog(Owner) = DialogResult.OK Then
                Return Editor.Expression
            End If
        End Using
        Return Expression
    End Function

End Class
