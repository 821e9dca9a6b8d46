' Configures the base class for the "Machine Type" table, keyed by MachineID and related through
' ControlID, the ID column of ControlData.
Imports System.Runtime.InteropServices

Namespace Data
    <ComVisible(False)> _
Public Class MachineData
    Inherits DatabaseData

    Public Sub New()
        ColumnDescription = "MachineDescription"
        ColumnWireID = "MachineID"
        ColumnRelKeyID = "ControlID"
        TableName = "Machine Type"
    End Sub
End Class
End Namespace
