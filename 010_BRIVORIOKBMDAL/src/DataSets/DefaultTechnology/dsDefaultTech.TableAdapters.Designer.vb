Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient


Namespace DataSets.DefaultTechnology

#Region "Table Adapters"

    <System.Runtime.Remoting.Contexts.Synchronization()> _
    Public Class tblDefaultTechStepParameterTableAdapter
        Inherits TableAdapterBase
        Private m_Connection As SqlClient.SqlConnection
        Private m_SelectAllCommand As SqlClient.SqlCommand
        Public Sub New(ByVal sqlConnection As SqlClient.SqlConnection)
            MyBase.New()
            m_Connection = sqlConnection
            Dim _toBeFilledTable As New dsDefaultTech.tblDefaultTechStepParameterDataTable
            TableName = _toBeFilledTable.TableName
            _toBeFilledTable.Dispose()
            ClearBeforeFill = True
            InitializeAdapter()
        End Sub

        Public Overrides Sub InitializeAdapter()
            Dim tableMapping As New System.Data.Common.DataTableMapping()
            tableMapping.SourceTable = "Table"
            tableMapping.DataSetTable = TableName
            With tableMapping.ColumnMappings
                .Add("_ClFileCode", "CLFileCode")
                .Add("_DefaultTechStepId", "DefaultTechStepId")
                .Add("_Value", "Value")
                .Add("_Hidden", "Hidden")
                .Add("_Locked", "Locked")
                .Add("_Expression", "Expression")
                .Add("_Caption", "Caption")
            End With
            Adapter.TableMappings.Add(tableMapping)
            Dim selectAllCommand As New SqlClient.SqlCommand
            With selectAllCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.DefaultTechStepParameter.GetAll
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            m_SelectAllCommand = selectAllCommand
            Adapter.SelectCommand = m_SelectAllCommand

            Dim updateCommand As New SqlClient.SqlCommand
            With updateCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.DefaultTechStepParameter.Update
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CLFileCode", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "CLFileCode", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@DefaultTechStepId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "DefaultTechStepId", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Value", System.Data.SqlDbType.NVarChar, 250, System.Data.ParameterDirection.Input, False, 0, 0, "Value", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Hidden", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "Hidden", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Locked", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "Locked", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Expression", System.Data.SqlDbType.NVarChar, 250, System.Data.ParameterDirection.Input, False, 0, 0, "Expression", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Caption", System.Data.SqlDbType.NVarChar, 100, System.Data.ParameterDirection.Input, False, 0, 0, "Caption", System.Data.DataRowVersion.Current, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            Adapter.UpdateCommand = updateCommand

            Dim deleteCommand As New SqlClient.SqlCommand
            With deleteCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.DefaultTechStepParameter.Delete
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CLFileCode", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "CLFileCode", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@DefaultTechStepId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "DefaultTechStepId", System.Data.DataRowVersion.Original, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            Adapter.DeleteCommand = deleteCommand

            Dim insertCommand As New SqlClient.SqlCommand
            With insertCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.DefaultTechStepParameter.Add
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CLFileCode", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "CLFileCode", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@DefaultTechStepId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "DefaultTechStepId", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Value", System.Data.SqlDbType.NVarChar, 250, System.Data.ParameterDirection.Input, False, 0, 0, "Value", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Hidden", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "Hidden", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Locked", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "Locked", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Expression", System.Data.SqlDbType.NVarChar, 250, System.Data.ParameterDirection.Input, False, 0, 0, "Expression", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Caption", System.Data.SqlDbType.NVarChar, 100, System.Data.ParameterDirection.Input, False, 0, 0, "Caption", System.Data.DataRowVersion.Current, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.OutputParameters
            End With
            Adapter.InsertCommand = insertCommand

        End Sub
        Public Overloads Function Fill(ByVal dataTable As System.Data.DataTable, ByVal Clcode As Integer, ByVal DefaultTechStepId As System.Guid) As Integer
            If (Not (dataTable.TableName = TableName)) Then
                Throw New System.Exception(("Invalid Table: expected type (" _
                                + (TableName + ").")))
            End If
            Adapter.SelectCommand = New SqlClient.SqlCommand
            With Adapter.SelectCommand
                .Parameters.AddWithValue("@DefaultTechStepId", DefaultTechStepId)
                .Parameters.AddWithValue("@CLFileCode", Clcode)
                .Connection = KBMDAL.Database.DataConnection.SQLConnection
                .CommandType = System.Data.CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.DefaultTechStepParameter.GetById
            End With

            If (Me.ClearBeforeFill = True) Then
                dataTable.Clear()
            End If
            Dim returnValue As Integer = FillThenSelectAll(Adapter, dataTable, m_SelectAllCommand)
            Return returnValue
        End Function

        Public Overloads Function Fill(ByVal dataTable As System.Data.DataTable, ByVal DefaultTechStepId As System.Guid) As Integer
            If (Not (dataTable.TableName = TableName)) Then
                Throw New System.Exception(("Invalid Table: expected type (" _
                            + (TableName + ").")))
            End If
            Dim th As New System.Text.StringBuilder
            th.Append("SELECT fldPkCLFileCode_tblDefaultTechStepParameter AS ClFileCode,")
            th.AppendLine(" fldPkDefaultTechStepID_tblDefaultTechStepParameter AS DefaultTechStepId,")
            th.AppendLine(" fldValue_tblDefaultTechStepParameter AS Value,")
            th.AppendLine(" fldHidden_tblDefaultTechStepParameter AS Hidden,")
            th.AppendLine(" fldLocked_tblDefaultTechStepParameter AS Locked,")
            th.AppendLine(" fldExpression_tblDefaultTechStepParameter AS Expression,")
            th.AppendLine(" fldCaption_tblDefaultTechStepParameter AS Caption")
            th.AppendLine("FROM tblDefaultTechStepParameter")
            th.AppendLine("WHERE  fldPkDefaultTechStepID_tblDefaultTechStepParameter = @DefaultTechStepId")
            Adapter.SelectCommand = New SqlClient.SqlCommand
            With Adapter.SelectCommand
                .Parameters.AddWithValue("@DefaultTechStepId", DefaultTechStepId)
                .Connection = KBMDAL.Database.DataConnection.SQLConnection
                .CommandType = System.Data.CommandType.Text
                .CommandText = th.ToString
            End With
            If (Me.ClearBeforeFill = True) Then
                dataTable.Clear()
            End If
            Dim returnValue As Integer = FillThenSelectAll(Adapter, dataTable, m_SelectAllCommand)
            Return returnValue
        End Function
    End Class

    <System.Runtime.Remoting.Contexts.Synchronization()> _
    Public Class tblDefaultTechStepTableAdapter
        Inherits TableAdapterBase
        Private m_Connection As SqlClient.SqlConnection
        Private m_SelectAllCommand As SqlClient.SqlCommand
        Public Sub New(ByVal sqlConnection As SqlClient.SqlConnection)
            MyBase.New()
            m_Connection = sqlConnection
            Dim _toBeFilledTable As New dsDefaultTech.tblDefaultTechStepDataTable
            TableName = _toBeFilledTable.TableName
            _toBeFilledTable.Dispose()
            ClearBeforeFill = True
            InitializeAdapter()
        End Sub

        Public Overrides Sub InitializeAdapter()
            Dim tableMapping As New System.Data.Common.DataTableMapping()
            tableMapping.SourceTable = "Table"
            tableMapping.DataSetTable = TableName
            With tableMapping.ColumnMappings
                .Add("_Id", "Id")
                .Add("_DefaultTechId", "DefaultTechId")
                .Add("_ESPCuttingCycleID", "ESPCuttingCycleId")
                .Add("_Name", "Name")
            End With
            Adapter.TableMappings.Add(tableMapping)
            Dim selectAllCommand As New SqlClient.SqlCommand
            With selectAllCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.DefaultTechStep.GetAll
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            m_SelectAllCommand = selectAllCommand
            Adapter.SelectCommand = m_SelectAllCommand

            Dim updateCommand As New SqlClient.SqlCommand
            With updateCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.DefaultTechStep.Update
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "Id", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 500, System.Data.ParameterDirection.Input, False, 0, 0, "Name", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@DefaultTechId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "DefaultTechId", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@EspCuttingCycleId", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "ESPCuttingCycleId", System.Data.DataRowVersion.Current, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            Adapter.UpdateCommand = updateCommand

            Dim deleteCommand As New SqlClient.SqlCommand
            With deleteCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.DefaultTechStep.Delete
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "Id", System.Data.DataRowVersion.Original, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            Adapter.DeleteCommand = deleteCommand

            Dim insertCommand As New SqlClient.SqlCommand
            With insertCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.DefaultTechStep.Add
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "Id", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 500, System.Data.ParameterDirection.Input, False, 0, 0, "Name", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@DefaultTechId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "DefaultTechId", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@EspCuttingCycleId", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "ESPCuttingCycleId", System.Data.DataRowVersion.Current, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.OutputParameters
            End With
            Adapter.InsertCommand = insertCommand

        End Sub

        Public Overloads Function Fill(ByVal dataTable As System.Data.DataTable, ByVal Id As System.Guid) As Integer
            If (Not (dataTable.TableName = TableName)) Then
                Throw New System.Exception(("Invalid Table: expected type (" _
                                + (TableName + ").")))
            End If
            Adapter.SelectCommand = New SqlClient.SqlCommand
            With Adapter.SelectCommand
                .Parameters.AddWithValue("@Id", Id)
                .Connection = KBMDAL.Database.DataConnection.SQLConnection
                .CommandType = System.Data.CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.DefaultTechStep.GetById
            End With

            If (Me.ClearBeforeFill = True) Then
                dataTable.Clear()
            End If
            Dim returnValue As Integer = FillThenSelectAll(Adapter, dataTable, m_SelectAllCommand)
            Return returnValue
        End Function
        Public Function FillByDefaultTechId(ByVal dataTable As System.Data.DataTable, ByVal DefaultTechId As System.Guid) As Integer
            If (Not (dataTable.TableName = TableName)) Then
                Throw New System.Exception(("Invalid Table: expected type (" _
                                + (TableName + ").")))
            End If
            Adapter.SelectCommand = New SqlClient.SqlCommand
            With Adapter.SelectCommand
                .Parameters.AddWithValue("@DefaultTechId", DefaultTechId)
                .Connection = KBMDAL.Database.DataConnection.SQLConnection
                .CommandType = System.Data.CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.DefaultTechStep.GetByDefaultTechId
            End With

            If (Me.ClearBeforeFill = True) Then
                dataTable.Clear()
            End If
            Dim returnValue As Integer = FillThenSelectAll(Adapter, dataTable, m_SelectAllCommand)
            Return returnValue
        End Function
    End Class

    <System.Runtime.Remoting.Contexts.Synchronization()> _
    Public Class tblDefaultTechTableAdapter
        Inherits TableAdapterBase
        Private m_Connection As SqlClient.SqlConnection
        Private m_SelectAllCommand As SqlClient.SqlCommand
        Public Sub New(ByVal sqlConnection As SqlClient.SqlConnection)
            MyBase.New()
            m_Connection = sqlConnection
            Dim _toBeFilledTable As New dsDefaultTech.tblDefaultTechDataTable
            TableName = _toBeFilledTable.TableName
            _toBeFilledTable.Dispose()
            ClearBeforeFill = True
            InitializeAdapter()
        End Sub

        Public Overrides Sub InitializeAdapter()
            Dim tableMapping As New System.Data.Common.DataTableMapping()
            tableMapping.SourceTable = "Table"
            tableMapping.DataSetTable = TableName
            With tableMapping.ColumnMappings
                .Add("_Id", "Id")
                .Add("_Unit", "Unit")
                .Add("_Description", "Description")
                .Add("_Name", "Name")
            End With
            Adapter.TableMappings.Add(tableMapping)
            Dim selectAllCommand As New SqlClient.SqlCommand
            With selectAllCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.DefaultTech.GetAll
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            m_SelectAllCommand = selectAllCommand
            Adapter.SelectCommand = m_SelectAllCommand

            Dim updateCommand As New SqlClient.SqlCommand
            With updateCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.DefaultTech.Update
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "Id", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 500, System.Data.ParameterDirection.Input, False, 0, 0, "Name", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Unit", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "Unit", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Description", System.Data.SqlDbType.NVarChar, 1000, System.Data.ParameterDirection.Input, False, 0, 0, "Description", System.Data.DataRowVersion.Current, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            Adapter.UpdateCommand = updateCommand

            Dim deleteCommand As New SqlClient.SqlCommand
            With deleteCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.DefaultTech.Delete
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@DefaultTechId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "Id", System.Data.DataRowVersion.Original, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            Adapter.DeleteCommand = deleteCommand

            Dim insertCommand As New SqlClient.SqlCommand
            With insertCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.DefaultTech.Add
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, 0, 0, "Id", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 500, System.Data.ParameterDirection.Input, False, 0, 0, "Name", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Unit", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 0, 0, "Unit", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Description", System.Data.SqlDbType.NVarChar, 1000, System.Data.ParameterDirection.Input, False, 0, 0, "Description", System.Data.DataRowVersion.Current, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.OutputParameters
            End With
            Adapter.InsertCommand = insertCommand

        End Sub

        Public Overloads Function Fill(ByVal dataTable As System.Data.DataTable, ByVal Id As System.Guid) As Integer
            If (Not (dataTable.TableName = TableName)) Then
                Throw New System.Exception(("Invalid Table: expected type (" _
                                + (TableName + ").")))
            End If
            Adapter.SelectCommand = New SqlClient.SqlCommand
            With Adapter.SelectCommand
                .Parameters.AddWithValue("@Id", Id)
                .Connection = KBMDAL.Database.DataConnection.SQLConnection
                .CommandType = System.Data.CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.DefaultTech.GetById
            End With

            If (Me.ClearBeforeFill = True) Then
                dataTable.Clear()
            End If
            Dim returnValue As Integer = FillThenSelectAll(Adapter, dataTable, m_SelectAllCommand)
            Return returnValue
        End Function
        Public Overloads Function Fill(ByVal dataTable As System.Data.DataTable, ByVal Unit As Integer) As Integer
            If (Not (dataTable.TableName = TableName)) Then
                Throw New System.Exception(("Invalid Table: expected type (" _
                                + (TableName + ").")))
            End If
            Adapter.SelectCommand = New SqlClient.SqlCommand
            With Adapter.SelectCommand
                .Parameters.AddWithValue("@Unit", Unit)
                .Connection = KBMDAL.Database.DataConnection.SQLConnection
                .CommandType = System.Data.CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.DefaultTech.GetAllByUnit
            End With

            If (Me.ClearBeforeFill = True) Then
                dataTable.Clear()
            End If
            Dim returnValue As Integer = FillThenSelectAll(Adapter, dataTable, m_SelectAllCommand)
            Return returnValue
        End Function
    End Class

#End Region '/Table Adapters

End Namespace
