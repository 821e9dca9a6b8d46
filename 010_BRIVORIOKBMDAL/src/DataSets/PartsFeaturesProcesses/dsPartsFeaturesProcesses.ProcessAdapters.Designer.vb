Option Strict Off
Option Explicit On

Imports System

Imports System.Data
Imports System.Data.SqlClient

Imports BRIVORIO.KBMDAL.Database
Imports BRIVORIO.KBMDAL.DataSets

Imports BRIVORIO.KBMDAL.SQLProcedures


Namespace DataSets.PartsFeaturesProcesses

Public Class tblProcessStepParameterTableAdapter
    Inherits BRIVORIO.KBMDAL.DataSets.TableAdapterBase

    Private m_Connection As SqlConnection
    Private m_SelectAllCommand As SqlCommand

    Public Sub New(ByVal sqlConnection As SqlConnection)
        Me.m_Connection = sqlConnection

        Dim tmpProcessStepParameterTable As dsPartsFeaturesProcesses.tblProcessStepParameterDataTable = New dsPartsFeaturesProcesses.tblProcessStepParameterDataTable()
        Me.TableName = tmpProcessStepParameterTable.TableName
        tmpProcessStepParameterTable.Dispose()

        Me.ClearBeforeFill = True

        Me.InitializeAdapter()
    End Sub

    Public Overrides Sub InitializeAdapter()
        Dim tableMapping As System.Data.Common.DataTableMapping = New System.Data.Common.DataTableMapping()
        tableMapping.SourceTable = "Table"
        tableMapping.DataSetTable = Me.TableName

        With tableMapping.ColumnMappings
            .Add("_Value", "Value")
            .Add("_CLFileCode", "CLFileCode")
            .Add("_ProcessStepId", "ProcessStepID")
        End With

        Me.Adapter.TableMappings.Add(tableMapping)

        Me.m_SelectAllCommand = New SqlCommand()

        With Me.m_SelectAllCommand
            .Connection = Me.m_Connection
            .CommandType = CommandType.Text
            .CommandText = ProcessStepParameter.GetAll()
            .UpdatedRowSource = UpdateRowSource.None
        End With

        Me.Adapter.SelectCommand = Me.m_SelectAllCommand


        'UPDATE
        Me.Adapter.UpdateCommand = New SqlCommand()

        With Me.Adapter.UpdateCommand
            .Connection = Me.m_Connection
            .CommandType = CommandType.Text
            .CommandText = ProcessStepParameter.Update()

            .Parameters.Add(New SqlParameter("@ProcessStepId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ProcessStepId", DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CLFileCode", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CLFileCode", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Value", SqlDbType.NVarChar, 250, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Value", DataRowVersion.Current, Nothing))

            .UpdatedRowSource = UpdateRowSource.None
        End With


        'DELETE
        Me.Adapter.DeleteCommand = New SqlCommand()

        With Me.Adapter.DeleteCommand
            .Connection = Me.m_Connection
            .CommandType = CommandType.Text
            .CommandText = ProcessStepParameter.Delete()

            .Parameters.Add(New SqlParameter("@ProcessStepId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ProcessStepId", DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CLFileCode", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CLFileCode", DataRowVersion.Current, Nothing))

            .UpdatedRowSource = UpdateRowSource.None
        End With

        'INSERT
        Me.Adapter.InsertCommand = New SqlCommand()

        With Me.Adapter.InsertCommand
            .Connection = Me.m_Connection
            .CommandType = CommandType.Text
            .CommandText = ProcessStepParameter.Add()

            .Parameters.Add(New SqlParameter("@ProcessStepId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ProcessStepId", DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CLFileCode", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CLFileCode", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Value", SqlDbType.NVarChar, 250, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Value", DataRowVersion.Current, Nothing))

            .UpdatedRowSource = UpdateRowSource.OutputParameters
        End With

    End Sub

    Public Overloads Function Fill(ByVal dataTable As DataTable, ByVal ProcessStepId As Guid, ByVal CLFileCode As Integer) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" + Me.TableName + ").")
        End If

        Me.Adapter.SelectCommand = New SqlCommand()
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@ProcessStepId", ProcessStepId)
            .Parameters.AddWithValue("@CLFileCode", CLFileCode)

            .Connection = DataConnection.SQLConnection()
            .CommandType = CommandType.Text
            .CommandText = ProcessStepParameter.GetById()
        End With

        If Me.ClearBeforeFill Then
            dataTable.Clear()
        End If

        Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)

        Return returnValue
    End Function

    Public Overloads Function FillByProcessStepId(ByVal dataTable As DataTable, ByVal ProcessStepId As Guid) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" + Me.TableName + ").")
        End If

        Me.Adapter.SelectCommand = New SqlCommand()
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@ProcessStepId", ProcessStepId)

            .Connection = DataConnection.SQLConnection()
            .CommandType = CommandType.Text
            .CommandText = ProcessStepParameter.GetByProcessStepId()
        End With

        If Me.ClearBeforeFill Then
            dataTable.Clear()
        End If

        Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)

        Return returnValue
    End Function

    Public Overloads Function FillByPartType(ByVal dataTable As DataTable, ByVal PartTypeId As Guid) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" + Me.TableName + ").")
        End If

        Me.Adapter.SelectCommand = New SqlCommand()
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@PartTypeId", PartTypeId)

            .Connection = DataConnection.SQLConnection()
            .CommandType = CommandType.Text
            .CommandText = ProcessStepParameter.GetByPartTypeId()
        End With

        If Me.ClearBeforeFill Then
            dataTable.Clear()
        End If

        Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)

        Return returnValue
    End Function

