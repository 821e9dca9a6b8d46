' Loads speed/feed rows into the typed tblSpeedFeedData table and writes changes back through one
' SqlDataAdapter. The constructor reads the typed table's name and then calls InitializeAdapter,
' which maps underscore-prefixed query aliases to the table's columns and builds the select-all,
' update, delete and insert commands from SpeedFeedData query text. Each Fill variant checks the
' table name and swaps in a parameterized select on DataConnection.SQLConnection. It clears the
' table when ClearBeforeFill is set, then hands off to FillThenSelectAll with the stored
' select-all command so the adapter's select is restored afterwards.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports BRIVORIO.KBMDAL.SQLProcedures
Imports BRIVORIO.KBMDAL.Database
Namespace DataSets.SpeedFeeds

    Public Class tblSpeedFeedDataTableAdapter
        Inherits TableAdapterBase

#Region "Members Variables"
        ''' <summary>
        ''' Connection given to the constructor and bound to the select-all, update, delete and
        ''' insert commands; the filtered Fill methods bind their own commands to
        ''' DataConnection.SQLConnection instead.
        ''' </summary>
        Private m_Connection As SqlConnection
        ''' <summary>
        ''' Kept in a field so that every filtered Fill can pass it to FillThenSelectAll after
        ''' replacing Adapter.SelectCommand with its own query.
        ''' </summary>
        Private m_SelectAllCommand As SqlCommand
#End Region


#Region " Constructor "
        ''' <summary>
        ''' TableName must be assigned before InitializeAdapter runs, because the table mapping
        ''' built there is keyed on it.
        ''' </summary>
        Public Sub New(ByVal sqlConnection As SqlConnection)
            m_Connection = sqlConnection

            ' A throwaway typed table is created only to read its TableName and is disposed at
            ' once; Fill later compares each caller's table against this name.
            Dim table As New dsSpeedFeeds.tblSpeedFeedDataDataTable
            TableName = table.TableName
            table.Dispose()

            ' With this set, each Fill empties the target table first, so rows from an earlier
            ' fill are dropped rather than merged with the new result.
            ClearBeforeFill = True

            InitializeAdapter()
        End Sub
#End Region

#Region " Methods "
        ''' <summary>
        ''' Builds the single "Table" mapping and all four commands once. The update and insert
        ''' commands carry the same fifteen parameters, and each one's source column must match a
        ''' column name on the right-hand side of the mappings below.
        ''' </summary>
        Public Overrides Sub InitializeAdapter()
            ' Create Table Mappings
            Dim mapping As DataTableMapping = New DataTableMapping("Table", TableName)
            ' Each pair maps a result-set alias to a typed column. For example, a query column
            ' "_Speed" lands in column "Speed". A result column not listed here keeps its own name
            ' under the adapter's default pass-through mapping action.
            With mapping.ColumnMappings
                .Add("_Id", "Id")
                .Add("_PartMaterialGroupId", "PartMaterialGroupID")
                .Add("_OperationId", "OperationID")
                .Add("_CutterMaterialId", "CutterMaterialID")
                .Add("_CutDepthInch", "CutDepthInch")
                .Add("_CutDepthMetric", "CutDepthMetric")
                .Add("_CutDepthRadialInch", "CutDepthRadialInch")
                .Add("_CutDepthRadialMetric", "CutDepthRadialMetric")
                .Add("_Speed", "Speed")
                .Add("_Feed", "Feed")
                .Add("_UnitPower", "UnitPower")
                .Add("_Note", "Note")
                ' The alias "_StandardId" maps to a column named "Standard", not "StandardId"; the
                ' @StandardId parameters of the update and insert commands use "Standard" as their
                ' source column to match.
                .Add("_StandardId", "Standard")
                .Add("_SpeedMetric", "SpeedMetric")
                .Add("_FeedMetric", "FeedMetric")
            End With
            ' The mapping is registered under "Table", the source-table name the adapter gives the
            ' first result set, which is what ties query aliases to typed columns during a fill.
            Adapter.TableMappings.Add(mapping)

            ' build command for selecting all rows from the table
            m_SelectAllCommand = New SqlCommand
            ' Default select: loads every row; the adapter uses it whenever no filtered Fill has
            ' swapped in its own command.
            With m_SelectAllCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SpeedFeedData.GetAll
                ' None: a select writes nothing back into rows.
                .UpdatedRowSource = UpdateRowSource.None
            End With
            Adapter.SelectCommand = m_SelectAllCommand

            ' build command for updating rows in the table
            Adapter.UpdateCommand = New SqlCommand
            ' Update command: one statement per modified row, with the key from the row's loaded
            ' values and all other fields from its current values.
            With Adapter.UpdateCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SpeedFeedData.Update

                ' The key uses DataRowVersion.Original, so the update targets the row as it was
                ' loaded even if the Id column was edited in memory.
                .Parameters.Add(New SqlParameter("@Id", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@OperationId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OperationId", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@PartMaterialGroupId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartMaterialGroupId", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CutterMaterialId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CutterMaterialId", DataRowVersion.Current, Nothing))
                ' SqlDbType.Float with size 8 is the 8-byte SQL float, read from the row's Double
                ' values; the other measurement parameters follow the same pattern.
                .Parameters.Add(New SqlParameter("@CutDepthInch", SqlDbType.Float, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CutDepthInch", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CutDepthMetric", SqlDbType.Float, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CutDepthMetric", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CutDepthRadialInch", SqlDbType.Float, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CutDepthRadialInch", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CutDepthRadialMetric", SqlDbType.Float, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CutDepthRadialMetric", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Speed", SqlDbType.Float, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Speed", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Feed", SqlDbType.Float, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Feed", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@UnitPower", SqlDbType.Float, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitPower", DataRowVersion.Current, Nothing))
                ' Note is sent as NVarChar with a size of 2000, so at most 2000 characters are
                ' passed to the server.
                .Parameters.Add(New SqlParameter("@Note", SqlDbType.NVarChar, 2000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Note", DataRowVersion.Current, Nothing))
                ' @StandardId takes its value from the "Standard" column, matching the
                ' "_StandardId" → "Standard" mapping.
                .Parameters.Add(New SqlParameter("@StandardId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Standard", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@SpeedMetric", SqlDbType.Float, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SpeedMetric", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@FeedMetric", SqlDbType.Float, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FeedMetric", DataRowVersion.Current, Nothing))
                'just use existing values
                .UpdatedRowSource = UpdateRowSource.None
            End With

            ' build command for deleting rows in the table
            Adapter.DeleteCommand = New SqlCommand
            ' Delete command: only needs the key, taken from the Original version so the row
            ' deleted is the one that was loaded.
            With Adapter.DeleteCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SpeedFeedData.Delete
                .Parameters.Add(New SqlParameter("@Id", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))
                'just use existing values
                .UpdatedRowSource = UpdateRowSource.None
            End With

            ' build command for insert in the table
            Adapter.InsertCommand = New SqlCommand
            ' Insert command: the same fifteen parameters as the update, built from the new row's
            ' values.
            With Adapter.InsertCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SpeedFeedData.Add

                ' The insert supplies Id itself, so a new row must already hold its GUID before
                ' Update is called.
                .Parameters.Add(New SqlParameter("@Id", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@OperationId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "OperationId", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@PartMaterialGroupId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartMaterialGroupId", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CutterMaterialId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CutterMaterialId", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CutDepthInch", SqlDbType.Float, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CutDepthInch", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CutDepthMetric", SqlDbType.Float, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CutDepthMetric", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CutDepthRadialInch", SqlDbType.Float, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CutDepthRadialInch", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CutDepthRadialMetric", SqlDbType.Float, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CutDepthRadialMetric", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Speed", SqlDbType.Float, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Speed", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Feed", SqlDbType.Float, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Feed", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@UnitPower", SqlDbType.Float, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitPower", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Note", SqlDbType.NVarChar, 2000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Note", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@StandardId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Standard", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@SpeedMetric", SqlDbType.Float, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SpeedMetric", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@FeedMetric", SqlDbType.Float, 8, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FeedMetric", DataRowVersion.Current, Nothing))
                'use output values
                .UpdatedRowSource = UpdateRowSource.OutputParameters

            End With
        End Sub
#End Region

#Region " Public Commands "
        ''' <summary>
        ''' Fills the table with the single row whose key equals Id. Every Fill variant below
        ''' follows the same steps: check the table name, build a fresh select bound to
        ''' DataConnection.SQLConnection, clear the table if ClearBeforeFill is set, and fill
        ''' through FillThenSelectAll.
        ''' </summary>
        Public Overloads Function Fill(ByVal dataTable As DataTable, ByVal Id As Guid) As Integer
            ' A table whose name differs from the one read in the constructor, such as a typed
            ' table from another dataset, is rejected before any query runs.
            If TableName <> dataTable.TableName Then Throw New System.Exception("Invalid Table: expected type (" & TableName & ").")
            ' Replaces the adapter's select; m_SelectAllCommand is left untouched so it can be
            ' restored afterwards.
            Adapter.SelectCommand = New SqlCommand
            With Adapter.SelectCommand
                ' AddWithValue infers UniqueIdentifier from the Guid. The parameter name must
                ' match the one used in the SpeedFeedData query text, since SqlClient binds
                ' text-command parameters by name.
                .Parameters.AddWithValue("@Id", Id)
                ' Filtered selects run on DataConnection.SQLConnection, not on the connection
                ' passed to the constructor.
                .Connection = DataConnection.SQLConnection
                .CommandType = CommandType.Text
                .CommandText = SpeedFeedData.GetById
            End With
            ' Clearing happens before the query, so when the query returns nothing the table is
            ' left empty.
            If ClearBeforeFill Then dataTable.Clear()
            ' The return value is the number of rows added to the table.
            ' Restored so later calls on this adapter use select-all again, not the filtered
            ' query.
            Dim result As Integer = FillThenSelectAll(Adapter, dataTable, m_SelectAllCommand)
            Return result
        End Function

        ''' <summary>
        ''' Fills the table with every row for one standard.
        ''' </summary>
        Public Overloads Function FillByStandard(ByVal dataTable As DataTable, ByVal StandardId As Guid) As Integer
            If TableName <> dataTable.TableName Then Throw New System.Exception("Invalid Table: expected type (" & TableName & ").")
            Adapter.SelectCommand = New SqlCommand
            With Adapter.SelectCommand
                .Parameters.AddWithValue("@StandardId", StandardId)
                .Connection = DataConnection.SQLConnection
                .CommandType = CommandType.Text
                .CommandText = SpeedFeedData.GetAllByStandard
            End With
            If ClearBeforeFill Then dataTable.Clear()
            Dim result As Integer = FillThenSelectAll(Adapter, dataTable, m_SelectAllCommand)
            Return result
        End Function

        ''' <summary>
        ''' Fills the table with rows matching both a material group and a standard.
        ''' </summary>
        Public Overloads Function FillByMaterialGroup_Standard(ByVal dataTable As DataTable, ByVal MaterialGroupId As Guid, ByVal StandardId As Guid) As Integer
            If TableName <> dataTable.TableName Then Throw New System.Exception("Invalid Table: expected type (" & TableName & ").")
            Adapter.SelectCommand = New SqlCommand
            With Adapter.SelectCommand
                .Parameters.AddWithValue("@MaterialGroupId", MaterialGroupId)
                .Parameters.AddWithValue("@StandardId", StandardId)
                .Connection = DataConnection.SQLConnection
                .CommandType = CommandType.Text
                .CommandText = SpeedFeedData.GetByMatGrpId
            End With
            If ClearBeforeFill Then dataTable.Clear()
            Dim result As Integer = FillThenSelectAll(Adapter, dataTable, m_SelectAllCommand)
            Return result
        End Function

        ''' <summary>
        ''' Fills the table with rows matching both an operation and a standard.
        ''' </summary>
        Public Overloads Function FillByOperation_Standard(ByVal dataTable As DataTable, ByVal OperationId As Guid, ByVal StandardId As Guid) As Integer
            If TableName <> dataTable.TableName Then Throw New System.Exception("Invalid Table: expected type (" & TableName & ").")
            Adapter.SelectCommand = New SqlCommand
            With Adapter.SelectCommand
                .Parameters.AddWithValue("@OperationId", OperationId)
                .Parameters.AddWithValue("@StandardId", StandardId)
                .Connection = DataConnection.SQLConnection
                .CommandType = CommandType.Text
                .CommandText = SpeedFeedData.GetByOpId
            End With
            If ClearBeforeFill Then dataTable.Clear()
            Dim result As Integer = FillThenSelectAll(Adapter, dataTable, m_SelectAllCommand)
            Return result
        End Function
        ''' <summary>
        ''' Fills the table with rows matching an operation, a material group and a standard.
        ''' </summary>
        Public Overloads Function FillByOperation_Material_Standard(ByVal dataTable As DataTable, ByVal OperationId As Guid, ByVal MaterialGroupId As Guid, ByVal StandardId As Guid) As Integer
            If TableName <> dataTable.TableName Then Throw New System.Exception("Invalid Table: expected type (" & TableName & ").")
            Adapter.SelectCommand = New SqlCommand
            With Adapter.SelectCommand
                .Parameters.AddWithValue("@OperationId", OperationId)
                .Parameters.AddWithValue("@MaterialGroupId", MaterialGroupId)
                .Parameters.AddWithValue("@StandardId", StandardId)
                .Connection = DataConnection.SQLConnection
                .CommandType = CommandType.Text
                .CommandText = SpeedFeedData.GetByOpId_MatGrpId
            End With
            If ClearBeforeFill Then dataTable.Clear()
            Dim result As Integer = FillThenSelectAll(Adapter, dataTable, m_SelectAllCommand)
            Return result
        End Function

        ''' <summary>
        ''' Fills the table with rows matching an operation, a tool material and a standard, through
        ''' the GetByOpId_ToolMatId query.
        ''' </summary>
        Public Overloads Function FillByOperation_ToolMaterial_Standard(ByVal dataTable As DataTable, ByVal OperationId As Guid, ByVal ToolMaterialId As Guid, ByVal StandardId As Guid) As Integer
            If TableName <> dataTable.TableName Then Throw New System.Exception("Invalid Table: expected type (" & TableName & ").")
            Adapter.SelectCommand = New SqlCommand
            With Adapter.SelectCommand
                .Parameters.AddWithValue("@OperationId", OperationId)
                .Parameters.AddWithValue("@ToolMaterialId", ToolMaterialId)
                .Parameters.AddWithValue("@StandardId", StandardId)
                .Connection = DataConnection.SQLConnection
                .CommandType = CommandType.Text
                .CommandText = SpeedFeedData.GetByOpId_ToolMatId
            End With
            If ClearBeforeFill Then dataTable.Clear()
            Dim result As Integer = FillThenSelectAll(Adapter, dataTable, m_SelectAllCommand)
            Return result
        End Function

		''' <summary>
		''' Six-argument overload that also filters by class and condition. All five keys are Guid,
		''' so arguments passed in the wrong order still compile and simply query with swapped keys.
		''' </summary>
		Public Overloads Function FillByOperation_ToolMaterial_Class_Condition_Standard(ByVal dataTable As DataTable, ByVal OperationId As Guid, ByVal ToolMaterialId As Guid, ByVal ClassId As Guid, ByVal ConditionId As Guid, ByVal StandardId As Guid) As Integer
			If TableName <> dataTable.TableName Then Throw New System.Exception("Invalid Table: expected type (" & TableName & ").")
			Adapter.SelectCommand = New SqlCommand
			With Adapter.SelectCommand
				' The order in which parameters are added does not matter here, because SqlClient
				' binds text-command parameters by name.
				.Parameters.AddWithValue("@ClassId", ClassId)
				.Parameters.AddWithValue("@ConditionId", ConditionId)
				.Parameters.AddWithValue("@OperationId", OperationId)
				.Parameters.AddWithValue("@ToolMaterialId", ToolMaterialId)
				.Parameters.AddWithValue("@StandardId", StandardId)
				.Connection = DataConnection.SQLConnection
				.CommandType = CommandType.Text
				.CommandText = SpeedFeedData.GetByOpId_ToolMatId_ClassId_CondId()
			End With
			If ClearBeforeFill Then dataTable.Clear()
			Dim result As Integer = FillThenSelectAll(Adapter, dataTable, m_SelectAllCommand)
			Return result
		End Function

		''' <summary>
		''' Shares its name with the six-argument overload; a call with five arguments (table,
		''' operation, tool material, material group, standard) resolves here. It filters by
		''' material group instead of class and condition and runs a different query.
		''' </summary>
		Public Overloads Function FillByOperation_ToolMaterial_Class_Condition_Standard(ByVal dataTable As DataTable, ByVal OperationId As Guid, ByVal ToolMaterialId As Guid, ByVal MaterialGroupId As Guid, ByVal StandardId As Guid) As Integer
			If TableName <> dataTable.TableName Then Throw New System.Exception("Invalid Table: expected type (" & TableName & ").")
			Adapter.SelectCommand = New SqlCommand
			With Adapter.SelectCommand
				.Parameters.AddWithValue("@OperationId", OperationId)
				.Parameters.AddWithValue("@ToolMaterialId", ToolMaterialId)
                .Parameters.AddWithValue("@MaterialGroupId", MaterialGroupId)
				.Parameters.AddWithValue("@StandardId", StandardId)
				.Connection = DataConnection.SQLConnection
				.CommandType = CommandType.Text
				.CommandText = SpeedFeedData.GetByOpId_ToolMatId_MatGrpId()
			End With
			If ClearBeforeFill Then dataTable.Clear()
			Dim result As Integer = FillThenSelectAll(Adapter, dataTable, m_SelectAllCommand)
			Return result
		End Function

        ''' <summary>
        ''' Three-argument overload: filters by tool material and standard only.
        ''' </summary>
        Public Overloads Function FillByToolMaterial_Standard(ByVal dataTable As DataTable, ByVal ToolMaterialId As Guid, ByVal StandardId As Guid) As Integer
            If TableName <> dataTable.TableName Then Throw New System.Exception("Invalid Table: expected type (" & TableName & ").")
            Adapter.SelectCommand = New SqlCommand
            With Adapter.SelectCommand
                .Parameters.AddWithValue("@ToolMaterialId", ToolMaterialId)
                .Parameters.AddWithValue("@StandardId", StandardId)
                .Connection = DataConnection.SQLConnection
                .CommandType = CommandType.Text
                .CommandText = SpeedFeedData.GetByToolMatId()
            End With
            If ClearBeforeFill Then dataTable.Clear()
            Dim result As Integer = FillThenSelectAll(Adapter, dataTable, m_SelectAllCommand)
            Return result
        End Function

        ''' <summary>
        ''' Four-argument overload of the same name: also filters by material group, through the
        ''' GetByToolMatId_MatGrpId query.
        ''' </summary>
        Public Overloads Function FillByToolMaterial_Standard(ByVal dataTable As DataTable, ByVal ToolMaterialId As Guid, ByVal MaterialGroupId As Guid, ByVal StandardId As Guid) As Integer
            If TableName <> dataTable.TableName Then Throw New System.Exception("Invalid Table: expected type (" & TableName & ").")
            Adapter.SelectCommand = New SqlCommand
            With Adapter.SelectCommand
                .Parameters.AddWithValue("@ToolMaterialId", ToolMaterialId)
                .Parameters.AddWithValue("@MaterialGroupId", MaterialGroupId)
                .Parameters.AddWithValue("@StandardId", StandardId)
                .Connection = DataConnection.SQLConnection
                .CommandType = CommandType.Text
                .CommandText = SpeedFeedData.GetByToolMatId_MatGrpId()
            End With
            If ClearBeforeFill Then dataTable.Clear()
            Dim result As Integer = FillThenSelectAll(Adapter, dataTable, m_SelectAllCommand)
            Return result
        End Function
#End Region

    End Class
End Namespace
