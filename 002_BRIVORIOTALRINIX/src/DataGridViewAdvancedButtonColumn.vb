''' <summary>
''' Button column that gives its cells the DataGridViewAdvancedButtonCell type through CellTemplate.
''' </summary>
Public Class DataGridViewAdvancedButtonColumn
    Inherits DataGridViewButtonColumn

    Public Sub New()

        CellTemplate = New DataGridViewAdvancedButtonCell()

    End Sub

End Class
