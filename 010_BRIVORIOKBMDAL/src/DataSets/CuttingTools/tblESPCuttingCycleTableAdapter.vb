' Loads and saves ESP cutting-cycle rows through the base class's data adapter, following the same
' pattern as the other cutting-tool adapters. The constructor takes the typed table's name and
' then builds a four-column mapping and select-all, update, delete and insert commands on the
' supplied connection. Two Fill methods install a single-parameter select on
' Database.DataConnection.SQLConnection, clear the table if configured, and pass the stored
' select-all command to FillThenSelectAll.
Imports BRIVORIO.KBMDAL.DataSets.CuttingTools.dsCuttingTools
Imports System.Data
Imports System.Data.SqlClient
Namespace DataSets.CuttingTools
<System.Runtime.Remoting.Contexts.Synchronization()>
Public Class tblESPCuttingCycleTableAdapter
    Inherits TableAdapterBase

    Private m_Connection As SqlConnection
    ''' <summary>
    ''' Kept so that each Fill can hand back this command after installing its own filtered select.
    ''' </summary>
    Private m_SelectAllCommand As SqlCommand

    Public Sub New(ByVal sqlConnection As SqlConnection)
        MyBase.New()
        m_Connection = sqlConnection
        ' Used only for its TableName, the value each Fill compares against, and disposed at once.
        Dim tbl As New tblESPCuttingCycleDataTable
        Me.TableName = tbl.TableName
        tbl.Dispose()
        Me.ClearBeforeFill = True
        Me.InitializeAdapter()
    End Sub

    Public Overrides Sub InitializeAdapter()
        Dim tableMapping As New System.Data.Common.DataTableMapping("Table", Me.TableName)
        ' Source _TechType fills the table column TechnologyType; the other three keep their names
        ' without the underscore.
        With tableMapping.ColumnMappings
            .Add("_Id", "Id")
            .Add("_Name", "Name")
            .Add("_TechType", "TechnologyType")
            .Add("_ToolType", "ToolType")
        End With
        Me.Adapter.TableMappings.Add(tableMapping)

        m_SelectAllCommand = New SqlClient.SqlCommand
        With m_SelectAllCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.espCuttingCycle.GetAll
            .UpdatedRowSource = UpdateRowSource.None
        End With
        Me.Adapter.SelectCommand = m_SelectAllCommand

        ' Each parameter, including the key @Id, reads the Current row version, so if Id was
        ' changed in the row, the new Id value is the one sent.
        Me.Adapter.UpdateCommand = New SqlClient.SqlCommand
        With Me.Adapter.UpdateCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.espCuttingCycle.Update
            .Parameters.Add(New SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Name", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@TechType", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TechnologyType", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@ToolType", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ToolType", DataRowVersion.Current, Nothing))
            .UpdatedRowSource = UpdateRowSource.None
        End With

        ' The key comes from the Current version, like the update's key.
        Me.Adapter.DeleteCommand = New SqlClient.SqlCommand
        With Me.Adapter.DeleteCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.espCuttingCycle.Delete
            .Parameters.Add(New SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
            .UpdatedRowSource = UpdateRowSource.None
        End With

        ' Id is sent in from the row rather than generated here. After the insert,
        ' output-parameter values are copied back into the row.
        Me.Adapter.InsertCommand = New SqlClient.SqlCommand
        With Me.Adapter.InsertCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.espCuttingCycle.Add
            .Parameters.Add(New SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Name", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@TechType", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TechnologyType", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@ToolType", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ToolType", DataRowVersion.Current, Nothing))
            .UpdatedRowSource = UpdateRowSource.OutputParameters
        End With
    End Sub

    ''' <summary>
    ''' The integer Id selects one cycle through GetById.
    ''' </summary>
    Public Overloads Function Fill(ByVal dataTable As DataTable, ByVal Id As Integer) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
        End If

        ' AddWithValue infers int from the Integer argument.
        Me.Adapter.SelectCommand = New SqlClient.SqlCommand
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@Id", Id)
            .Connection = Database.DataConnection.SQLConnection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.espCuttingCycle.GetById
        End With
        ' Applying ClearBeforeFill before the query means a failed query still leaves the table
        ' empty.
        If Me.ClearBeforeFill = True Then dataTable.Clear()
        Fill = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
    End Function

    Public Overloads Function FillByCycleType(ByVal dataTable As DataTable, ByVal CycleType As Integer) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
        End If

        Me.Adapter.SelectCommand = New SqlClient.SqlCommand
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@Id", CycleType)
            .Connection = Database.DataConnection.SQLConnection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.espCuttingCycle.GetByCycleType
        End With
        ' A table filled earlier by Id is emptied here unless ClearBeforeFill was turned off.
        If Me.ClearBeforeFill = True Then dataTable.Clear()
        FillByCycleType = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
    End Function

End Class
End Namespace
