' Configures the base class for the "Cleaning Type" table, keyed by CleaningID and related through
' ProcessID, the ID column of ProcessData.
Imports System.Runtime.InteropServices
Imports BRIVORIO.RenviTix.Data

Namespace Data
    <ComVisible(False)> _
	Public Class CleaningData
		Inherits DatabaseData

		Public Sub New()
			ColumnDescription = "CleaningDescription"
			ColumnWireID = "CleaningID"
            ColumnRelKeyID = "ProcessID"
			TableName = "Cleaning Type"
		End Sub
	End Class
End Namespace
