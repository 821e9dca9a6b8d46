' Holds the position of one changed cell (its table name, row and column, all set by the
' constructor) plus text fields for the cell's original and current values, which callers fill in.
Namespace Managers
Public Class ModifiedCellManager
    Public mRow As Integer = -1
    Public mColumn As Integer = -1
    Public mName As String
    Public OriginalRowValue As String
    Public CurrentRowValue As String

    Public Sub New(ByVal DtName As String, ByVal eRow As Integer, ByVal eCol As Integer)
        mRow = eRow
        mColumn = eCol
        mName = DtName
    End Sub
End Class
End Namespace
