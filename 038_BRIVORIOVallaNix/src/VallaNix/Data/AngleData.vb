Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices

Namespace VallaNix.Data
''' <summary> Data table for storing the records related to wire Angle ID (Ref Table Creation Table Tab-14 in Design Document). </summary>
''' 
<ComVisible(False)> _
Public Class AngleData
    Inherits DatabaseData
    ''' <summary>
    ''' Angle rows are keyed by AngleID and tied to a workpiece thickness through
    ''' WorkpieceThicknessID.
    ''' </summary>
    Public Sub New()
        ColumnDescription = "AngleDescription"
        ColumnWireID = "AngleID"
        ColumnRelKeyID = "WorkpieceThicknessID"
        TableName = "Angle"
    End Sub
End Class
End Namespace
