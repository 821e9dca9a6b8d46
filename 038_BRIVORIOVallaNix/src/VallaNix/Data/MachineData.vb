Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices

Namespace VallaNix.Data

''' <summary> Data table for storing the records related to machine (Ref Table Creation Table Tab-5 in Design Document). </summary>
<ComVisible(False)> _
Public Class MachineData
    Inherits DatabaseData
    Public Sub New()
        ColumnDescription = "MachineDescription"
        ColumnWireID = "MachineID"
        ' The empty ColumnRelKeyID means machine rows have no parent key column.
        ColumnRelKeyID = ""
        TableName = "Machines"
    End Sub
End Class
End Namespace
