' Configures the base class for the "Workpiece Thickness" table, keyed by WorkpieceThicknessID and
' related through TechnologyID, the ID column of TechnologyData.
Imports System.Runtime.InteropServices

Namespace Data
    <ComVisible(False)> _
Public Class WorkpieceThicknessData
    Inherits DatabaseData

    Public Sub New()
        ColumnDescription = "WorkpieceThicknessDescription"
        ColumnWireID = "WorkpieceThicknessID"
        ColumnRelKeyID = "TechnologyID"
        TableName = "Workpiece Thickness"
    End Sub
End Class
End Namespace
