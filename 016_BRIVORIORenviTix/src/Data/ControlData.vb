' Configures the base class for the "Control" table, keyed by ControlID and with no related-key
' column set.
Imports System.Runtime.InteropServices
Imports BRIVORIO.RenviTix.Data

Namespace Data
    <ComVisible(False)> _
Public Class ControlData
    Inherits DatabaseData

    Public Sub New()
        ColumnDescription = "ControlDescription"
        ColumnWireID = "ControlID"
        ColumnRelKeyID = ""
        TableName = "Control"
    End Sub
End Class
End Namespace
