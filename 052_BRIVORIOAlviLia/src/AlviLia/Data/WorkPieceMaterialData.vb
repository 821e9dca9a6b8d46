' Points the inherited DatabaseData settings at the "Material Type" table, with MaterialID as
' ColumnWireID.
Imports Microsoft.VisualBasic
Imports System

Namespace AlviLia.Data
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class WorkPieceMaterialData
    Inherits DatabaseData


    Public Sub New()
        Me.ColumnDescription = "MaterialDescription"
        Me.ColumnWireID = "MaterialID"
        ' WireID matches the ColumnWireID that WireSpecData sets.
        Me.ColumnRelKeyID = "WireID"
        TableName = "Material Type"
    End Sub
End Class
End Namespace
