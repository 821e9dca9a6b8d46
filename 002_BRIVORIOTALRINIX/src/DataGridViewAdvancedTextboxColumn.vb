''' <summary>
''' Text box column that gives its cells the DataGridViewAdvancedTextBoxCell type through
''' CellTemplate.
''' </summary>
Public Class DataGridViewAdvancedTextboxColumn
    Inherits DataGridViewTextBoxColumn

    Public Sub New()

        CellTemplate = New DataGridViewAdvancedTextBoxCell()

    End Sub

End Class
