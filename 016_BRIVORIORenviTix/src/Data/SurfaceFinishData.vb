' Configures the base class for the "Surface Finish" table, keyed by SurfaceFinishID and related
' through WorkpieceThicknessID, the ID column of WorkpieceThicknessData.
Imports System.Runtime.InteropServices

Namespace Data
    <ComVisible(False)> _
Public Class SurfaceFinishData
    Inherits DatabaseData

    Public Sub New()
        ColumnDescription = "SurfaceFinishDescription"
        ColumnWireID = "SurfaceFinishID"
        ColumnRelKeyID = "WorkpieceThicknessID"
        TableName = "Surface Finish"
    End Sub
End Class
End Namespace
