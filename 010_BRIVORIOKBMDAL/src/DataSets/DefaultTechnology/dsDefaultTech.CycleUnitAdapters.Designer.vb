Namespace DataSets.DefaultTechnology
<Global.System.Runtime.Remoting.Contexts.Synchronization()> _
Public Class tblESPCuttingCycleTableAdapter
    Inherits TableAdapterBase
    
    Private m_Connection As Global.System.Data.SqlClient.SqlConnection
    
    Private m_SelectAllCommand As Global.System.Data.SqlClient.SqlCommand
    
    Public Sub New(ByVal sqlConnection As Global.System.Data.SqlClient.SqlConnection)
        MyBase.New
        
        m_Connection = sqlConnection
        
        Dim dt As dsDefaultTech.tblESPCuttingCycleDataTable = New dsDefaultTech.tblESPCuttingCycleDataTable
        Me.TableName = dt.TableName
        dt.Dispose()
        
        Me.ClearBeforeFill = true
        InitializeAdapter()
    End Sub
    
    Public Overrides Sub InitializeAdapter()
        Dim tableMapping As Global.System.Data.common.DataTableMapping = New Global.System.Data.common.DataTableMapping("Table", Me.TableName)
        tableMapping.ColumnMappings.Add("_Id", "Id")
        tableMapping.ColumnMappings.Add("_Name", "Name")
        tableMapping.ColumnMappings.Add("_TechType", "TechnologyType")
        tableMapping.ColumnMappings.Add("_ToolType", "ToolType")
        Me.Adapter.TableMappings.Add(tableMapping)
        
        Me.m_SelectAllCommand = New Global.System.Data.SqlClient.SqlCommand
        With Me.m_SelectAllCommand
            .Connection = Me.m_Connection
            .CommandType = Global.System.Data.CommandType.Text
            .CommandText = SQLProcedures.espCuttingCycle.GetAll()
            .UpdatedRowSource = Global.System.Data.UpdateRowSource.None
        End With
        
        Me.Adapter.SelectCommand = Me.m_SelectAllCommand
        
        Me.Adapter.UpdateCommand = New Global.System.Data.SqlClient.SqlCommand
        With Me.Adapter.UpdateCommand
            .Connection = Me.m_Connection
            .CommandType = Global.System.Data.CommandType.Text
            .CommandText = SQLProcedures.espCuttingCycle.Update()
            .Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Id", Global.System.Data.SqlDbType.Int, 4, Global.System.Data.ParameterDirection.Input, False, 0, 0, "Id", Global.System.Data.DataRowVersion.Current, Nothing))
            .Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Name", Global.System.Data.SqlDbType.NVarChar, 50, Global.System.Data.ParameterDirection.Input, False, 0, 0, "Name", Global.System.Data.DataRowVersion.Current, Nothing))
            .Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@TechType", Global.System.Data.SqlDbType.Int, 4, Global.System.Data.ParameterDirection.Input, False, 0, 0, "TechnologyType", Global.System.Data.DataRowVersion.Current, Nothing))
            .Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@ToolType", Global.System.Data.SqlDbType.Int, 4, Global.System.Data.ParameterDirection.Input, False, 0, 0, "ToolType", Global.System.Data.DataRowVersion.Current, Nothing))
            .UpdatedRowSource = Global.System.Data.UpdateRowSource.None
        End With
        
        Me.Adapter.DeleteCommand = New Global.System.Data.SqlClient.SqlCommand
        With Me.Adapter.DeleteCommand
            .Connection = Me.m_Connection
            .CommandType = Global.System.Data.CommandType.Text
            .CommandText = SQLProcedures.espCuttingCycle.Delete()
            .Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Id", Global.System.Data.SqlDbType.Int, 4, Global.System.Data.ParameterDirection.Input, False, 0, 0, "Id", Global.System.Data.DataRowVersion.Current, Nothing))
            .UpdatedRowSource = Global.System.Data.UpdateRowSource.None
        End With
        
        Me.Adapter.InsertCommand = New Global.System.Data.SqlClient.SqlCommand
        With Me.Adapter.InsertCommand
            .Connection = Me.m_Connection
            .CommandType = Global.System.Data.CommandType.Text
            .CommandText = SQLProcedures.espCuttingCycle.Add()
            .Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Id", Global.System.Data.SqlDbType.Int, 4, Global.System.Data.ParameterDirection.Input, False, 0, 0, "Id", Global.System.Data.DataRowVersion.Current, Nothing))
            .Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Name", Global.System.Data.SqlDbType.NVarChar, 50, Global.System.Data.ParameterDirection.Input, False, 0, 0, "Name", Global.System.Data.DataRowVersion.Current, Nothing))
            .Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@TechType", Global.System.Data.SqlDbType.Int, 4, Global.System.Data.ParameterDirection.Input, False, 0, 0, "TechnologyType", Global.System.Data.DataRowVersion.Current, Nothing))
            .Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@ToolType", Global.System.Data.SqlDbType.Int, 4, Global.System.Data.ParameterDirection.Input, False, 0, 0, "ToolType", Global.System.Data.DataRowVersion.Current, Nothing))
            .UpdatedRowSource = Global.System.Data.UpdateRowSource.OutputParameters
        End With
    End Sub
    
    Public Overloads Function Fill(ByVal dataTable As Global.System.Data.DataTable, ByVal Id As Integer) As Integer
        If (Me.TableName <> dataTable.TableName) Then
            Throw New Global.System.Exception(("Invalid Table: expected type (" _
                            + (Me.TableName + ").")))
        End If
        Me.Adapter.SelectCommand = New Global.System.Data.SqlClient.SqlCommand
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@Id", Id)

            .Connection = Database.DataConnection.SQLConnection()
            .CommandType = Global.System.Data.CommandType.Text
            .CommandText = SQLProcedures.espCuttingCycle.GetById()
        End With
        If (Me.ClearBeforeFill = True) Then
            dataTable.Clear
        End If
        Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
        Return returnValue
    End Function
    
    Public Overloads Function FillByCycleType(ByVal dataTable As Global.System.Data.DataTable, ByVal CycleType As Integer) As Integer
        If (Me.TableName <> dataTable.TableName) Then
            Throw New Global.System.Exception(("Invalid Table: expected type (" _
                            + (Me.TableName + ").")))
        End If
        Me.Adapter.SelectCommand = New Global.System.Data.SqlClient.SqlCommand
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@Id", CycleType)

            .Connection = Database.DataConnection.SQLConnection()
            .CommandType = Global.System.Data.CommandType.Text
            .CommandText = SQLProcedures.espCuttingCycle.GetByCycleType()
        End With
        If (Me.ClearBeforeFill = True) Then
            dataTable.Clear
        End If
        Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
        Return returnValue
    End Function
