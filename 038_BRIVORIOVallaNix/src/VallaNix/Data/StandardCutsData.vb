Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices

Namespace VallaNix.Data

''' <summary> Data table for storing the records related to Wire Cut Standard (Ref Table Creation Table Tab-13 in Design Document). </summary>
<ComVisible(False)> _
Public Class StandardCutsData
    Inherits DatabaseData
    Public Sub New()
        ' The cut number serves as the description column. Cuts are tied to a tolerance through
        ' ToleranceID.
        ColumnDescription = "CutNumber"
        ColumnWireID = "CutID"
        ColumnRelKeyID = "ToleranceID"
        TableName = "Standard Cuts"
    End Sub
End Class
End Namespace