End Class


Public Class tblProcessStepTableAdapter
    Inherits BRIVORIO.KBMDAL.DataSets.TableAdapterBase

    Private m_Connection As SqlConnection
    Private m_SelectAllCommand As SqlCommand

    Public Sub New(ByVal sqlConnection As SqlConnection)
        Me.m_Connection = sqlConnection

        Dim tmpProcessStepTable As dsPartsFeaturesProcesses.tblProcessStepDataTable = New dsPartsFeaturesProcesses.tblProcessStepDataTable()
        Me.TableName = tmpProcessStepTable.TableName
        tmpProcessStepTable.Dispose()

        Me.ClearBeforeFill = True

        Me.InitializeAdapter()
    End Sub

    Public Overrides Sub InitializeAdapter()
        Dim tableMapping As System.Data.Common.DataTableMapping = New System.Data.Common.DataTableMapping()
        tableMapping.SourceTable = "Table"
        tableMapping.DataSetTable = Me.TableName

        With tableMapping.ColumnMappings
            .Add("_Id", "Id")
            .Add("_Priority", "Priority")
            .Add("_ProcessId", "ProcessId")
            .Add("_ESPCuttingCycleID", "ESPCuttingCycleId")
            .Add("_Name", "Name")
        End With

        Me.Adapter.TableMappings.Add(tableMapping)

        Me.m_SelectAllCommand = New SqlCommand()

        With Me.m_SelectAllCommand
            .Connection = Me.m_Connection
            .CommandType = CommandType.Text
            .CommandText = ProcessStep.GetAll()
            .UpdatedRowSource = UpdateRowSource.None
        End With

        Me.Adapter.SelectCommand = Me.m_SelectAllCommand


        'UPDATE
        Me.Adapter.UpdateCommand = New SqlCommand()

        With Me.Adapter.UpdateCommand
            .Connection = Me.m_Connection
            .CommandType = CommandType.Text
            .CommandText = ProcessStep.Update()

            .Parameters.Add(New SqlParameter("@Id", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Name", SqlDbType.NVarChar, 500, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Priority", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Priority", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@ProcessId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ProcessId", DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@ESPCuttingCycleId", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ESPCuttingCycleId", DataRowVersion.Current, Nothing))

            .UpdatedRowSource = UpdateRowSource.None
        End With


        'DELETE
        Me.Adapter.DeleteCommand = New SqlCommand()

        With Me.Adapter.DeleteCommand
            .Connection = Me.m_Connection
            .CommandType = CommandType.Text
            .CommandText = ProcessStep.Delete()

            .Parameters.Add(New SqlParameter("@Id", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))

            .UpdatedRowSource = UpdateRowSource.None
        End With

        'INSERT
        Me.Adapter.InsertCommand = New SqlCommand()

        With Me.Adapter.InsertCommand
            .Connection = Me.m_Connection
            .CommandType = CommandType.Text
            .CommandText = ProcessStep.Add()

            .Parameters.Add(New SqlParameter("@Id", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Name", SqlDbType.NVarChar, 500, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Priority", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Priority", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@ProcessId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ProcessId", DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@ESPCuttingCycleId", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ESPCuttingCycleId", DataRowVersion.Current, Nothing))

            .UpdatedRowSource = UpdateRowSource.OutputParameters
        End With

    End Sub

    Public Overloads Function Fill(ByVal dataTable As DataTable, ByVal Id As Guid) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" + Me.TableName + ").")
        End If

        Me.Adapter.SelectCommand = New SqlCommand()
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@Id", Id)

            .Connection = DataConnection.SQLConnection()
            .CommandType = CommandType.Text
            .CommandText = ProcessStep.GetById()
        End With

        If Me.ClearBeforeFill Then
            dataTable.Clear()
        End If

        Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)

        Return returnValue
    End Function

    Public Overloads Function FillByProcessId(ByVal dataTable As DataTable, ByVal ProcessId As Guid) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" + Me.TableName + ").")
        End If

        Me.Adapter.SelectCommand = New SqlCommand()
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@ProcessId", ProcessId)

            .Connection = DataConnection.SQLConnection()
            .CommandType = CommandType.Text
            .CommandText = ProcessStep.GetByProcessId()
        End With

        If Me.ClearBeforeFill Then
            dataTable.Clear()
        End If

        Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)

        Return returnValue
    End Function

    Public Overloads Function FillByPartType(ByVal dataTable As DataTable, ByVal PartTypeId As Guid) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" + Me.TableName + ").")
        End If

        Me.Adapter.SelectCommand = New SqlCommand()
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@PartTypeId", PartTypeId)

            .Connection = DataConnection.SQLConnection()
            .CommandType = CommandType.Text
            .CommandText = ProcessStep.GetByPartTypeId()
        End With

        If Me.ClearBeforeFill Then
            dataTable.Clear()
        End If

        Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)

        Return returnValue
    End Function

