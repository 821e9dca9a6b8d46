Namespace AlviLia.Data

    ''' <summary>
    ''' A lookup table of the chain: its name, the column that names each row, its own key column
    ''' (ColumnWireID, whatever the table) and the key column of the row one step up (ColumnRelKeyID).
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class DatabaseData
        Friend ColumnDescription As String = ""
        Friend ColumnWireID As String = ""
        Friend ColumnRelKeyID As String = ""
        Friend TableName As String = ""
    End Class

End Namespace
