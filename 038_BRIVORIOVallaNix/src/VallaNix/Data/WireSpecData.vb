' Sets the inherited DatabaseData fields for the Wire Types table: WireDescription as description,
' WireID as key, MachineID as related key.
Imports BRIVORIO.VallaNix.VallaNix

Namespace VallaNix.Data
<Global.System.Runtime.InteropServices.ComVisible(False)> _
Public Class WireSpecData
  Inherits DatabaseData
  Public Sub New()
    ColumnDescription = "WireDescription"
    ColumnWireID = "WireID"
    TableName = "Wire Types"
    ColumnRelKeyID = "MachineID"
  End Sub


End Class
End Namespace
