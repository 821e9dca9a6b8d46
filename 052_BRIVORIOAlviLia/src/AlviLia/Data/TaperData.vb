' Points the inherited DatabaseData settings at the Taper table, with TaperAngle as description
' and TaperID as ColumnWireID.
Imports Microsoft.VisualBasic
Imports System

Namespace AlviLia.Data
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class TaperData
    Inherits DatabaseData
    Public Sub New()
        Me.ColumnDescription = "TaperAngle"
        Me.ColumnWireID = "TaperID"
        ' ProcessID serves as the ColumnRelKeyID here.
        Me.ColumnRelKeyID = "ProcessID"
        TableName = "Taper"
    End Sub

End Class
End Namespace
