Option Strict Off
Option Explicit On

Namespace DataSets.SpeedFeeds

Public Class tblPartMaterialStandardTableAdapter
    Inherits TableAdapterBase

    Private m_Connection As SqlClient.SqlConnection
    Private m_SelectAllCommand As SqlClient.SqlCommand

    Public Sub New(ByVal sqlConnection As SqlClient.SqlConnection)
        MyBase.New()

        m_Connection = sqlConnection

        Dim tempDT As New dsSpeedFeeds.tblPartMaterialStandardDataTable
        Me.TableName = tempDT.TableName
        tempDT.Dispose()
        Me.ClearBeforeFill = True

        Me.InitializeAdapter()
    End Sub

    Public Overrides Sub InitializeAdapter()
        Dim tableMapping As System.Data.Common.DataTableMapping = _
            New System.Data.Common.DataTableMapping("Table", Me.TableName)

        With tableMapping.ColumnMappings
            .Add("_Id", "Id")
            .Add("_Name", "Name")
        End With 'tableMapping.ColumnMappings

        Me.Adapter.TableMappings.Add(tableMapping)

        Me.m_SelectAllCommand = New SqlClient.SqlCommand
        With Me.m_SelectAllCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.PartMaterialStandard.GetAll()
            .UpdatedRowSource = UpdateRowSource.None
        End With 'Me.m_SelectAllCommand

        Me.Adapter.SelectCommand = Me.m_SelectAllCommand

        Me.Adapter.UpdateCommand = New SqlClient.SqlCommand
        With Me.Adapter.UpdateCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.PartMaterialStandard.Update()
            .Parameters.Add(New SqlClient.SqlParameter("@Id", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@Name", SqlDbType.NVarChar, 500, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
            .UpdatedRowSource = UpdateRowSource.None
        End With 'Me.Adapter.UpdateCommand

        Me.Adapter.DeleteCommand = New SqlClient.SqlCommand
        With Me.Adapter.DeleteCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.PartMaterialStandard.Delete()
            .Parameters.Add(New SqlClient.SqlParameter("@PartMaterialStandardId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))
            .UpdatedRowSource = UpdateRowSource.None
        End With 'Me.Adapter.DeleteCommand

        Me.Adapter.InsertCommand = New SqlClient.SqlCommand
        With Me.Adapter.InsertCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.PartMaterialStandard.Add()
            .Parameters.Add(New SqlClient.SqlParameter("@Id", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@Name", SqlDbType.NVarChar, 500, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
            .UpdatedRowSource = UpdateRowSource.OutputParameters
        End With 'Me.Adapter.InsertCommand

    End Sub

    Public Overloads Function Fill(ByVal dataTable As DataTable, ByVal Id As Guid) As Integer
        If (Me.TableName = dataTable.TableName) Then

            Me.Adapter.SelectCommand = New SqlClient.SqlCommand
            With Me.Adapter.SelectCommand
                .Parameters.AddWithValue("@PartMaterialStandardId", Id)
                .Connection = Database.DataConnection.SQLConnection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.PartMaterialStandard.GetById()
            End With 'Me.Adapter.SelectCommand

            If Me.ClearBeforeFill = True Then
                dataTable.Clear()
            End If
            Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)

            Return returnValue
        Else
            Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
        End If
    End Function

End Class

Public Class tblPartMaterialTableAdapter
    Inherits TableAdapterBase

    Private m_Connection As SqlClient.SqlConnection
    Private m_SelectAllCommand As SqlClient.SqlCommand

    Public Sub New(ByVal sqlConnection As SqlClient.SqlConnection)
        MyBase.New()

        m_Connection = sqlConnection

        Dim tempDT As New dsSpeedFeeds.tblPartMaterialDataTable
        Me.TableName = tempDT.TableName
        tempDT.Dispose()
        Me.ClearBeforeFill = True

        Me.InitializeAdapter()
    End Sub

    Public Overrides Sub InitializeAdapter()
        Dim tableMapping As System.Data.Common.DataTableMapping = _
            New System.Data.Common.DataTableMapping("Table", Me.TableName)

        With tableMapping.ColumnMappings
            .Add("_Id", "Id")
            .Add("_UserFlag", "UserFlag")
            .Add("_Name", "Name")
            .Add("_StandardId", "PartMaterialStandardId")
        End With 'tableMapping.ColumnMappings

        Me.Adapter.TableMappings.Add(tableMapping)

        Me.m_SelectAllCommand = New SqlClient.SqlCommand
        With Me.m_SelectAllCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.PartMaterial.GetAll()
            .UpdatedRowSource = UpdateRowSource.None
        End With 'Me.m_SelectAllCommand

        Me.Adapter.SelectCommand = Me.m_SelectAllCommand

        Me.Adapter.UpdateCommand = New SqlClient.SqlCommand
        With Me.Adapter.UpdateCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.PartMaterial.Update()
            .Parameters.Add(New SqlClient.SqlParameter("@Id", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@Name", SqlDbType.NVarChar, 500, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@UserFlag", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserFlag", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@StandardId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartMaterialStandardId", DataRowVersion.Current, Nothing))
            .UpdatedRowSource = UpdateRowSource.None
        End With 'Me.Adapter.UpdateCommand

        Me.Adapter.DeleteCommand = New SqlClient.SqlCommand
        With Me.Adapter.DeleteCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.PartMaterial.Delete()
            .Parameters.Add(New SqlClient.SqlParameter("@PartMaterialId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))
            .UpdatedRowSource = UpdateRowSource.None
        End With 'Me.Adapter.DeleteCommand

        Me.Adapter.InsertCommand = New SqlClient.SqlCommand
        With Me.Adapter.InsertCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.PartMaterial.Add()
            .Parameters.Add(New SqlClient.SqlParameter("@Id", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@Name", SqlDbType.NVarChar, 500, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@UserFlag", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UserFlag", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@StandardId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PartMaterialStandardId", DataRowVersion.Current, Nothing))
            .UpdatedRowSource = UpdateRowSource.OutputParameters
        End With 'Me.Adapter.InsertCommand

    End Sub

    Public Overloads Function Fill(ByVal dataTable As DataTable, ByVal Id As Guid) As Integer
        If (Me.TableName = dataTable.TableName) Then

            Me.Adapter.SelectCommand = New SqlClient.SqlCommand
            With Me.Adapter.SelectCommand
                .Parameters.AddWithValue("@Id", Id)
                .Connection = Database.DataConnection.SQLConnection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.PartMaterial.GetById()
            End With 'Me.Adapter.SelectCommand

            If Me.ClearBeforeFill = True Then
                dataTable.Clear()
            End If
            Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)

            Return returnValue
        Else
            Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
        End If
    End Function

    Public Function FillByStandardId(ByVal dataTable As DataTable, ByVal StandardId As Guid) As Integer
        If (Me.TableName = dataTable.TableName) Then

            Me.Adapter.SelectCommand = New SqlClient.SqlCommand
            With Me.Adapter.SelectCommand
                .Parameters.AddWithValue("@StandardId", StandardId)
                .Connection = Database.DataConnection.SQLConnection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.PartMaterial.GetByStandardId()
            End With 'Me.Adapter.SelectCommand

            If Me.ClearBeforeFill = True Then
                dataTable.Clear()
            End If
            Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)

            Return returnValue
        Else
            Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
        End If
    End Function

    Public Function FillByGroupId(ByVal dataTable As DataTable, ByVal GroupId As Guid) As Integer
        If (Me.TableName = dataTable.TableName) Then

            Me.Adapter.SelectCommand = New SqlClient.SqlCommand
            With Me.Adapter.SelectCommand
                .Parameters.AddWithValue("@GroupId", GroupId)
                .Connection = Database.DataConnection.SQLConnection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.PartMaterial.GetByGroupId()
            End With 'Me.Adapter.SelectCommand

            If Me.ClearBeforeFill = True Then
                dataTable.Clear()
            End If
            Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)

            Return returnValue
        Else
            Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
        End If
    End Function

    Public Function FillByClass_Condition_Standard(ByVal dataTable As DataTable, ByVal ClassId As Guid, _
        ByVal ConditionId As Guid, ByVal StandardId As Guid) As Integer
        If (Me.TableName = dataTable.TableName) Then

            Me.Adapter.SelectCommand = New SqlClient.SqlCommand
            With Me.Adapter.SelectCommand
                .Parameters.AddWithValue("@StandardId", StandardId)
                .Parameters.AddWithValue("@ClassId", ClassId)
                .Parameters.AddWithValue("@ConditionId", ConditionId)
                .Connection = Database.DataConnection.SQLConnection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.PartMaterial.GetByClassCondition()
            End With 'Me.Adapter.SelectCommand

            If Me.ClearBeforeFill = True Then
                dataTable.Clear()
            End If
            Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)

            Return returnValue
        Else
            Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
        End If
    End Function

End Class

Public Class tblProcessMaterialClassIndexTableAdapter
    Inherits TableAdapterBase

    Private m_Connection As SqlClient.SqlConnection
    Private m_SelectAllCommand As SqlClient.SqlCommand

    Public Sub New(ByVal sqlConnection As SqlClient.SqlConnection)
        MyBase.New()

        m_Connection = sqlConnection

        Dim tempDT As New dsSpeedFeeds.tblProcessMaterialClassIndexDataTable
        Me.TableName = tempDT.TableName
        tempDT.Dispose()
        Me.ClearBeforeFill = True

        Me.InitializeAdapter()
    End Sub

    Public Overrides Sub InitializeAdapter()
        Dim tableMapping As System.Data.Common.DataTableMapping = _
            New System.Data.Common.DataTableMapping("Table", Me.TableName)

        With tableMapping.ColumnMappings
            .Add("_ProcessId", "ProcessId")
            .Add("_MaterialClassId", "MaterialClassId")
        End With 'tableMapping.ColumnMappings

        Me.Adapter.TableMappings.Add(tableMapping)

        Me.m_SelectAllCommand = New SqlClient.SqlCommand
        With Me.m_SelectAllCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.Process.MaterialClassIndexGetAll()
            .UpdatedRowSource = UpdateRowSource.None
        End With 'Me.m_SelectAllCommand

        Me.Adapter.SelectCommand = Me.m_SelectAllCommand

        Me.Adapter.UpdateCommand = New SqlClient.SqlCommand
        With Me.Adapter.UpdateCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.Process.MaterialClassIndexUpdate()
            .Parameters.Add(New SqlClient.SqlParameter("@ProcessIdOriginal", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ProcessId", DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@MaterialClassIdOriginal", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MaterialClassId", DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@ProcessId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ProcessId", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@MaterialClassId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MaterialClassId", DataRowVersion.Current, Nothing))
            .UpdatedRowSource = UpdateRowSource.None
        End With 'Me.Adapter.UpdateCommand

        Me.Adapter.DeleteCommand = New SqlClient.SqlCommand
        With Me.Adapter.DeleteCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.Process.MaterialClassIndexDelete()
            .Parameters.Add(New SqlClient.SqlParameter("@ProcessId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ProcessId", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@MaterialClassId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MaterialClassId", DataRowVersion.Current, Nothing))
            .UpdatedRowSource = UpdateRowSource.None
        End With 'Me.Adapter.DeleteCommand

        Me.Adapter.InsertCommand = New SqlClient.SqlCommand
        With Me.Adapter.InsertCommand
            .Connection = m_Connection
            .CommandType = CommandType.Text
            .CommandText = SQLProcedures.Process.MaterialClassIndexAdd()
            .Parameters.Add(New SqlClient.SqlParameter("@ProcessId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ProcessId", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@MaterialClassId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MaterialClassId", DataRowVersion.Current, Nothing))
            .UpdatedRowSource = UpdateRowSource.OutputParameters
        End With 'Me.Adapter.InsertCommand

    End Sub

    Public Overloads Function Fill(ByVal dataTable As DataTable, ByVal ProcessId As Guid, ByVal MaterialClassId As Guid) As Integer
        If (Me.TableName = dataTable.TableName) Then

            Me.Adapter.SelectCommand = New SqlClient.SqlCommand
            With Me.Adapter.SelectCommand
                .Parameters.AddWithValue("@ProcessId", ProcessId)
                .Parameters.AddWithValue("@MaterialClassId", MaterialClassId)
                .Connection = Database.DataConnection.SQLConnection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Process.MaterialClassIndexGet()
            End With 'Me.Adapter.SelectCommand

            If Me.ClearBeforeFill = True Then
                dataTable.Clear()
            End If
            Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)

            Return returnValue
        Else
            Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
        End If
    End Function

End Class

End Namespace
