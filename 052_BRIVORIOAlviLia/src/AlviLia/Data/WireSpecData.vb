' Points the inherited DatabaseData settings at the "Wire Types" table, whose name contains a
' space.
Imports Microsoft.VisualBasic
Imports System

Namespace AlviLia.Data
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class WireSpecData
    Inherits DatabaseData

    Public Sub New()
        Me.ColumnDescription = "WireDescription"
        ' WireID is also the ColumnRelKeyID of WorkPieceMaterialData.
        Me.ColumnWireID = "WireID"
        TableName = "Wire Types"
        Me.ColumnRelKeyID = "MachineID"
    End Sub
End Class
End Namespace