End Class

'''<summary>
'''Represents the connection and commands used to retrieve and save data.
'''</summary>
<Global.System.Runtime.Remoting.Contexts.Synchronization()>  _
Public Class tblESPUnitTableAdapter
    Inherits TableAdapterBase
    
    Private m_Connection As Global.System.Data.SqlClient.SqlConnection
    
    Private m_SelectAllCommand As Global.System.Data.SqlClient.SqlCommand
    
    Public Sub New(ByVal sqlConnection As Global.System.Data.SqlClient.SqlConnection)
        MyBase.New
        
        m_Connection = sqlConnection
        
        Dim dt As dsDefaultTech.tblESPUnitDataTable = New dsDefaultTech.tblESPUnitDataTable
        Me.TableName = dt.TableName
        dt.Dispose()
        
        Me.ClearBeforeFill = true
        InitializeAdapter()
    End Sub
    
    Public Overrides Sub InitializeAdapter()
        Dim tableMapping As Global.System.Data.common.DataTableMapping = New Global.System.Data.common.DataTableMapping("Table", Me.TableName)
        tableMapping.ColumnMappings.Add("_Id", "Id")
        tableMapping.ColumnMappings.Add("_Name", "Name")
        Me.Adapter.TableMappings.Add(tableMapping)
        
        Me.m_SelectAllCommand = New Global.System.Data.SqlClient.SqlCommand
        With Me.m_SelectAllCommand
            .Connection = Me.m_Connection
            .CommandType = Global.System.Data.CommandType.Text
            .CommandText = SQLProcedures.espUnit.GetAll()
            .UpdatedRowSource = Global.System.Data.UpdateRowSource.None
        End With
        
        Me.Adapter.SelectCommand = Me.m_SelectAllCommand
        
        Me.Adapter.UpdateCommand = New Global.System.Data.SqlClient.SqlCommand
        With Me.Adapter.UpdateCommand
            .Connection = Me.m_Connection
            .CommandType = Global.System.Data.CommandType.Text
            .CommandText = SQLProcedures.espUnit.Update()
            .Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Id", Global.System.Data.SqlDbType.Int, 4, Global.System.Data.ParameterDirection.Input, False, 0, 0, "Id", Global.System.Data.DataRowVersion.Current, Nothing))
            .Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Name", Global.System.Data.SqlDbType.NVarChar, 50, Global.System.Data.ParameterDirection.Input, False, 0, 0, "Name", Global.System.Data.DataRowVersion.Current, Nothing))
            .UpdatedRowSource = Global.System.Data.UpdateRowSource.None
        End With
        
        Me.Adapter.DeleteCommand = New Global.System.Data.SqlClient.SqlCommand
        With Me.Adapter.DeleteCommand
            .Connection = Me.m_Connection
            .CommandType = Global.System.Data.CommandType.Text
            .CommandText = SQLProcedures.espUnit.Delete()
            .Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Id", Global.System.Data.SqlDbType.Int, 4, Global.System.Data.ParameterDirection.Input, False, 0, 0, "Id", Global.System.Data.DataRowVersion.Current, Nothing))
            .UpdatedRowSource = Global.System.Data.UpdateRowSource.None
        End With
        
        Me.Adapter.InsertCommand = New Global.System.Data.SqlClient.SqlCommand
        With Me.Adapter.InsertCommand
            .Connection = Me.m_Connection
            .CommandType = Global.System.Data.CommandType.Text
            .CommandText = SQLProcedures.espUnit.Add()
            .Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Id", Global.System.Data.SqlDbType.Int, 4, Global.System.Data.ParameterDirection.Input, False, 0, 0, "Id", Global.System.Data.DataRowVersion.Current, Nothing))
            .Parameters.Add(New Global.System.Data.SqlClient.SqlParameter("@Name", Global.System.Data.SqlDbType.NVarChar, 50, Global.System.Data.ParameterDirection.Input, False, 0, 0, "Name", Global.System.Data.DataRowVersion.Current, Nothing))
            .UpdatedRowSource = Global.System.Data.UpdateRowSource.OutputParameters
        End With
    End Sub
    
    Public Overloads Function Fill(ByVal dataTable As Global.System.Data.DataTable, ByVal Id As Integer) As Integer
        If (Me.TableName <> dataTable.TableName) Then
            Throw New Global.System.Exception(("Invalid Table: expected type (" _
                            + (Me.TableName + ").")))
        End If
        Me.Adapter.SelectCommand = New Global.System.Data.SqlClient.SqlCommand
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@Id", Id)

            .Connection = Database.DataConnection.SQLConnection()
            .CommandType = Global.System.Data.CommandType.Text
            .CommandText = SQLProcedures.espUnit.GetById()
        End With
        If (Me.ClearBeforeFill = True) Then
            dataTable.Clear
        End If
        Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
        Return returnValue
    End Function
End Class
End Namespace
