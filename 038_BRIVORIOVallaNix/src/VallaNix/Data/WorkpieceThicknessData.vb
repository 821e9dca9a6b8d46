' Sets the inherited DatabaseData fields for the Workpiece Thickness table, using
' WorkpieceThicknessDescription as description, WorkpieceThicknessID as key and MachiningMethodID
' as related key.
Imports BRIVORIO.VallaNix.VallaNix

Namespace VallaNix.Data
<Global.System.Runtime.InteropServices.ComVisible(False)> _
Public Class WorkpieceThicknessData
  Inherits DatabaseData
  Public Sub New()
    ColumnDescription = "WorkpieceThicknessDescription"
    ColumnWireID = "WorkpieceThicknessID"
    ColumnRelKeyID = "MachiningMethodID"
    TableName = "Workpiece Thickness"
  End Sub
End Class
End Namespace
