' Sets up the "Wire Type" table, keyed by WireID, and leaves the related-key column at its empty
' default.
Imports System.Runtime.InteropServices

Namespace Data
    <ComVisible(False)> _
Public Class WireData
    Inherits DatabaseData

    Public Sub New()
        ColumnDescription = "WireDescription"
        ColumnWireID = "WireID"
        TableName = "Wire Type"
    End Sub
End Class
End Namespace
