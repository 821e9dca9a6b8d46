' Configures the base class for the "Cuts" table, keyed by CutID and related through
' SurfaceFinishID.
Imports System.Runtime.InteropServices

Namespace Data
    <ComVisible(False)> _
Public Class CutsData
    Inherits DatabaseData

    Public Sub New()
        ColumnDescription = "Cuts"
        ColumnWireID = "CutID"
        ColumnRelKeyID = "SurfaceFinishID"
        TableName = "Cuts"
    End Sub
End Class
End Namespace