End Class

Public Class tblProcessTableAdapter
    Inherits BRIVORIO.KBMDAL.DataSets.TableAdapterBase

    Private m_Connection As SqlConnection
    Private m_SelectAllCommand As SqlCommand

    Public Sub New(ByVal sqlConnection As SqlConnection)
        Me.m_Connection = sqlConnection

        Dim tmpProcessTable As dsPartsFeaturesProcesses.tblProcessDataTable = New dsPartsFeaturesProcesses.tblProcessDataTable()
        Me.TableName = tmpProcessTable.TableName
        tmpProcessTable.Dispose()

        Me.ClearBeforeFill = True

        Me.InitializeAdapter()
    End Sub

    Public Overrides Sub InitializeAdapter()
        Dim tableMapping As System.Data.Common.DataTableMapping = New System.Data.Common.DataTableMapping()
        tableMapping.SourceTable = "Table"
        tableMapping.DataSetTable = Me.TableName

        With tableMapping.ColumnMappings
            .Add("_Id", "Id")
            .Add("_Description", "Description")
            .Add("_Rule", "Rule")
            .Add("_Unit", "UnitId")
            .Add("_Name", "Name")
        End With

        Me.Adapter.TableMappings.Add(tableMapping)

        Me.m_SelectAllCommand = New SqlCommand()

        With Me.m_SelectAllCommand
            .Connection = Me.m_Connection
            .CommandType = CommandType.Text
            .CommandText = Process.GetAll()
            .UpdatedRowSource = UpdateRowSource.None
        End With

        Me.Adapter.SelectCommand = Me.m_SelectAllCommand


        'UPDATE
        Me.Adapter.UpdateCommand = New SqlCommand()

        With Me.Adapter.UpdateCommand
            .Connection = Me.m_Connection
            .CommandType = CommandType.Text
            .CommandText = Process.Update()

            .Parameters.Add(New SqlParameter("@Id", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Name", SqlDbType.NVarChar, 500, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Rule", SqlDbType.NVarChar, 250, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Rule", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Unit", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitId", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Description", SqlDbType.NVarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Description", DataRowVersion.Current, Nothing))

            .UpdatedRowSource = UpdateRowSource.None
        End With


        'DELETE
        Me.Adapter.DeleteCommand = New SqlCommand()

        With Me.Adapter.DeleteCommand
            .Connection = Me.m_Connection
            .CommandType = CommandType.Text
            .CommandText = Process.Delete()

            .Parameters.Add(New SqlParameter("@ProcessId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))

            .UpdatedRowSource = UpdateRowSource.None
        End With

        'INSERT
        Me.Adapter.InsertCommand = New SqlCommand()

        With Me.Adapter.InsertCommand
            .Connection = Me.m_Connection
            .CommandType = CommandType.Text
            .CommandText = Process.Add()

            .Parameters.Add(New SqlParameter("@Id", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Name", SqlDbType.NVarChar, 500, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Rule", SqlDbType.NVarChar, 250, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Rule", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Unit", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "UnitId", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Description", SqlDbType.NVarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Description", DataRowVersion.Current, Nothing))

            .UpdatedRowSource = UpdateRowSource.OutputParameters
        End With

    End Sub

    Public Overloads Function FillByOrphans(ByVal dataTable As DataTable) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" + Me.TableName + ").")
        End If

        Me.Adapter.SelectCommand = New SqlCommand()
        With Me.Adapter.SelectCommand
            .Connection = DataConnection.SQLConnection()
            .CommandType = CommandType.Text
            .CommandText = Process.GetAllOrphans()
        End With

        If Me.ClearBeforeFill Then
            dataTable.Clear()
        End If

        Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)

        Return returnValue
    End Function

    Public Overloads Function FillByFeatureCaseId(ByVal dataTable As DataTable, ByVal FeatureCaseId As Guid) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" + Me.TableName + ").")
        End If

        Me.Adapter.SelectCommand = New SqlCommand()
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@Id", FeatureCaseId)

            .Connection = DataConnection.SQLConnection()
            .CommandType = CommandType.Text
            .CommandText = Process.GetByFeatureCaseID()
        End With

        If Me.ClearBeforeFill Then
            dataTable.Clear()
        End If

        Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)

        Return returnValue
    End Function

    Public Overloads Function FillByPartType(ByVal dataTable As DataTable, ByVal PartTypeId As Guid) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" + Me.TableName + ").")
        End If

        Me.Adapter.SelectCommand = New SqlCommand()
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@PartTypeId", PartTypeId)

            .Connection = DataConnection.SQLConnection()
            .CommandType = CommandType.Text
            .CommandText = Process.GetByPartTypeID()
        End With

        If Me.ClearBeforeFill Then
            dataTable.Clear()
        End If

        Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)

        Return returnValue
    End Function

