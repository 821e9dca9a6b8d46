' Configures the base class for the "Process Type" table, keyed by ProcessID and related through
' MaterialID.
Imports System.Runtime.InteropServices

Namespace Data
    <ComVisible(False)> _
	Public Class ProcessData
		Inherits DatabaseData

		Public Sub New()
			ColumnDescription = "ProcessDescription"
			ColumnWireID = "ProcessID"
            ColumnRelKeyID = "MaterialID"
			TableName = "Process Type"
		End Sub
	End Class
End Namespace
