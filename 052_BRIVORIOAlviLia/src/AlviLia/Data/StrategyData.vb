' Points the inherited DatabaseData settings at the Tolerance table, with Tolerance as
' description, ToleranceID as ColumnWireID and MatThicknessID as ColumnRelKeyID.
Imports Microsoft.VisualBasic
Imports System

Namespace AlviLia.Data
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class StrategyData
    Inherits DatabaseData
    Public Sub New()
        ' These four values match what ToleranceData sets.
        Me.ColumnDescription = "Tolerance"
        Me.ColumnWireID = "ToleranceID"
        Me.ColumnRelKeyID = "MatThicknessID"
        TableName = "Tolerance"
    End Sub

End Class
End Namespace
