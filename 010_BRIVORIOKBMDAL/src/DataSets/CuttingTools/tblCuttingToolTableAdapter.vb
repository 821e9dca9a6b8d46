' Reads and writes cutting-tool rows through the base class's data adapter. Construction captures
' the typed table's name and builds a mapping from source columns to table columns, plus
' select-all, update, delete and insert commands on the supplied connection. The many Fill
' variants share one pattern: check the table name, install a fresh select with the filter values
' as parameters on Database.DataConnection.SQLConnection, clear the table if ClearBeforeFill is
' set, and delegate to FillThenSelectAll with the stored select-all command. The variants differ
' only in which SQLProcedures.CuttingTools text runs and which of GroupId, Unit and ToolType they
' bind.
Imports BRIVORIO.KBMDAL.DataSets.CuttingTools.dsCuttingTools
Imports System.Data
Imports System.Data.SqlClient
Namespace DataSets.CuttingTools
Public Class tblCuttingToolTableAdapter
    Inherits TableAdapterBase

    Private m_Connection As SqlConnection
    ''' <summary>
    ''' Built once in InitializeAdapter and handed to FillThenSelectAll after every filtered fill,
    ''' since the filtered fills overwrite Adapter.SelectCommand.
    ''' </summary>
    Private m_SelectAllCommand As SqlCommand

    Public Sub New(ByVal sqlConnection As SqlConnection)
        MyBase.New()
        m_Connection = sqlConnection
        ' Instantiated only to learn the table name used by the name check in each Fill, then
        ' disposed.
        Dim tbl As New tblCuttingToolDataTable
        Me.TableName = tbl.TableName
        tbl.Dispose()
        ' Default for every Fill below. A caller who turns it off must clear the table themselves,
        ' or rows from different filters end up mixed in one table.
        Me.ClearBeforeFill = True
        Me.InitializeAdapter()
    End Sub

    Public Overrides Sub InitializeAdapter()
        ' The mapping applies to the adapter's first result set, named "Table": _ID fills ID and
        ' _ESPCuttingCycleID fills ESPCuttingCycleId. A select that returns other column names
        ' leaves these columns unfilled.
        Dim tableMapping As New System.Data.Common.DataTableMapping("Table", Me.TableName)
        With tableMapping.ColumnMappings
            .Add("_ID", "ID")
            .Add("_ESPCuttingCycleID", "ESPCuttingCycleId")
        End With
        Me.Adapter.TableMappings.Add(tableMapping)

        m_SelectAllCommand = New SqlClient.SqlCommand
        With m_SelectAllCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.CuttingTools.GetAll
            .UpdatedRowSource = UpdateRowSource.None
        End With
        Me.Adapter.SelectCommand = m_SelectAllCommand

        ' Id is read from the Original row version, so the row is located by the key it was loaded
        ' with. ESPCuttingCycleId comes from the Current version, so only the edited cycle link is
        ' written. Nothing is copied back after the update.
        Me.Adapter.UpdateCommand = New SqlClient.SqlCommand
        With Me.Adapter.UpdateCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.CuttingTools.Update
            .Parameters.Add(New SqlParameter("@Id", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@EspCuttingCycleId", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ESPCuttingCycleId", DataRowVersion.Current, Nothing))
            .UpdatedRowSource = UpdateRowSource.None
        End With

        ' Delete binds only Id, taken from the row as it was loaded.
        Me.Adapter.DeleteCommand = New SqlClient.SqlCommand
        With Me.Adapter.DeleteCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.CuttingTools.Delete
            .Parameters.Add(New SqlParameter("@Id", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))
            .UpdatedRowSource = UpdateRowSource.None
        End With

        ' Unlike update and delete, insert asks the adapter to copy output-parameter values back
        ' into the new row after the command runs.
        Me.Adapter.InsertCommand = New SqlClient.SqlCommand
        With Me.Adapter.InsertCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.CuttingTools.Add
            .Parameters.Add(New SqlParameter("@Id", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@EspCuttingCycleId", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ESPCuttingCycleId", DataRowVersion.Current, Nothing))
            .UpdatedRowSource = UpdateRowSource.OutputParameters
        End With
    End Sub

    ''' <summary>
    ''' Uses the Guid key. Overload resolution picks this method whenever the argument is typed
    ''' Guid; a String goes to the ToolId overload below.
    ''' </summary>
    Public Overloads Function Fill(ByVal dataTable As DataTable, ByVal Id As System.Guid) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
        End If

        Me.Adapter.SelectCommand = New SqlClient.SqlCommand
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@Id", Id)
            .Connection = Database.DataConnection.SQLConnection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.CuttingTools.GetById
        End With
        If Me.ClearBeforeFill = True Then dataTable.Clear()
        Fill = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
    End Function

    Public Overloads Function Fill(ByVal dataTable As DataTable, ByVal ToolId As String) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
        End If

        ' Each filtered fill builds its own command, so parameters never carry over between calls;
        ' the same holds for all the fill methods that follow.
        Me.Adapter.SelectCommand = New SqlClient.SqlCommand
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@Id", ToolId)
            .Connection = Database.DataConnection.SQLConnection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.CuttingTools.GetByToolId
        End With
        If Me.ClearBeforeFill = True Then dataTable.Clear()
        Fill = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
    End Function

    ''' <summary>
    ''' Narrowest filter set by group alone; the _ToolType, _Unit and _Unit_ToolType variants below
    ''' add int parameters to the same group filter.
    ''' </summary>
    Public Overloads Function FillbyGroupId(ByVal dataTable As DataTable, ByVal GroupId As System.Guid) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
        End If

        Me.Adapter.SelectCommand = New SqlClient.SqlCommand
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@GroupId", GroupId)
            .Connection = Database.DataConnection.SQLConnection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.CuttingTools.GetByGroupID
        End With
        If Me.ClearBeforeFill = True Then dataTable.Clear()
        FillbyGroupId = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
    End Function

    Public Overloads Function FillbyGroupId_ToolType(ByVal dataTable As DataTable, ByVal GroupId As System.Guid, ByVal ToolType As Integer) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
        End If

        Me.Adapter.SelectCommand = New SqlClient.SqlCommand
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@GroupId", GroupId)
            .Parameters.AddWithValue("@ToolType", ToolType)
            .Connection = Database.DataConnection.SQLConnection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.CuttingTools.GetByGroupID_ToolType
        End With
        If Me.ClearBeforeFill = True Then dataTable.Clear()
        FillbyGroupId_ToolType = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
    End Function

    Public Overloads Function FillbyGroupId_Unit(ByVal dataTable As DataTable, ByVal GroupId As System.Guid, ByVal Unit As Integer) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
        End If

        Me.Adapter.SelectCommand = New SqlClient.SqlCommand
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@GroupId", GroupId)
            .Parameters.AddWithValue("@Unit", Unit)
            .Connection = Database.DataConnection.SQLConnection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.CuttingTools.GetByGroupID_Unit
        End With
        If Me.ClearBeforeFill = True Then dataTable.Clear()
        FillbyGroupId_Unit = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
    End Function

    ''' <summary>
    ''' Binds all three filters, so rows must match GroupId, Unit and ToolType together for
    ''' GetByGroupID_Unit_ToolType to return them.
    ''' </summary>
    Public Overloads Function FillbyGroupId_Unit_ToolType(ByVal dataTable As DataTable, ByVal GroupId As System.Guid, ByVal Unit As Integer, ByVal ToolType As Integer) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
        End If

        Me.Adapter.SelectCommand = New SqlClient.SqlCommand
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@GroupId", GroupId)
            .Parameters.AddWithValue("@Unit", Unit)
            .Parameters.AddWithValue("@ToolType", ToolType)
            .Connection = Database.DataConnection.SQLConnection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.CuttingTools.GetByGroupID_Unit_ToolType
        End With
        If Me.ClearBeforeFill = True Then dataTable.Clear()
        FillbyGroupId_Unit_ToolType = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
    End Function

    ''' <summary>
    ''' The single-filter fills by ToolType and by Unit ignore group, so they search every group.
    ''' </summary>
    Public Overloads Function FillbyToolType(ByVal dataTable As DataTable, ByVal ToolType As Integer) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
        End If

        Me.Adapter.SelectCommand = New SqlClient.SqlCommand
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@ToolType", ToolType)
            .Connection = Database.DataConnection.SQLConnection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.CuttingTools.GetByToolType
        End With
        If Me.ClearBeforeFill = True Then dataTable.Clear()
        FillbyToolType = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
    End Function

    Public Overloads Function FillbyUnit(ByVal dataTable As DataTable, ByVal Unit As Integer) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
        End If

        Me.Adapter.SelectCommand = New SqlClient.SqlCommand
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@Unit", Unit)
            .Connection = Database.DataConnection.SQLConnection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.CuttingTools.GetByUnit
        End With
        If Me.ClearBeforeFill = True Then dataTable.Clear()
        FillbyUnit = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
    End Function

    Public Overloads Function FillbyUnit_ToolType(ByVal dataTable As DataTable, ByVal Unit As Integer, ByVal ToolType As Integer) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
        End If

        Me.Adapter.SelectCommand = New SqlClient.SqlCommand
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@Unit", Unit)
            .Parameters.AddWithValue("@ToolType", ToolType)
            .Connection = Database.DataConnection.SQLConnection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.CuttingTools.GetByUnit_ToolType
        End With
        If Me.ClearBeforeFill = True Then dataTable.Clear()
        FillbyUnit_ToolType = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
    End Function

    ''' <summary>
    ''' Takes no filter values, so the command has no parameters; only the GetOrphans text decides
    ''' which rows come back.
    ''' </summary>
    Public Overloads Function FillbyOrphans(ByVal dataTable As DataTable) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
        End If

        Me.Adapter.SelectCommand = New SqlClient.SqlCommand
        With Me.Adapter.SelectCommand
            .Connection = Database.DataConnection.SQLConnection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.CuttingTools.GetOrphans
        End With
        ' The clear runs before the query, so an exception from the query still leaves the table
        ' empty.
        If Me.ClearBeforeFill = True Then dataTable.Clear()
        FillbyOrphans = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
    End Function

End Class
End Namespace
