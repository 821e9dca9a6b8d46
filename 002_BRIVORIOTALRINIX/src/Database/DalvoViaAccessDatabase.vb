Imports System.Data.OleDb
Imports System.Collections.ObjectModel

Namespace Database
	''' <summary>Helper class used for searialization of vision settings from Access database.</summary>
	Public Class DalvoViaAccessDatabase
		Inherits BaseDalvoViaDatabase
		''' <summary>
		''' Every query in this class runs on this connection; the class never opens, closes or
		''' disposes it, so its state is left to whoever passed it in.
		''' </summary>
		Dim _connection As OleDbConnection
		''' <summary>
		''' Supplies the row-to-object converters that each reader passes by AddressOf into the
		''' generic fill helpers below.
		''' </summary>
		Dim _manager As DalvoViaADOManager

		#Region "Table names"
		''' <summary>
		''' Names of tables in the Access file that hold machine technology data.
		''' </summary>
		Dim _machinesTable As String = "Machines"
		Dim _workpieceTable As String = "Workpiece"
		''' <summary>
		''' The Wires table holds the wire materials; its rows are read through GetRows and sorted
		''' in memory by the WireMaterial1 column.
		''' </summary>
		Dim _wireMaterialTable As String = "Wires"
		Dim _wireDiameterTable As String = "WireDiameter"
		Dim _pieceHeightTable As String = "PieceHeight"
		Dim _tolerancesTable As String = "Tolerance"
		''' <summary>
		''' Used by both priority readers; keep the field name as it is when referencing it.
		''' </summary>
		Dim _technolotyPrioritiesTable As String = "TechnologyPriority"
		Dim _taperAnglesTable As String = "TaperAngle"
		Dim _variocutsTable As String = "Variocut"
		Dim _sandblastsTable As String = "SandBlast"
		Dim _nozzleTypesTable As String = "NozzleType"
		Dim _formTolerancesTable As String = "FormTolerance"
		''' <summary>
		''' CutSettings and Cuts are also read through GetRows, sorted by NumberOfCut and CutNumber
		''' respectively.
		''' </summary>
		Dim _cutSettingsTable As String = "CutSettings"
		Dim _cutsTable As String = "Cuts"
		#End Region

		''' <summary>
		''' Creates new instance of DalvoViaAccessDatabase class. 
		''' </summary>
		''' <param name="connection">The OleDbConnection Database connection to Access database.</param>
		Public Sub New(ByVal connection As OleDbConnection)
			' The connection is stored without a null check, so a Nothing connection only fails
			' when the first query runs.
			Me._connection = connection
			' Each database instance gets its own manager, so converter delegates are never shared
			' between instances.
			Me._manager = New DalvoViaADOManager()
		End Sub
		''' <summary>
		''' The file counts as the expected format only if the Machines table has a Version column.
		''' The table name is a literal here, so changing _machinesTable does not change this check.
		''' </summary>
		Public Overrides Function IsValidFormat() As Boolean
			' The column names of the Machines table decide the format check; how they are
			' obtained depends on AdoHelper.
			Dim columns As List(Of String) = AdoHelper.GetColumnsList("Machines", _connection)
			' List(Of String).Contains compares ordinally and is case-sensitive, so a column named
			' "version" would not make the file valid.
			Return columns.Contains("Version")
		End Function

		#Region "Readers"
		' Each level of the technology tree is read from its table by the id of the level above (its
		' <parent>Id column) or by its own ids. Machines are the root, so every machine is read.

		Public Overrides Function GetMachinesByDatabaseId(databaseId As Guid) As IEnumerable(Of Machine)
			' Unlike every other reader here, this one swallows any failure.
			Try
				Return AdoHelper.FillTable(Of Machine)(_machinesTable, _connection, AdoHelper.SelectAll(_machinesTable), AddressOf _manager.ToMachineBusinessObject)
			Catch ex As Exception
				' A missing table, a closed connection or a failing converter all give Nothing
				' rather than an empty sequence, so callers must check for Nothing before
				' enumerating.
				Return Nothing
			End Try
		End Function

		''' <summary>
		''' Workpieces hang off machines through their MachineId column.
		''' </summary>
		Public Overrides Function GetWorkpiecesByMachineId(parentId As Guid) As IEnumerable(Of Workpiece)
			Return GetItemsByParentId(Of Workpiece)(parentId, _workpieceTable, "MachineId", AddressOf _manager.ToWorkpieceBusinessObject)
		End Function

		''' <summary>
		''' Wire diameters point to their wire material through the WireId column.
		''' </summary>
		Public Overrides Function GetWireDiametersByWireMaterialId(parentId As Guid) As IEnumerable(Of WireDiameter)
			Return GetItemsByParentId(Of WireDiameter)(parentId, _wireDiameterTable, "WireId", AddressOf _manager.ToWireDiameterBusinessObject)
		End Function

		''' <summary>
		''' Piece heights can be reached two ways from the same table: through WireDiameterId here,
		''' or directly through WireId in the next reader.
		''' </summary>
		Public Overrides Function GetPieceHeightsByWireDiameterId(parentId As Guid) As IEnumerable(Of PieceHeight)
			Return GetItemsByParentId(Of PieceHeight)(parentId, _pieceHeightTable, "WireDiameterId", AddressOf _manager.ToPieceHeightBusinessObject)
		End Function

		''' <summary>
		''' Same table as above, filtered on WireId, for piece heights read directly under a wire
		''' material.
		''' </summary>
		Public Overrides Function GetPieceHeightsByWireId(parentId As Guid) As IEnumerable(Of PieceHeight)
			Return GetItemsByParentId(Of PieceHeight)(parentId, _pieceHeightTable, "WireId", AddressOf _manager.ToPieceHeightBusinessObject)
		End Function

		''' <summary>
		''' From tolerances down to form tolerances, each level filters its table on the Id column
		''' of the level directly above.
		''' </summary>
		Public Overrides Function GetTolerancesByPieceHeightId(parentId As Guid) As IEnumerable(Of Tolerance)
			Return GetItemsByParentId(Of Tolerance)(parentId, _tolerancesTable, "PieceHeightId", AddressOf _manager.ToToleranceBusinessObject)
		End Function

		Public Overrides Function GetTechnologyPrioritiesByToleranceId(parentId As Guid) As IEnumerable(Of TechnologyPriority)
			Return GetItemsByParentId(Of TechnologyPriority)(parentId, _technolotyPrioritiesTable, "ToleranceId", AddressOf _manager.ToTechnologyPriorityBusinessObject)
		End Function

		Public Overrides Function GetTaperAnglesByTechnologyPriorityId(parentId As Guid) As IEnumerable(Of TaperAngle)
			Return GetItemsByParentId(Of TaperAngle)(parentId, _taperAnglesTable, "TechnologyPriorityId", AddressOf _manager.ToTaperAngleBusinessObject)
		End Function

		Public Overrides Function GetVariocutsByTaperAngleId(parentId As Guid) As IEnumerable(Of Variocut)
			Return GetItemsByParentId(Of Variocut)(parentId, _variocutsTable, "TaperAngleId", AddressOf _manager.ToVariocutBusinessObject)
		End Function

		Public Overrides Function GetSandBlastsByVariocutId(parentId As Guid) As IEnumerable(Of SandBlast)
			Return GetItemsByParentId(Of SandBlast)(parentId, _sandblastsTable, "VariocutId", AddressOf _manager.ToSandBlastBusinessObject)
		End Function

		Public Overrides Function GetNozzleTypesBySandBlastId(parentId As Guid) As IEnumerable(Of NozzleType)
			Return GetItemsByParentId(Of NozzleType)(parentId, _nozzleTypesTable, "SandBlastId", AddressOf _manager.ToNozzleTypeBusinessObject)
		End Function

		Public Overrides Function GetFormTolerancesByNozzleTypeId(parentId As Guid) As IEnumerable(Of FormTolerance)
			Return GetItemsByParentId(Of FormTolerance)(parentId, _formTolerancesTable, "NozzleTypeId", AddressOf _manager.ToFormToleranceBusinessObject)
		End Function

		''' <summary>
		''' ToArray on a Nothing list throws before any query runs; the array is then converted to
		''' Guid text in GetItemsById.
		''' </summary>
		Public Overrides Function GetMachinesById(ids As IList(Of Guid)) As IEnumerable(Of Machine)
			Return GetItemsById(Of Machine)(_machinesTable, "Id", ids.ToArray(), AddressOf _manager.ToMachineBusinessObject)
		End Function

		''' <summary>
		''' Reads workpieces by their own Id column, like the other by-id readers.
		''' </summary>
		Public Overrides Function GeWorkpiecesById(ids As IList(Of Guid)) As IEnumerable(Of Workpiece)
			Return GetItemsById(Of Workpiece)(_workpieceTable, "Id", ids.ToArray(), AddressOf _manager.ToWorkpieceBusinessObject)
		End Function

		Public Overrides Function GetWireDiametersById(ids As IList(Of Guid)) As IEnumerable(Of WireDiameter)
			Return GetItemsById(Of WireDiameter)(_wireDiameterTable, "Id", ids.ToArray(), AddressOf _manager.ToWireDiameterBusinessObject)
		End Function

		Public Overrides Function GetPieceHeightsById(ids As IList(Of Guid)) As IEnumerable(Of PieceHeight)
			Return GetItemsById(Of PieceHeight)(_pieceHeightTable, "Id", ids.ToArray(), AddressOf _manager.ToPieceHeightBusinessObject)
		End Function

		Public Overrides Function GetTolerancesById(ids As IList(Of Guid)) As IEnumerable(Of Tolerance)
			Return GetItemsById(Of Tolerance)(_tolerancesTable, "Id", ids.ToArray(), AddressOf _manager.ToToleranceBusinessObject)
		End Function

		Public Overrides Function GetTechnologyPrioritiesById(ids As IList(Of Guid)) As IEnumerable(Of TechnologyPriority)
			Return GetItemsById(Of TechnologyPriority)(_technolotyPrioritiesTable, "Id", ids.ToArray(), AddressOf _manager.ToTechnologyPriorityBusinessObject)
		End Function

		Public Overrides Function GetTaperAnglesById(ids As IList(Of Guid)) As IEnumerable(Of TaperAngle)
			Return GetItemsById(Of TaperAngle)(_taperAnglesTable, "Id", ids.ToArray(), AddressOf _manager.ToTaperAngleBusinessObject)
		End Function

		Public Overrides Function GetVariocutsById(ids As IList(Of Guid)) As IEnumerable(Of Variocut)
			Return GetItemsById(Of Variocut)(_variocutsTable, "Id", ids.ToArray(), AddressOf _manager.ToVariocutBusinessObject)
		End Function

		Public Overrides Function GetSandBlastsById(ids As IList(Of Guid)) As IEnumerable(Of SandBlast)
			Return GetItemsById(Of SandBlast)(_sandblastsTable, "Id", ids.ToArray(), AddressOf _manager.ToSandBlastBusinessObject)
		End Function

		Public Overrides Function GetNozzleTypesById(ids As IList(Of Guid)) As IEnumerable(Of NozzleType)
			Return GetItemsById(Of NozzleType)(_nozzleTypesTable, "Id", ids.ToArray(), AddressOf _manager.ToNozzleTypeBusinessObject)
		End Function

		Public Overrides Function GetFormTolerancesById(ids As IList(Of Guid)) As IEnumerable(Of FormTolerance)
			Return GetItemsById(Of FormTolerance)(_formTolerancesTable, "Id", ids.ToArray(), AddressOf _manager.ToFormToleranceBusinessObject)
		End Function

		Public Overrides Function GetWireMaterialsByWorkpieceId(parentId As Guid) As IEnumerable(Of WireMaterial)
			' The parent id is turned into its default Guid text, so WorkpieceId must store that
			' same hyphenated form.
			Return GetRows(Of WireMaterial)(_wireMaterialTable, AdoHelper.SelectById(_wireMaterialTable, "WorkpieceId", parentId.ToString()), "WireMaterial1", AddressOf _manager.ToWireMaterialBusinessObject)
		End Function

		Public Overrides Function GetWireMaterialsById(ids As IList(Of Guid)) As IEnumerable(Of WireMaterial)
			' The ids are converted to text lazily by Select; SelectAllByIds enumerates them while
			' building the query text.
			Return GetRows(Of WireMaterial)(_wireMaterialTable, AdoHelper.SelectAllByIds(_wireMaterialTable, "Id", ids.Select(Function(x) x.ToString())), "WireMaterial1", AddressOf _manager.ToWireMaterialBusinessObject)
		End Function

		Public Overrides Function GetCutSettingsByFormToleranceId(parentId As Guid) As IEnumerable(Of CutItem)
			' Cut settings of one form tolerance come back sorted by NumberOfCut, e.g. stored
			' values 3, 1, 2 are returned as 1, 2, 3.
			Return GetRows(Of CutItem)(_cutSettingsTable, AdoHelper.SelectById(_cutSettingsTable, "FormToleranceId", parentId.ToString()), "NumberOfCut", AddressOf _manager.ToCutSettingBusinessObject)
		End Function

		Public Overrides Function GetCutSettingsById(ids As IList(Of Guid)) As IEnumerable(Of CutItem)
			Return GetRows(Of CutItem)(_cutSettingsTable, AdoHelper.SelectAllByIds(_cutSettingsTable, "Id", ids.Select(Function(x) x.ToString())), "NumberOfCut", AddressOf _manager.ToCutSettingBusinessObject)
		End Function

		Public Overrides Function GetCutsByCutSettingId(parentId As Guid) As IEnumerable(Of Cut)
			' Cuts under one cut setting are sorted by CutNumber; equal numbers keep their table
			' order because OrderBy is stable.
			Return GetRows(Of Cut)(_cutsTable, AdoHelper.SelectById(_cutsTable, "CutSettingsId", parentId.ToString()), "CutNumber", AddressOf _manager.ToCutBusinessObject)
		End Function

		Public Overrides Function GetCutsById(ids As IList(Of Guid)) As IEnumerable(Of Cut)
			' By-id reads of cuts use the same sort as the by-parent read, so both return cuts in
			' one order.
			Return GetRows(Of Cut)(_cutsTable, AdoHelper.SelectAllByIds(_cutsTable, "Id", ids.Select(Function(x) x.ToString())), "CutNumber", AddressOf _manager.ToCutBusinessObject)
		End Function

		#End Region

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

				' The rows are converted by rowProcessor inside AdoHelper, so any ordering of the
				' result comes from that helper, not from this method.
				Dim result = AdoHelper.FillTable(Of T)(mainTablename, _connection, AdoHelper.SelectAllByIds(mainTablename, columnId, strIds.AsEnumerable()), rowProcessor)
				Return result

			Catch ex As Exception
				' A bare Throw rethrows with the original stack trace, so query and conversion
				' failures reach the caller unchanged.
				Throw
			End Try
		End Function

		''' <summary>Generic method for getting collection of objects of specific type using select query.</summary>
		''' <typeparam name="T">Type of DataItem derived class.</typeparam>
		''' <returns>Collection of the objects of specific type.</returns>
		Private Function GetItemsByParentId(Of T As DataItem)(ByVal parentId As Guid,
			ByVal mainTableName As String, ByVal ParentColumnName As String,
			ByVal rowProcessor As Func(Of DataRow, T)) As IEnumerable(Of T)
			Try
				' The parent Guid is passed as its default hyphenated text, which must match how
				' the parent column stores ids.
				Dim result = AdoHelper.FillTable(Of T)(mainTableName, _connection, AdoHelper.SelectById(mainTableName, ParentColumnName, parentId.ToString()), rowProcessor)
				Return result
			Catch ex As Exception
				' Errors propagate to the caller here, unlike GetMachinesByDatabaseId, which turns
				' them into Nothing.
				Throw
			End Try
		End Function

		#End Region

		''' <summary>
		''' For the tables that have no Description column to sort by (Wires, CutSettings, Cuts): the
		''' rows of the select, in the order of the given column.
		''' </summary>
		Private Function GetRows(Of T As DataItem)(ByVal tableName As String, ByVal commandText As String,
			ByVal orderColumnName As String, ByVal rowProcessor As Func(Of DataRow, T)) As IEnumerable(Of T)
			Try
				' This overload fills a DataSet, and the rows are taken from the table registered
				' under tableName, so the fill must use the same name or Tables(tableName) gives
				' Nothing.
				Dim rows = AdoHelper.FillTable(tableName, _connection, commandText).Tables(tableName).Rows
				' The sort compares raw cell values through their IComparable, so the order column
				' must hold one comparable type; a DBNull beside numbers makes the comparison
				' throw. ToList forces the sort and every conversion now, inside this Try, instead
				' of when the caller enumerates.
				Return rows.Cast(Of DataRow)().OrderBy(Function(r) r(orderColumnName)).Select(rowProcessor).ToList()
			Catch ex As Exception
				' Rethrows unchanged, keeping these readers consistent with GetItemsById and
				' GetItemsByParentId.
				Throw
			End Try
		End Function
	End Class
End Namespace