End Class

Public Class tblTechnologyTypeTableAdapter
    Inherits BRIVORIO.KBMDAL.DataSets.TableAdapterBase

    Private m_Connection As SqlConnection
    Private m_SelectAllCommand As SqlCommand

    Public Sub New(ByVal sqlConnection As SqlConnection)
        Me.m_Connection = sqlConnection

        Dim tmpTechnologyTypeTable As dsPartsFeaturesProcesses.tblTechnologyTypeDataTable = New dsPartsFeaturesProcesses.tblTechnologyTypeDataTable()
        Me.TableName = tmpTechnologyTypeTable.TableName
        tmpTechnologyTypeTable.Dispose()

        Me.ClearBeforeFill = True

        Me.InitializeAdapter()
    End Sub

    Public Overrides Sub InitializeAdapter()
        Dim tableMapping As System.Data.Common.DataTableMapping = New System.Data.Common.DataTableMapping()
        tableMapping.SourceTable = "Table"
        tableMapping.DataSetTable = Me.TableName

        With tableMapping.ColumnMappings
            .Add("_Id", "Id")
            .Add("_Name", "Name")
        End With

        Me.Adapter.TableMappings.Add(tableMapping)

        Me.m_SelectAllCommand = New SqlCommand()

        With Me.m_SelectAllCommand
            .Connection = Me.m_Connection
            .CommandType = CommandType.Text
            .CommandText = TechnologyType.GetAll()
            .UpdatedRowSource = UpdateRowSource.None
        End With

        Me.Adapter.SelectCommand = Me.m_SelectAllCommand


        'UPDATE
        Me.Adapter.UpdateCommand = New SqlCommand()

        With Me.Adapter.UpdateCommand
            .Connection = Me.m_Connection
            .CommandType = CommandType.Text
            .CommandText = TechnologyType.Update()

            .Parameters.Add(New SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Name", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))

            .UpdatedRowSource = UpdateRowSource.None
        End With


        'DELETE
        Me.Adapter.DeleteCommand = New SqlCommand()

        With Me.Adapter.DeleteCommand
            .Connection = Me.m_Connection
            .CommandType = CommandType.Text
            .CommandText = TechnologyType.Delete()

            .Parameters.Add(New SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))

            .UpdatedRowSource = UpdateRowSource.None
        End With

        'INSERT
        Me.Adapter.InsertCommand = New SqlCommand()

        With Me.Adapter.InsertCommand
            .Connection = Me.m_Connection
            .CommandType = CommandType.Text
            .CommandText = TechnologyType.Add()

            .Parameters.Add(New SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Name", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))

            .UpdatedRowSource = UpdateRowSource.OutputParameters
        End With

    End Sub

    Public Overloads Function Fill(ByVal dataTable As DataTable, ByVal Id As Integer) As Integer
        If Not Me.TableName = dataTable.TableName Then
            Throw New Exception("Invalid Table: expected type (" + Me.TableName + ").")
        End If

        Me.Adapter.SelectCommand = New SqlCommand()
        With Me.Adapter.SelectCommand
            .Parameters.AddWithValue("@Id", Id)

            .Connection = DataConnection.SQLConnection()
            .CommandType = CommandType.Text
            .CommandText = TechnologyType.GetById()
        End With

        If Me.ClearBeforeFill Then
            dataTable.Clear()
        End If

        Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)

        Return returnValue
    End Function

End Class

End Namespace
