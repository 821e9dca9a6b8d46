' Configures the base class for the "Material Type" table, keyed by MaterialID and related through
' WireID.
Imports System.Runtime.InteropServices

Namespace Data
    <ComVisible(False)> _
Public Class WorkPieceMaterialData
    Inherits DatabaseData

    Public Sub New()
        ColumnDescription = "MaterialDescription"
        ColumnWireID = "MaterialID"
        ColumnRelKeyID = "WireID"
        TableName = "Material Type"
    End Sub
End Class
End Namespace
