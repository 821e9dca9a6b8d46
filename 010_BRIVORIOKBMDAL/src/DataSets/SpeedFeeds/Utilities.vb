' Looks up a single display name by GUID key, from the cutter material table or from the operation
' table. Each function builds a one-column SELECT with the key as a quoted string literal, runs it
' as a scalar query through DataBaseUtilities.ExecuteSql, and converts the returned object with
' CStr. Any exception during the query or the conversion is caught, and the function returns
' String.Empty.
Imports BRIVORIO.KBMDAL.Database
Imports System.Data
Imports System.Text

Namespace DataSets.SpeedFeeds
	Public Class Utilities


		Public Shared Function GetToolMaterialName(ByVal Guid As Guid) As String
			Dim _Name As String = String.Empty
			Dim _ReturnValue As Object

			Dim _sb As New StringBuilder
			_sb.AppendLine("SELECT tblCutterMaterial.fldName_tblCutterMaterial AS _Name")
			_sb.AppendLine("FROM tblCutterMaterial")
			_sb.AppendLine("Where tblCutterMaterial.fldpkNameIdentifierID_tblCutterMaterial  = '" & Guid.ToString & "'")
			Try
				_ReturnValue = BRIVORIO.KBMDAL.Database.DataBaseUtilities.ExecuteSql(_sb.ToString, Data.CommandType.Text, DataBaseUtilities.SQLType.ExecuteScaler, Nothing)
				_Name = CStr(_ReturnValue)
			Catch ex As Exception
			End Try
			Return _Name
		End Function

		Public Shared Function GetOperationName(ByVal Guid As Guid) As String
			Dim _Name As String = String.Empty
			Dim _ReturnValue As Object

			Dim _sb As New StringBuilder
			_sb.AppendLine("SELECT tblOperation.fldName_tblOperation AS _Name")
			_sb.AppendLine("FROM tblOperation")
			_sb.AppendLine("Where tblOperation.fldpkNameIdentifierID_tblOperation  = '" & Guid.ToString & "'")
			Try
				_ReturnValue = BRIVORIO.KBMDAL.Database.DataBaseUtilities.ExecuteSql(_sb.ToString, Data.CommandType.Text, DataBaseUtilities.SQLType.ExecuteScaler, Nothing)
				_Name = CStr(_ReturnValue)
			Catch ex As Exception
			End Try
			Return _Name
		End Function
	End Class

End Namespace
