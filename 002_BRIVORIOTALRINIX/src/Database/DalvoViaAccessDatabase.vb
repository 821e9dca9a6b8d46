Imports System.Data.OleDb
Imports System.Collections.ObjectModel

Namespace Database
	''' <summary>Helper class used for searialization of vision settings from Access database.</summary>
	Public Class DalvoViaAccessDatabase
		Inherits BaseDalvoViaDatabase
		Dim _connection As OleDbConnection
		Dim _manager As DalvoViaADOManager

		#Region "Table names"
		''' <summary>
		''' Names of tables in the Access file that hold machine technology data.
		''' </summary>
		Dim _machinesTable As String = "Machines"
		Dim _workpieceTable As String = "Workpiece"
		Dim _wireMaterialTable As String = "Wires"
		Dim _wireDiameterTable As String = "WireDiameter"
		Dim _pieceHeightTable As String = "PieceHeight"
		Dim _tolerancesTable As String = "Tolerance"
		Dim _technolotyPrioritiesTable As String = "TechnologyPriority"
		Dim _taperAnglesTable As String = "TaperAngle"
		Dim _variocutsTable As String = "Variocut"
		Dim _sandblastsTable As String = "SandBlast"
		Dim _nozzleTypesTable As String = "NozzleType"
		Dim _formTolerancesTable As String = "FormTolerance"
		Dim _cutSettingsTable As String = "CutSettings"
		Dim _cutsTable As String = "Cuts"
		#End Region

		''' <summary>
		''' Creates new instance of DalvoViaAccessDatabase class. 
		''' </summary>
		''' <param name="connection">The OleDbConnection Database connection to Access database.</param>
		Public Sub New(ByVal connection As OleDbConnection)
			Me._connection = connection
			Me._manager = New DalvoViaADOManager()
		End Sub
		''' <summary>
		''' The file counts as the expected format only if the Machines table has a Version column.
		''' The table name is a literal here, so changing _machinesTable does not change this check.
		''' </summary>
		Public Overrides Function IsValidFormat() As Boolean
			Dim columns As List(Of String) = AdoHelper.GetColumnsList("Machines", _connection)
			Return columns.Contains("Version")
		End Function

		#Region "Serialization methods"
		''' <summary>Generic method for getting collection of objects of specific type using select query.</summary>
		''' <typeparam name="T">Type of DataItem derived class.</typeparam>
		''' <returns>Collection of the objects of specific type.</returns>
		Private Function GetItemsById(Of T As DataItem)(ByVal mainTablename As String, ByVal columnId As String,
			ByVal ids() As Guid, ByVal rowProcessor As Func(Of DataRow, T)) As IEnumerable(Of T)
			Try
				Dim strIds As New List(Of String)()

				' Ids are passed as the default Guid text, 36 characters with hyphens, so the id
				' column must hold that same form.
				For Each x As Guid In ids
					strIds.Add(x.ToString())
				Next

				Dim result = AdoHelper.FillTable(Of T)(mainTablename, _connection, AdoHelper.SelectAllByIds(mainTablename, columnId, strIds.AsEnumerable()), rowProcessor)
				Return result

			Catch ex As Exception
				Return Nothing
			End Try
		End Function

		''' <summary>Generic method for getting collection of objects of specific type using select query.</summary>
		''' <typeparam name="T">Type of DataItem derived class.</typeparam>
		''' <returns>Collection of the objects of specific type.</returns>
		Private Function GetItemsByParentId(Of T As DataItem)(ByVal parentId As Guid,
			ByVal mainTableName As String, ByVal ParentColumnName As String,
			ByVal rowProcessor As Func(Of DataRow, T)) As IEnumerable(Of T)
			Try
				Dim result = AdoHelper.FillTable(Of T)(mainTableName, _connection, AdoHelper.SelectById(mainTableName, ParentColumnName, parentId.ToString()), rowProcessor)
				Return result
			Catch ex As Exception
				Return Nothing
			End Try
		End Function

		#End Region
	End Class
End Namespace
