' Wraps the SQL text from PartMaterialGroup and PartMaterial in ExecuteSql calls. The calls cover
' part material groups, keyed by class, condition and standard, and the index rows that tie a
' material to a group. Each method builds a SqlParameter array, runs it as command text and turns
' the result into a Guid. Query results are read as a DataTable from its first row, scalar results
' are cast directly, and a missing result comes back as Guid.Empty.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports BRIVORIO.KBMDAL.SQLProcedures
Imports BRIVORIO.KBMDAL.Database.DataBaseUtilities
Namespace Collections.SpeedsFeeds

#Region "Utilities"


	Public Class SpeedFeedUtilities

#Region "PartMaterialGroup"

		Public Function GetPartMaterialGroupId(ByVal MaterialClassid As Guid, ByVal MaterialConditionId As Guid, ByVal StandardId As Guid) As Guid
			' An upper bound of 2 gives three slots, one for each parameter below.
			Dim ArgList(2) As SqlParameter
			ArgList(0) = New SqlParameter("@ClassId", MaterialClassid)
			ArgList(1) = New SqlParameter("@ConditionId", MaterialConditionId)
			ArgList(2) = New SqlParameter("@StandardId", StandardId)

			Dim o As Object = ExecuteSql(PartMaterialGroup.GetByClass_Condition(), CommandType.Text, SQLType.ExecuteQuery, ArgList)

			' Return Nothing from a Guid function yields Guid.Empty, the same value a lookup with
			' no matching row returns.
			If (o Is Nothing) Then Return Nothing
			Dim t As DataTable = CType(o, DataTable)

			If t.Rows.Count > 0 Then
				Dim v As Object
				v = t.Rows(0)("_Id")
				Dim Res = If(v Is Nothing, Nothing, CType(v, System.Guid))
				t.Dispose()
				Return Res
			End If
			t.Dispose()
			Return Guid.Empty
		End Function

		Public Function AddPartMaterialGroup(ByVal MaterialClassid As Guid, ByVal MaterialConditionId As Guid, ByVal StandardId As Guid) As Guid
			Dim GroupId As Guid = GetPartMaterialGroupId(MaterialClassid, MaterialConditionId, StandardId)

			' Nothing converts to Guid.Empty here, so any non-empty id from the lookup is returned
			' without an insert. Only an empty result goes on to add a group with a fresh Guid.
			If Not GroupId.Equals(Nothing) Then Return GroupId

			Dim ArgList(3) As SqlParameter
			ArgList(0) = New SqlParameter("@Id", Guid.NewGuid())
			ArgList(1) = New SqlParameter("@ClassId", MaterialClassid)
			ArgList(2) = New SqlParameter("@ConditionId", MaterialConditionId)
			ArgList(3) = New SqlParameter("@StandardId", StandardId)

			Dim o As Object = ExecuteSql(PartMaterialGroup.Add(), CommandType.Text, SQLType.ExecuteScaler, ArgList)

			' The result is whatever scalar the Add SQL yields, and a Nothing result becomes
			' Guid.Empty.
			If o Is Nothing Then Return Nothing
			Return CType(o, Guid)
		End Function

		Public Sub DeletePartMaterialGroup(ByVal MaterialGroupId As Guid)
			Dim ArgList(0) As SqlParameter
			ArgList(0) = New SqlParameter("@PartMaterialGroupId", MaterialGroupId)

			ExecuteSql(PartMaterialGroup.Delete(), CommandType.Text, SQLType.ExecuteNonQuery, ArgList)
		End Sub

		''' <summary>
		''' Unlike the lookup, this overload takes no standard id.
		''' </summary>
		Public Sub DeletePartMaterialGroup(ByVal MaterialClassId As Guid, ByVal MaterialConditionId As Guid)
			Dim ArgList(1) As SqlParameter
			ArgList(0) = New SqlParameter("@ClassId", MaterialClassId)
			ArgList(1) = New SqlParameter("@ConditionId", MaterialConditionId)
			ExecuteSql(PartMaterialGroup.DeleteByClass_Condition(), CommandType.Text, SQLType.ExecuteNonQuery, ArgList)
		End Sub

#End Region

#Region "PartMaterialIndex"

		Public Function GetPartMaterialIndex(ByVal MaterialGroupId As Guid, ByVal MaterialId As Guid) As Guid
			Dim ArgList(1) As SqlParameter

			ArgList(0) = New SqlParameter("@MaterialId", MaterialId)
			ArgList(1) = New SqlParameter("@Groupid", MaterialGroupId)

			Dim o As Object = ExecuteSql(PartMaterial.IndexGetById(), CommandType.Text, SQLType.ExecuteQuery, ArgList)

			If (o Is Nothing) Then Return Nothing
			Dim t As DataTable = CType(o, DataTable)

			If t.Rows.Count > 0 Then
				' The result is the material id stored on the first matching row. When no row
				' matches, Guid.Empty is returned below.
				Dim v As Object = t.Rows(0)("_MaterialId")
				Dim Res = If(v Is Nothing, Nothing, CType(v, System.Guid))
				t.Dispose()
				Return Res
			End If

			t.Dispose()

			Return System.Guid.Empty

		End Function

		''' <summary>
		''' Unlike AddPartMaterialGroup, this doesn't look for an existing pair before inserting.
		''' </summary>
		Public Function AddPartMaterialIndex(ByVal MaterialGroupId As Guid, ByVal MaterialId As Guid, ByVal StandardId As Guid) As Guid

			Dim ArgList(2) As sqlParameter
			ArgList(0) = New SqlParameter("@MaterialId", MaterialId)
			ArgList(1) = New SqlParameter("@GroupId", MaterialGroupId)
			ArgList(2) = New Sqlparameter("@StandardId", StandardId)

			Dim o As Object = ExecuteSql(PartMaterial.IndexAdd(), CommandType.Text, SQLType.ExecuteScaler, ArgList)

			If o Is Nothing Then Return Nothing
			Return CType(o, Guid)
		End Function

		''' <summary>
		''' Runs IndexDelete for the given material and group pair as a non-query.
		''' </summary>
		Public Function DeletePartMaterialIndex(ByVal MaterialGroupId As Guid, ByVal MaterialId As Guid) As Guid
			Dim ArgList(1) As SqlParameter

			ArgList(0) = New SqlParameter("@MaterialId", MaterialId)
			ArgList(1) = New SqlParameter("@GroupId", MaterialGroupId)
			ExecuteSql(PartMaterial.IndexDelete(), CommandType.Text, SQLType.ExecuteNonQuery, ArgList)

		End Function

#End Region


	End Class

#End Region
End Namespace
