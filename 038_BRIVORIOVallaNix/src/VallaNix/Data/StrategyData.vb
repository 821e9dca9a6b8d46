' Points the inherited DatabaseData fields at the Tolerance table, with ToleranceID as key and
' MatThicknessID as related key.
Namespace VallaNix.Data
<Global.System.Runtime.InteropServices.ComVisible(False)> _
Public Class StrategyData
  Inherits DatabaseData
  Public Sub New()
    ColumnDescription = "Tolerance"
    ColumnWireID = "ToleranceID"
    ColumnRelKeyID = "MatThicknessID"
    TableName = "Tolerance"
  End Sub
End Class
End Namespace
