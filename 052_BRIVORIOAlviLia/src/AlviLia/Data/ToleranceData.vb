' Points the inherited DatabaseData settings at the Tolerance table, with Tolerance as description
' and ToleranceID as ColumnWireID.
Imports Microsoft.VisualBasic
Imports System

Namespace AlviLia.Data
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class ToleranceData
    Inherits DatabaseData
    Public Sub New()
        Me.ColumnDescription = "Tolerance"
        Me.ColumnWireID = "ToleranceID"
        ' StrategyData sets the same four values, including this MatThicknessID.
        Me.ColumnRelKeyID = "MatThicknessID"
        TableName = "Tolerance"
    End Sub

End Class
End Namespace
