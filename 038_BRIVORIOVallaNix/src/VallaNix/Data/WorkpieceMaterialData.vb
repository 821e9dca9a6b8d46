' Sets the inherited DatabaseData fields for the Material Type table, using MaterialDescription as
' description, MaterialID as key and WireID as related key.
Imports BRIVORIO.VallaNix.VallaNix

Namespace VallaNix.Data
<Global.System.Runtime.InteropServices.ComVisible(False)> _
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
