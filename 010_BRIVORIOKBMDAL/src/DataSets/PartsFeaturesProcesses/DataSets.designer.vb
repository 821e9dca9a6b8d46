Option Strict Off
Option Explicit On

Imports System

Namespace DataSets.PartsFeaturesProcesses
    
    Public Class tblValueIndexTableAdapter
        Inherits TableAdapterBase
        
        Private m_Connection As System.Data.SqlClient.SqlConnection
        
        Private m_SelectAllCommand As System.Data.SqlClient.SqlCommand
        
        Public Sub New(ByVal sqlConnection As System.Data.SqlClient.SqlConnection)
            MyBase.New
            Me.m_Connection = sqlConnection
            Dim tbl As dsPartsFeaturesProcesses.tblValueIndexDataTable = New dsPartsFeaturesProcesses.tblValueIndexDataTable
            Me.TableName = tbl.TableName
            tbl.Dispose
            Me.ClearBeforeFill = true
            Me.InitializeAdapter
        End Sub
        
        Public Overrides Sub InitializeAdapter()
            Const TableSource As String = "Table"
            Dim tblMap As System.Data.Common.DataTableMapping = New System.Data.Common.DataTableMapping(TableSource, Me.TableName)
            With tblMap.ColumnMappings
                .Add("_ValueId", "Id")
                .Add("_FeatureCaseId", "FeatureCaseId")
            End With
            Me.Adapter.TableMappings.Add(tblMap)
            
            Me.m_SelectAllCommand = New System.Data.SqlClient.SqlCommand
            With Me.m_SelectAllCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.Value.IndexGetAll
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            Me.Adapter.SelectCommand = Me.m_SelectAllCommand
            
            Me.Adapter.UpdateCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.UpdateCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.Value.IndexUpdate
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@ValueIdOriginal", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "Id", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@FeatureCaseIdOriginal", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "FeatureCaseId", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@ValueId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "Id", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@FeatureCaseId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "FeatureCaseId", System.Data.DataRowVersion.Current, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            
            Me.Adapter.DeleteCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.DeleteCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.Value.IndexDelete
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@ValueId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "Id", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@FeatureCaseId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "FeatureCaseId", System.Data.DataRowVersion.Original, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            
            Me.Adapter.InsertCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.InsertCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.Value.IndexAdd
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@ValueId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "Id", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@FeatureCaseId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "FeatureCaseId", System.Data.DataRowVersion.Original, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.OutputParameters
            End With
            
        End Sub
        
        Public Overloads Function FillByValueId(ByVal dataTable As System.Data.DataTable, ByVal ValueId As System.Guid) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception(("Invalid Table: expected type (" _
                                + (Me.TableName + ").")))
            End If
            Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.SelectCommand
                .Parameters.AddWithValue("@ValueId", ValueId)
                .Connection = Database.DataConnection.SQLConnection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.Value.IndexGetByValueId
            End With
            If Me.ClearBeforeFill Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = FillThenSelectAll(Adapter, dataTable, Me.m_SelectAllCommand)
            Return returnValue
        End Function
        
        Public Overloads Function FillByPartType(ByVal dataTable As System.Data.DataTable, ByVal PartTypeId As System.Guid) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception(("Invalid Table: expected type (" _
                                + (Me.TableName + ").")))
            End If
            Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.SelectCommand
                .Parameters.AddWithValue("@PartTypeId", PartTypeId)
                .Connection = Database.DataConnection.SQLConnection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.Value.IndexGetPartTypeId
            End With
            If Me.ClearBeforeFill Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = FillThenSelectAll(Adapter, dataTable, Me.m_SelectAllCommand)
            Return returnValue
        End Function
    End Class
    
    '''<summary>
    '''Represents the connection and commands used to retrieve and save data.
    '''</summary>
    Public Class tblValueTableAdapter
        Inherits TableAdapterBase
        
        Private m_Connection As System.Data.SqlClient.SqlConnection
        
        Private m_SelectAllCommand As System.Data.SqlClient.SqlCommand
        
        Public Sub New(ByVal sqlConnection As System.Data.SqlClient.SqlConnection)
            MyBase.New
            Me.m_Connection = sqlConnection
            Dim tbl As dsPartsFeaturesProcesses.tblValueDataTable = New dsPartsFeaturesProcesses.tblValueDataTable
            Me.TableName = tbl.TableName
            tbl.Dispose
            Me.ClearBeforeFill = true
            Me.InitializeAdapter
        End Sub
        
        Public Overrides Sub InitializeAdapter()
            Const TableSource As String = "Table"
            Dim tblMap As System.Data.Common.DataTableMapping = New System.Data.Common.DataTableMapping(TableSource, Me.TableName)
            With tblMap.ColumnMappings
                .Add("_Id", "Id")
                .Add("_KeyId", "KeyId")
                .Add("_Rule", "RecognitionRules")
                .Add("_Priority", "Priority")
                .Add("_Name", "Name")
            End With
            Me.Adapter.TableMappings.Add(tblMap)
            
            Me.m_SelectAllCommand = New System.Data.SqlClient.SqlCommand
            With Me.m_SelectAllCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.Value.GetAll
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            Me.Adapter.SelectCommand = Me.m_SelectAllCommand
            
            Me.Adapter.UpdateCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.UpdateCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.Value.Update1
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "Id", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 500, System.Data.ParameterDirection.Input, False, 0, 0, "Name", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RecognitionRule", System.Data.SqlDbType.NVarChar, 250, System.Data.ParameterDirection.Input, False, 0, 0, "RecognitionRules", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Priority", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "Priority", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@KeyId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "KeyId", System.Data.DataRowVersion.Original, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            
            Me.Adapter.DeleteCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.DeleteCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.Value.Delete
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "Id", System.Data.DataRowVersion.Original, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            
            Me.Adapter.InsertCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.InsertCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.Value.Add
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "Id", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 500, System.Data.ParameterDirection.Input, False, 0, 0, "Name", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RecognitionRule", System.Data.SqlDbType.NVarChar, 250, System.Data.ParameterDirection.Input, False, 0, 0, "RecognitionRules", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Priority", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "Priority", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@KeyId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "KeyId", System.Data.DataRowVersion.Original, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.OutputParameters
            End With
            
        End Sub
        
        Public Overloads Function Fill(ByVal dataTable As System.Data.DataTable, ByVal ValueId As System.Guid) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception(("Invalid Table: expected type (" _
                                + (Me.TableName + ").")))
            End If
            Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.SelectCommand
                .Parameters.AddWithValue("@Id", ValueId)
                .Connection = Database.DataConnection.SQLConnection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.Value.GetById
            End With
            If Me.ClearBeforeFill Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = FillThenSelectAll(Adapter, dataTable, Me.m_SelectAllCommand)
            Return returnValue
        End Function
        
        Public Overloads Function FillByKeyId(ByVal dataTable As System.Data.DataTable, ByVal KeyId As System.Guid) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception(("Invalid Table: expected type (" _
                                + (Me.TableName + ").")))
            End If
            Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.SelectCommand
                .Parameters.AddWithValue("@KeyId", KeyId)
                .Connection = Database.DataConnection.SQLConnection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.Value.GetByKeyId
            End With
            If Me.ClearBeforeFill Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = FillThenSelectAll(Adapter, dataTable, Me.m_SelectAllCommand)
            Return returnValue
        End Function
        
        Public Overloads Function FillByPartType(ByVal dataTable As System.Data.DataTable, ByVal PartTypeId As System.Guid) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception(("Invalid Table: expected type (" _
                                + (Me.TableName + ").")))
            End If
            Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.SelectCommand
                .Parameters.AddWithValue("@PartTypeId", PartTypeId)
                .Connection = Database.DataConnection.SQLConnection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.Value.GetByPartTypeId
            End With
            If Me.ClearBeforeFill Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = FillThenSelectAll(Adapter, dataTable, Me.m_SelectAllCommand)
            Return returnValue
        End Function
    End Class
    
    '''<summary>
    '''Represents the connection and commands used to retrieve and save data.
    '''</summary>
    Public Class tblValueVariableTableAdapter
        Inherits TableAdapterBase
        
        Private m_Connection As System.Data.SqlClient.SqlConnection
        
        Private m_SelectAllCommand As System.Data.SqlClient.SqlCommand
        
        Public Sub New(ByVal sqlConnection As System.Data.SqlClient.SqlConnection)
            MyBase.New
            Me.m_Connection = sqlConnection
            Dim tbl As dsPartsFeaturesProcesses.tblValueVariableDataTable = New dsPartsFeaturesProcesses.tblValueVariableDataTable
            Me.TableName = tbl.TableName
            tbl.Dispose
            Me.ClearBeforeFill = true
            Me.InitializeAdapter
        End Sub
        
        Public Overrides Sub InitializeAdapter()
            Const TableSource As String = "Table"
            Dim tblMap As System.Data.Common.DataTableMapping = New System.Data.Common.DataTableMapping(TableSource, Me.TableName)
            With tblMap.ColumnMappings
                .Add("_KeyId", "KeyID")
                .Add("_ValueId", "ValueID")
                .Add("_VariableValue", "VariableValue")
                .Add("_VariableName", "VariableName")
            End With
            Me.Adapter.TableMappings.Add(tblMap)
            
            Me.m_SelectAllCommand = New System.Data.SqlClient.SqlCommand
            With Me.m_SelectAllCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.ValueVariable.GetAll
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            Me.Adapter.SelectCommand = Me.m_SelectAllCommand
            
            Me.Adapter.UpdateCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.UpdateCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.ValueVariable.Update
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@KeyId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "KeyID", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@ValueId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "ValueID", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@VariableName", System.Data.SqlDbType.NVarChar, 50, System.Data.ParameterDirection.Input, False, 0, 0, "VariableName", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@VariableValue", System.Data.SqlDbType.NVarChar, 250, System.Data.ParameterDirection.Input, False, 0, 0, "VariableValue", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@OldVariableName", System.Data.SqlDbType.NVarChar, 50, System.Data.ParameterDirection.Input, False, 0, 0, "VariableName", System.Data.DataRowVersion.Original, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            
            Me.Adapter.DeleteCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.DeleteCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.ValueVariable.Delete
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@KeyId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "KeyID", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@ValueId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "ValueID", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@ValueVariableName", System.Data.SqlDbType.NVarChar, 50, System.Data.ParameterDirection.Input, False, 0, 0, "VariableName", System.Data.DataRowVersion.Current, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            
            Me.Adapter.InsertCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.InsertCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.ValueVariable.Add
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@KeyId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "KeyID", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@ValueId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "ValueID", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@VariableName", System.Data.SqlDbType.NVarChar, 50, System.Data.ParameterDirection.Input, False, 0, 0, "VariableName", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@VariableValue", System.Data.SqlDbType.NVarChar, 250, System.Data.ParameterDirection.Input, False, 0, 0, "VariableValue", System.Data.DataRowVersion.Current, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.OutputParameters
            End With
            
        End Sub
        
        Public Overloads Function Fill(ByVal dataTable As System.Data.DataTable, ByVal KeyId As System.Guid, ByVal ValueId As System.Guid, ByVal VariableName As String) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception(("Invalid Table: expected type (" _
                                + (Me.TableName + ").")))
            End If
            Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.SelectCommand
                .Parameters.AddWithValue("@KeyId", KeyId)
                .Parameters.AddWithValue("@ValueId", ValueId)
                .Parameters.AddWithValue("@VariableName", VariableName)
                .Connection = Database.DataConnection.SQLConnection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.ValueVariable.GetById
            End With
            If Me.ClearBeforeFill Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = FillThenSelectAll(Adapter, dataTable, Me.m_SelectAllCommand)
            Return returnValue
        End Function
        
        Public Overloads Function FillByKeyId(ByVal dataTable As System.Data.DataTable, ByVal KeyId As System.Guid) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception(("Invalid Table: expected type (" _
                                + (Me.TableName + ").")))
            End If
            Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.SelectCommand
                .Parameters.AddWithValue("@KeyId", KeyId)
                .Connection = Database.DataConnection.SQLConnection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.ValueVariable.GetByKeyId
            End With
            If Me.ClearBeforeFill Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = FillThenSelectAll(Adapter, dataTable, Me.m_SelectAllCommand)
            Return returnValue
        End Function
        
        Public Overloads Function FillByKeyId_ValueId(ByVal dataTable As System.Data.DataTable, ByVal KeyId As System.Guid, ByVal ValueId As System.Guid) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception(("Invalid Table: expected type (" _
                                + (Me.TableName + ").")))
            End If
            Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.SelectCommand
                .Parameters.AddWithValue("@KeyId", KeyId)
                .Parameters.AddWithValue("@ValueId", ValueId)
                .Connection = Database.DataConnection.SQLConnection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.ValueVariable.GetByKeyValueId
            End With
            If Me.ClearBeforeFill Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = FillThenSelectAll(Adapter, dataTable, Me.m_SelectAllCommand)
            Return returnValue
        End Function
        
        Public Overloads Function FillByValueId(ByVal dataTable As System.Data.DataTable, ByVal ValueId As System.Guid) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception(("Invalid Table: expected type (" _
                                + (Me.TableName + ").")))
            End If
            Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.SelectCommand
                .Parameters.AddWithValue("@ValueId", ValueId)
                .Connection = Database.DataConnection.SQLConnection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.ValueVariable.GetByValueId
            End With
            If Me.ClearBeforeFill Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = FillThenSelectAll(Adapter, dataTable, Me.m_SelectAllCommand)
            Return returnValue
        End Function
        
        Public Overloads Function FillByPartType(ByVal dataTable As System.Data.DataTable, ByVal PartTypeId As System.Guid) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception(("Invalid Table: expected type (" _
                                + (Me.TableName + ").")))
            End If
            Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.SelectCommand
                .Parameters.AddWithValue("@PartTypeId", PartTypeId)
                .Connection = Database.DataConnection.SQLConnection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.ValueVariable.GetByPartTypeId
            End With
            If Me.ClearBeforeFill Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = FillThenSelectAll(Adapter, dataTable, Me.m_SelectAllCommand)
            Return returnValue
        End Function
    End Class
    
End Namespace
