' Sets the inherited DatabaseData fields for the Tolerance table: Tolerance as description,
' ToleranceID as key, MatThicknessID as related key.
Namespace VallaNix.Data
<Global.System.Runtime.InteropServices.ComVisible(False)> _
Public Class ToleranceData
  Inherits DatabaseData
  Public Sub New()
    ColumnDescription = "Tolerance"
    ColumnWireID = "ToleranceID"
    ColumnRelKeyID = "MatThicknessID"
    TableName = "Tolerance"
  End Sub
End Class
End Namespace
