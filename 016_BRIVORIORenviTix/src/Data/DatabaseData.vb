' Serves as the base that each table-specific class configures in its constructor, setting
' TableName, the ID column name held in ColumnWireID, a description column and, where one is set,
' a related-key column. The tables and datasets are assigned from outside the class, and the two
' Overridable getters return the current property values.
Imports System.Runtime.InteropServices

Namespace Data
    <ComVisible(False)> _
	Public Class DatabaseData

		Friend LocalDv As DataView = Nothing
		Friend GlobalDv As DataView = Nothing

		Friend ColumnDescription As String = ""
		Friend ColumnWireID As String = ""
        Friend ColumnRelKeyID As String = ""
		Friend TableName As String = ""
        Friend ItemName As String = ""
        Friend ItemID As String = ""

		Friend LocalDs As DataSet = Nothing
		Friend GlobalDs As DataSet = Nothing

		Public Property LocalTable As DataTable

		Public Property GlobalTable As DataTable

		Public Overridable Function GetLocalTable() As DataTable

			If String.IsNullOrEmpty(TableName) Then
			End If

			Return LocalTable
		End Function

		Public Overridable Function GetGlobalTable() As DataTable

			If String.IsNullOrEmpty(TableName) Then
			End If

			Return GlobalTable
		End Function

	End Class
End Namespace
