' Loads and saves cutting-tool parameter rows through the data adapter held by the base class. The
' constructor records the typed table's name, then InitializeAdapter builds a column mapping and
' select-all, update, delete and insert commands on the connection passed in. Each Fill overload
' installs a one-off parameterised select on Database.DataConnection.SQLConnection, optionally
' clears the target table, and hands the adapter, table and stored select-all command to
' FillThenSelectAll. InitializeAdapter must run before any Fill, because the Fill calls pass
' m_SelectAllCommand, which only it creates.
Imports BRIVORIO.KBMDAL.DataSets.CuttingTools.dsCuttingTools
Imports System.Data
Imports System.Data.SqlClient
Namespace DataSets.CuttingTools
Public Class tblCuttingToolParameterTableAdapter
    Inherits TableAdapterBase

    ''' <summary>
    ''' Used by the commands built in InitializeAdapter; the Fill overloads take
    ''' Database.DataConnection.SQLConnection instead.
    ''' </summary>
    Private m_Connection As SqlConnection
    ''' <summary>
    ''' Kept in a field because each Fill replaces Adapter.SelectCommand, and this instance is what
    ''' gets passed to FillThenSelectAll afterwards.
    ''' </summary>
    Private m_SelectAllCommand As SqlCommand

    Public Sub New(ByVal sqlConnection As SqlConnection)
        MyBase.New()
        m_Connection = sqlConnection
        ' A throwaway typed table is built only to read its TableName, which every Fill compares
        ' with the caller's table; it is disposed straight after.
        Dim tbl As New tblCuttingToolParameterDataTable
        Me.TableName = tbl.TableName
        tbl.Dispose()
        ' While True, each Fill empties the target table first, so a reused table holds only the
        ' latest result; if set False, the rows from successive fills build up in the same table.
        Me.ClearBeforeFill = True
        Me.InitializeAdapter()
    End Sub

    Public Overrides Sub InitializeAdapter()
        ' "Table" is the name a data adapter gives the first result set, so this mapping covers
        ' what the selects return: each source column with a leading underscore fills the column
        ' without it, e.g. _Value goes to Value.
        Dim tableMapping As New System.Data.Common.DataTableMapping("Table", Me.TableName)
        With tableMapping.ColumnMappings
            .Add("_Value", "Value")
            .Add("_CLFileCode", "CLFileCode")
            .Add("_CuttingToolId", "CuttingToolId")
        End With
        Me.Adapter.TableMappings.Add(tableMapping)

        m_SelectAllCommand = New SqlClient.SqlCommand
        With m_SelectAllCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.CuttingToolParameters.GetAll
            .UpdatedRowSource = UpdateRowSource.None
        End With
        Me.Adapter.SelectCommand = m_SelectAllCommand

        ' CLFileCode and CuttingToolId come from the row's Original version, so a row whose key
        ' columns were edited is still matched on the values it was loaded with. Value comes from
        ' the Current version. With None, no command result is written back into the row.
        Me.Adapter.UpdateCommand = New SqlClient.SqlCommand
        With Me.Adapter.UpdateCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.CuttingToolParameters.Update
            .Parameters.Add(New SqlParameter("@CLFileCode", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CLFileCode", DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CuttingToolId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CuttingToolId", DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Value", SqlDbType.NVarChar, 250, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Value", DataRowVersion.Current, Nothing))
            .UpdatedRowSource = UpdateRowSource.None
        End With

        Me.Adapter.DeleteCommand = New SqlClient.SqlCommand
        With Me.Adapter.DeleteCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.CuttingToolParameters.Delete
            .Parameters.Add(New SqlParameter("@CLFileCode", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CLFileCode", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@CuttingToolId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CuttingToolId", DataRowVersion.Original, Nothing))
            .UpdatedRowSource = UpdateRowSource.None
        End With

        Me.Adapter.InsertCommand = New SqlClient.SqlCommand
        With Me.Adapter.InsertCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.CuttingToolParameters.Add
            .Parameters.Add(New SqlParameter("@CLFileCode", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CLFileCode", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@CuttingToolId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CuttingToolId", DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Value", SqlDbType.NVarChar, 250, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Value", DataRowVersion.Current, Nothing))
            .UpdatedRowSource = UpdateRowSource.OutputParameters
        End With
    End Sub

    Public Overloads Function Fill(ByVal dataTable As DataTable, ByVal CuttingToolId As System.Guid, ByVal CLFileCode As Integer) As Integer
        ' Only the name is compared, so any DataTable with the same name passes; a null table
        ' fails here before the adapter is touched.
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
        End If

        ' A new command on each call, so no parameters from an earlier Fill reach this query;
        ' AddWithValue infers uniqueidentifier from the Guid and int from the Integer.
        Me.Adapter.SelectCommand = New SqlClient.SqlCommand
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@CuttingToolId", CuttingToolId)
            .Parameters.AddWithValue("@CLFileCode", CLFileCode)
            .Connection = Database.DataConnection.SQLConnection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.CuttingToolParameters.GetById
        End With
        ' Clearing comes before the query, so if the query throws, the caller's table is left
        ' empty rather than holding its old rows.
        If Me.ClearBeforeFill = True Then dataTable.Clear()
        ' Returns the number of rows added or refreshed, which is zero when nothing matches.
        ' Restores the select-all command so the adapter's default select is unchanged for the
        ' next caller.
        Fill = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
    End Function

    Public Overloads Function Fill(ByVal dataTable As DataTable, ByVal CuttingToolId As System.Guid) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
        End If

        Me.Adapter.SelectCommand = New SqlClient.SqlCommand
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@CuttingToolId", CuttingToolId)
            .Connection = Database.DataConnection.SQLConnection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.CuttingToolParameters.GetByCuttingToolId
        End With
        If Me.ClearBeforeFill = True Then dataTable.Clear()
        Fill = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
    End Function

    ''' <summary>
    ''' This overload differs from the Guid one only by argument type. A String argument binds here
    ''' and searches by tool name, even if its text looks like a Guid.
    ''' </summary>
    Public Overloads Function Fill(ByVal dataTable As DataTable, ByVal CuttingToolName As String) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
        End If

        Me.Adapter.SelectCommand = New SqlClient.SqlCommand
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@CuttingToolName", CuttingToolName)
            .Connection = Database.DataConnection.SQLConnection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.CuttingToolParameters.GetCuttingToolNames
        End With
        If Me.ClearBeforeFill = True Then dataTable.Clear()
        Fill = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
    End Function

End Class
End Namespace
