Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices

Namespace VallaNix.Data

''' <summary>Data Table for storing the records related to machining method (Ref Table Creation Table Tab-6 in Design Document).</summary>
<ComVisible(False)> _
Public Class MachiningMethodData
    Inherits DatabaseData
    ''' <summary>
    ''' Methods are keyed by MachiningMethodID and tied to a material through MaterialID. The table
    ''' name contains a space.
    ''' </summary>
    Public Sub New()
        ColumnDescription = "MachiningMethodDescription"
        ColumnWireID = "MachiningMethodID"
        TableName = "Machining Method"
        ColumnRelKeyID = "MaterialID"
    End Sub
End Class
End Namespace
