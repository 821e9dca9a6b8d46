' Configures the base class for the "Technology Type" table, keyed by TechnologyID and related
' through CleaningID.
Imports System.Runtime.InteropServices

Namespace Data
    <ComVisible(False)> _
	Public Class TechnologyData
		Inherits DatabaseData

		Public Sub New()
			ColumnDescription = "TechnologyDescription"
			ColumnWireID = "TechnologyID"
            ColumnRelKeyID = "CleaningID"
			TableName = "Technology Type"
		End Sub
	End Class
End Namespace
