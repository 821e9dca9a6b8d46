Option Strict Off
Option Explicit On

Namespace DataSets.PartsFeaturesProcesses
    
    Public Class tblFeatureTypeTableAdapter
        Inherits TableAdapterBase

        Private m_Connection As System.Data.SqlClient.SqlConnection
        
        Private m_SelectAllCommand As System.Data.SqlClient.SqlCommand
        
        Public Sub New(ByVal sqlConnection As System.Data.SqlClient.SqlConnection)
            MyBase.New()
            m_Connection = sqlConnection
            
            Dim dt As dsPartsFeaturesProcesses.tblFeatureTypeDataTable = New dsPartsFeaturesProcesses.tblFeatureTypeDataTable()
            Me.TableName = dt.TableName
            dt.Dispose
            Me.ClearBeforeFill = true
            
            Me.InitializeAdapter
        End Sub
        
        Public Overrides Sub InitializeAdapter()
            Dim tableMapping As System.Data.Common.DataTableMapping = New System.Data.Common.DataTableMapping()
            tableMapping.SourceTable = "Table"
            tableMapping.DataSetTable = Me.TableName
            tableMapping.ColumnMappings.Add("_Id", "Id")
            tableMapping.ColumnMappings.Add("_EspfeatureType", "ESPFeatureTypeId")
            tableMapping.ColumnMappings.Add("_Unit", "UnitId")
            tableMapping.ColumnMappings.Add("_Rule", "RecognitionRules")
            tableMapping.ColumnMappings.Add("_Description", "Description")
            tableMapping.ColumnMappings.Add("_Name", "Name")
            Me.Adapter.TableMappings.Add(tableMapping)
            
            
            Me.m_SelectAllCommand = New System.Data.SqlClient.SqlCommand()
            With Me.m_SelectAllCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.FeatureType.GetAll
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            Me.Adapter.SelectCommand = Me.m_SelectAllCommand
            
            
            Me.Adapter.UpdateCommand = New System.Data.SqlClient.SqlCommand()
            With Me.Adapter.UpdateCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.text
                .CommandText = SQLProcedures.FeatureType.Update
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Original,  Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@EspFeatureType", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "ESPFeatureTypeId", System.Data.DataRowVersion.Original,  Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Rule", System.Data.SqlDbType.NVarChar, 250, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "RecognitionRules", System.Data.DataRowVersion.Current,  Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Unit", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "UnitId", System.Data.DataRowVersion.Current,  Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Description", System.Data.SqlDbType.NVarChar, 1000, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "Description", System.Data.DataRowVersion.Current,  Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 500, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Current,  Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            
            Me.Adapter.DeleteCommand = New System.Data.SqlClient.SqlCommand()
            With Me.Adapter.DeleteCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.FeatureType.Delete
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Original,  Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            
            Me.Adapter.InsertCommand = New System.Data.SqlClient.SqlCommand()
            With Me.Adapter.InsertCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.text
                .CommandText = SQLProcedures.FeatureType.Add1
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Original,  Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@EspFeatureType", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "ESPFeatureTypeId", System.Data.DataRowVersion.Original,  Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@RecognitionRule", System.Data.SqlDbType.NVarChar, 250, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "RecognitionRules", System.Data.DataRowVersion.Current,  Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Unit", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "UnitId", System.Data.DataRowVersion.Current,  Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Description", System.Data.SqlDbType.NVarChar, 1000, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "Description", System.Data.DataRowVersion.Current,  Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 500, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Current,  Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.OutputParameters
            End With
        End Sub
        
        
        Public Overloads Function Fill(ByVal dataTable As System.Data.DataTable, ByVal Id As System.Guid) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception("Invalid Table: expected type ("+Me.TableName+").")
            Else
                Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand()
                Dim rowCount As Integer
                
                With Me.Adapter.SelectCommand
                    .Parameters.AddWithValue("@Id",Id)
                    .Connection = BRIVORIO.KBMDAL.Database.DataConnection.SQLConnection
                    .CommandType = System.Data.CommandType.Text
                    .CommandText = SQLProcedures.FeatureType.GetByID
                End With
                
                If Me.ClearBeforeFill = true Then
                    dataTable.Clear()
                End If
                
                rowCount = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
                Return rowCount
            End If
        End Function
        
        Public Function FillByEspFeatureType(ByVal dataTable As System.Data.DataTable, ByVal EspFeatureType As Integer) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception("Invalid Table: expected type ("+Me.TableName+").")
            Else
                Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand()
                Dim rowCount As Integer
                
                With Me.Adapter.SelectCommand
                    .Parameters.AddWithValue("@EspFeatureType",EspFeatureType)
                    .Connection = BRIVORIO.KBMDAL.Database.DataConnection.SQLConnection
                    .CommandType = System.Data.CommandType.Text
                    .CommandText = SQLProcedures.FeatureType.GetByEspFeatureType
                End With
                
                If Me.ClearBeforeFill = true Then
                    dataTable.Clear()
                End If
                
                rowCount = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
                Return rowCount
            End If
        End Function
        
        Public Function FillByAttachedToPartType(ByVal dataTable As System.Data.DataTable) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception("Invalid Table: expected type ("+Me.TableName+").")
            Else
                Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand()
                Dim rowCount As Integer
                
                With Me.Adapter.SelectCommand
                    .Connection = BRIVORIO.KBMDAL.Database.DataConnection.SQLConnection
                    .CommandType = System.Data.CommandType.Text
                    .CommandText = SQLProcedures.FeatureType.GetAllWithPartTypeIds
                End With
                
                If Me.ClearBeforeFill = true Then
                    dataTable.Clear()
                End If
                
                rowCount = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
                Return rowCount
            End If
        End Function
        
        Public Function FillByID(ByVal dataTable As System.Data.DataTable, ByVal FeatureTypeId As System.Guid) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception("Invalid Table: expected type ("+Me.TableName+").")
            Else
                Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand()
                Dim rowCount As Integer
                
                With Me.Adapter.SelectCommand
                    .Parameters.AddWithValue("@Id",FeatureTypeId)
                    .Connection = BRIVORIO.KBMDAL.Database.DataConnection.SQLConnection
                    .CommandType = System.Data.CommandType.Text
                    .CommandText = SQLProcedures.FeatureType.GetByID
                End With
                
                If Me.ClearBeforeFill = true Then
                    dataTable.Clear()
                End If
                
                rowCount = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
                Return rowCount
            End If
        End Function
        
        Public Function FillByPartType(ByVal dataTable As System.Data.DataTable, ByVal PartType As System.Guid) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception("Invalid Table: expected type ("+Me.TableName+").")
            Else
                Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand()
                Dim rowCount As Integer
                
                With Me.Adapter.SelectCommand
                    .Parameters.AddWithValue("@Id",PartType)
                    .Connection = BRIVORIO.KBMDAL.Database.DataConnection.SQLConnection
                    .CommandType = System.Data.CommandType.Text
                    .CommandText = SQLProcedures.FeatureType.GetByPartType
                End With
                
                If Me.ClearBeforeFill = true Then
                    dataTable.Clear()
                End If
                
                rowCount = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
                Return rowCount
            End If
        End Function
        
        Public Function FillByPartType_EspFeatureType(ByVal dataTable As System.Data.DataTable, ByVal PartType As System.Guid, ByVal EspFeatureType As Integer) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception("Invalid Table: expected type ("+Me.TableName+").")
            Else
                Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand()
                Dim rowCount As Integer
                
                With Me.Adapter.SelectCommand
                    .Parameters.AddWithValue("@Id",PartType)
                    .Parameters.AddWithValue("@EspFeatureType",EspFeatureType)
                    .Connection = BRIVORIO.KBMDAL.Database.DataConnection.SQLConnection
                    .CommandType = System.Data.CommandType.Text
                    .CommandText = SQLProcedures.FeatureType.GetByPartType_EspfeatureType
                End With
                
                If Me.ClearBeforeFill = true Then
                    dataTable.Clear()
                End If
                
                rowCount = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
                Return rowCount
            End If
        End Function
        
        Public Function FillByPartType_EspFeatureType_Unit(ByVal dataTable As System.Data.DataTable, ByVal PartType As System.Guid, ByVal EspFeatureType As Integer, ByVal Unit As Integer) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception("Invalid Table: expected type ("+Me.TableName+").")
            Else
                Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand()
                Dim rowCount As Integer
                
                With Me.Adapter.SelectCommand
                    .Parameters.AddWithValue("@Id",PartType)
                    .Parameters.AddWithValue("@EspFeatureType",EspFeatureType)
                    .Parameters.AddWithValue("@Unit",Unit)
                    .Connection = BRIVORIO.KBMDAL.Database.DataConnection.SQLConnection
                    .CommandType = System.Data.CommandType.Text
                    .CommandText = SQLProcedures.FeatureType.GetByPartType_EspfeatureType_Unit
                End With
                
                If Me.ClearBeforeFill = true Then
                    dataTable.Clear()
                End If
                
                rowCount = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
                Return rowCount
            End If
        End Function
        
        Public Function FillByUnit(ByVal dataTable As System.Data.DataTable, ByVal Unit As Integer) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception("Invalid Table: expected type ("+Me.TableName+").")
            Else
                Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand()
                Dim rowCount As Integer
                
                With Me.Adapter.SelectCommand
                    .Parameters.AddWithValue("@Unit",Unit)
                    .Connection = BRIVORIO.KBMDAL.Database.DataConnection.SQLConnection
                    .CommandType = System.Data.CommandType.Text
                    .CommandText = SQLProcedures.FeatureType.GetByUnit
                End With
                
                If Me.ClearBeforeFill = true Then
                    dataTable.Clear()
                End If
                
                rowCount = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
                Return rowCount
            End If
        End Function
        
        Public Function FillByEspFeatureType_Unit(ByVal dataTable As System.Data.DataTable, ByVal EspFeatureType As Integer, ByVal Unit As Integer) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception("Invalid Table: expected type ("+Me.TableName+").")
            Else
                Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand()
                Dim rowCount As Integer
                
                With Me.Adapter.SelectCommand
                    .Parameters.AddWithValue("@EspFeatureType",EspFeatureType)
                    .Parameters.AddWithValue("@Unit",Unit)
                    .Connection = BRIVORIO.KBMDAL.Database.DataConnection.SQLConnection
                    .CommandType = System.Data.CommandType.Text
                    .CommandText = SQLProcedures.FeatureType.GetByUnit_EspFeatureType
                End With
                
                If Me.ClearBeforeFill = true Then
                    dataTable.Clear()
                End If
                
                rowCount = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
                Return rowCount
            End If
        End Function
        
        Public Function FillByOrphans(ByVal dataTable As System.Data.DataTable) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception("Invalid Table: expected type ("+Me.TableName+").")
            Else
                Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand()
                Dim rowCount As Integer
                
                With Me.Adapter.SelectCommand
                    .Connection = BRIVORIO.KBMDAL.Database.DataConnection.SQLConnection
                    .CommandType = System.Data.CommandType.Text
                    .CommandText = SQLProcedures.FeatureType.GetOrphans
                End With
                
                If Me.ClearBeforeFill = true Then
                    dataTable.Clear()
                End If
                
                rowCount = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
                Return rowCount
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents the connection and commands used to retrieve and save data.
    '''</summary>
    Public Class tblKeyIndexTableAdapter
        Inherits TableAdapterBase

        Private m_Connection As System.Data.SqlClient.SqlConnection
        
        Private m_SelectAllCommand As System.Data.SqlClient.SqlCommand
        
        Public Sub New(ByVal sqlConnection As System.Data.SqlClient.SqlConnection)
            MyBase.New()
            m_Connection = sqlConnection
            
            Dim dt As dsPartsFeaturesProcesses.tblKeyIndexDataTable = New dsPartsFeaturesProcesses.tblKeyIndexDataTable()
            Me.TableName = dt.TableName
            dt.Dispose
            Me.ClearBeforeFill = true
            
            Me.InitializeAdapter
        End Sub
        
        Public Overrides Sub InitializeAdapter()
            Dim tableMapping As System.Data.Common.DataTableMapping = New System.Data.Common.DataTableMapping()
            tableMapping.SourceTable = "Table"
            tableMapping.DataSetTable = Me.TableName
            tableMapping.ColumnMappings.Add("_FeatureTypeId", "Id")
            tableMapping.ColumnMappings.Add("_KeyId", "KeyId")
            tableMapping.ColumnMappings.Add("_Priority", "Priority")
            Me.Adapter.TableMappings.Add(tableMapping)
            
            
            Me.m_SelectAllCommand = New System.Data.SqlClient.SqlCommand()
            With Me.m_SelectAllCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.Key.IndexGetAll
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            Me.Adapter.SelectCommand = Me.m_SelectAllCommand
            
            
            Me.Adapter.UpdateCommand = New System.Data.SqlClient.SqlCommand()
            With Me.Adapter.UpdateCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.text
                .CommandText = SQLProcedures.Key.IndexUpdate
                ' Key.IndexUpdate sets the ids from the *Original parameters and finds the row by the others.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@FeatureTypeIdOriginal", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Current,  Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@KeyIdOriginal", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "KeyId", System.Data.DataRowVersion.Current,  Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@FeatureTypeId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Original,  Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@KeyId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "KeyId", System.Data.DataRowVersion.Original,  Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Priority", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "Priority", System.Data.DataRowVersion.Current,  Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            
            Me.Adapter.DeleteCommand = New System.Data.SqlClient.SqlCommand()
            With Me.Adapter.DeleteCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.Key.IndexDelete
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@KeyId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "KeyId", System.Data.DataRowVersion.Original,  Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@FeatureTypeId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Original,  Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            
            Me.Adapter.InsertCommand = New System.Data.SqlClient.SqlCommand()
            With Me.Adapter.InsertCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.text
                .CommandText = SQLProcedures.Key.IndexAdd
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@FeatureTypeId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Original,  Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@KeyId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "KeyId", System.Data.DataRowVersion.Original,  Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Priority", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, CType(0, Byte), CType(0, Byte), "Priority", System.Data.DataRowVersion.Current,  Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.OutputParameters
            End With
        End Sub
        
        
        '''<summary>
        '''Fill a dsPartsFeaturesProcesses.tblKeyIndexDataTable.
        '''</summary>
        Public Function FillByPartType(ByVal dataTable As System.Data.DataTable, ByVal PartTypeId As System.Guid) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception("Invalid Table: expected type ("+Me.TableName+").")
            Else
                Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand()
                Dim rowCount As Integer
                
                With Me.Adapter.SelectCommand
                    .Parameters.AddWithValue("@PartTypeId",PartTypeId)
                    .Connection = BRIVORIO.KBMDAL.Database.DataConnection.SQLConnection
                    .CommandType = System.Data.CommandType.Text
                    .CommandText = SQLProcedures.Key.IndexGetByPartTypeId
                End With
                
                If Me.ClearBeforeFill = true Then
                    dataTable.Clear()
                End If
                
                rowCount = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
                Return rowCount
            End If
        End Function
        
        '''<summary>
        '''Fill a dsPartsFeaturesProcesses.tblKeyIndexDataTable.
        '''</summary>
        Public Function FillByFeatureTypeDescendingByProiority(ByVal dataTable As System.Data.DataTable, ByVal FeatureTypeId As System.Guid) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception("Invalid Table: expected type ("+Me.TableName+").")
            Else
                Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand()
                Dim rowCount As Integer
                
                With Me.Adapter.SelectCommand
                    .Parameters.AddWithValue("@Id",FeatureTypeId)
                    .Connection = BRIVORIO.KBMDAL.Database.DataConnection.SQLConnection
                    .CommandType = System.Data.CommandType.Text
                    .CommandText = SQLProcedures.Key.IndexGetDescending
                End With
                
                If Me.ClearBeforeFill = true Then
                    dataTable.Clear()
                End If
                
                rowCount = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
                Return rowCount
            End If
        End Function
        
        '''<summary>
        '''Fill a dsPartsFeaturesProcesses.tblKeyIndexDataTable.
        '''</summary>
        Public Function FillByFeatureTypeByTopProiority(ByVal dataTable As System.Data.DataTable, ByVal FeatureTypeId As System.Guid) As Integer
            If (Me.TableName <> dataTable.TableName) Then
                Throw New System.Exception("Invalid Table: expected type ("+Me.TableName+").")
            Else
                Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand()
                Dim rowCount As Integer
                
                With Me.Adapter.SelectCommand
                    .Parameters.AddWithValue("@FeatureTypeId",FeatureTypeId)
                    .Connection = BRIVORIO.KBMDAL.Database.DataConnection.SQLConnection
                    .CommandType = System.Data.CommandType.Text
                    .CommandText = SQLProcedures.Key.IndexGetHighestPriority
                End With
                
                If Me.ClearBeforeFill = true Then
                    dataTable.Clear()
                End If
                
                rowCount = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
                Return rowCount
            End If
        End Function
        
    End Class
    
End Namespace
