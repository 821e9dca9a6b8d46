Option Strict Off
Option Explicit On

Namespace DataSets.Constants

    Public Class tblESPCuttingCycleTableAdapter
        Inherits TableAdapterBase

        Private m_Connection As System.Data.SqlClient.SqlConnection
        Private m_SelectAllCommand As System.Data.SqlClient.SqlCommand
        Sub New(ByVal sqlConnection As System.Data.SqlClient.SqlConnection)
            Me.m_Connection = sqlConnection
            Dim instance As New dsConstants.tblESPCuttingCycleDataTable
            Me.TableName = instance.TableName
            instance.Dispose()
            Me.ClearBeforeFill = True
            Me.InitializeAdapter()
        End Sub
        Public Overrides Sub InitializeAdapter()
            Dim gen As System.Data.Common.DataTableMapping = New System.Data.Common.DataTableMapping("Table", Me.TableName)
            With gen.ColumnMappings
                .Add("_Id", "Id")
                .Add("_Name", "Name")
                .Add("_TechType", "TechnologyType")
                .Add("_ToolType", "ToolType")
            End With
            Me.Adapter.TableMappings.Add(gen)
            m_SelectAllCommand = New System.Data.SqlClient.SqlCommand
            With m_SelectAllCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.espCuttingCycle.GetAll
                .UpdatedRowSource = UpdateRowSource.None
            End With

            Me.Adapter.SelectCommand = m_SelectAllCommand
            Me.Adapter.UpdateCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.UpdateCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.espCuttingCycle.Update
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@TechType", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TechnologyType", DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@ToolType", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ToolType", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With

            Me.Adapter.DeleteCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.DeleteCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.espCuttingCycle.Delete
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With

            Me.Adapter.InsertCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.InsertCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.espCuttingCycle.Add
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@TechType", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TechnologyType", DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@ToolType", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ToolType", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.OutputParameters
            End With
        End Sub

        Public Overloads Function Fill(ByVal dataTable As System.Data.DataTable, ByVal Id As Int32) As Integer
            If Not (Me.TableName = dataTable.TableName) Then
                Throw New System.Exception(("Invalid Table: expected type (" & (Me.TableName & ").")))
            End If
            Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand
            Dim returnValue As Integer
            With Me.Adapter.SelectCommand
                .Parameters.AddWithValue("@Id", Id)
                .Connection = BRIVORIO.KBMDAL.Database.DataConnection.SQLConnection()
                .CommandType = CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.espCuttingCycle.GetById
            End With
            If (Me.ClearBeforeFill = True) Then
                dataTable.Clear()
            End If
            returnValue = FillThenSelectAll(Me.Adapter, dataTable, m_SelectAllCommand)
            Return returnValue
        End Function

        Public Function FillByCycleType(ByVal dataTable As System.Data.DataTable, ByVal CycleType As Int32) As Integer
            If Not (Me.TableName = dataTable.TableName) Then
                Throw New System.Exception(("Invalid Table: expected type (" & (Me.TableName & ").")))
            End If
            Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand
            Dim returnValue As Integer
            With Me.Adapter.SelectCommand
                .Parameters.AddWithValue("@Id", CycleType)
                .Connection = BRIVORIO.KBMDAL.Database.DataConnection.SQLConnection()
                .CommandType = CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.espCuttingCycle.GetByCycleType
            End With
            If (Me.ClearBeforeFill = True) Then
                dataTable.Clear()
            End If
            returnValue = FillThenSelectAll(Me.Adapter, dataTable, m_SelectAllCommand)
            Return returnValue
        End Function
    End Class

    Public Class tblESPFeatureTypeTableAdapter
        Inherits TableAdapterBase

        Private m_Connection As System.Data.SqlClient.SqlConnection
        Private m_SelectAllCommand As System.Data.SqlClient.SqlCommand
        Sub New(ByVal sqlConnection As System.Data.SqlClient.SqlConnection)
            Me.m_Connection = sqlConnection
            Dim instance As New dsConstants.tblESPFeatureTypeDataTable
            Me.TableName = instance.TableName
            instance.Dispose()
            Me.ClearBeforeFill = True
            Me.InitializeAdapter()
        End Sub
        Public Overrides Sub InitializeAdapter()
            Dim gen As System.Data.Common.DataTableMapping = New System.Data.Common.DataTableMapping("Table", Me.TableName)
            With gen.ColumnMappings
                .Add("_Id", "Id")
                .Add("_Name", "Name")
            End With
            Me.Adapter.TableMappings.Add(gen)
            m_SelectAllCommand = New System.Data.SqlClient.SqlCommand
            With m_SelectAllCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.espFeatureType.GetAll
                .UpdatedRowSource = UpdateRowSource.None
            End With

            Me.Adapter.SelectCommand = m_SelectAllCommand
            Me.Adapter.UpdateCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.UpdateCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.espFeatureType.Update
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With

            Me.Adapter.DeleteCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.DeleteCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.espFeatureType.Delete
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With

            Me.Adapter.InsertCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.InsertCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.espFeatureType.Add
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.OutputParameters
            End With
        End Sub
    End Class

    Public Class tblESPUnitTableAdapter
        Inherits TableAdapterBase

        Private m_Connection As System.Data.SqlClient.SqlConnection
        Private m_SelectAllCommand As System.Data.SqlClient.SqlCommand
        Sub New(ByVal sqlConnection As System.Data.SqlClient.SqlConnection)
            Me.m_Connection = sqlConnection
            Dim instance As New dsConstants.tblESPUnitDataTable
            Me.TableName = instance.TableName
            instance.Dispose()
            Me.ClearBeforeFill = True
            Me.InitializeAdapter()
        End Sub
        Public Overrides Sub InitializeAdapter()
            Dim gen As System.Data.Common.DataTableMapping = New System.Data.Common.DataTableMapping("Table", Me.TableName)
            With gen.ColumnMappings
                .Add("_Id", "Id")
                .Add("_Name", "Name")
            End With
            Me.Adapter.TableMappings.Add(gen)
            m_SelectAllCommand = New System.Data.SqlClient.SqlCommand
            With m_SelectAllCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.espUnit.GetAll
                .UpdatedRowSource = UpdateRowSource.None
            End With

            Me.Adapter.SelectCommand = m_SelectAllCommand
            Me.Adapter.UpdateCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.UpdateCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.espUnit.Update
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With

            Me.Adapter.DeleteCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.DeleteCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.espUnit.Delete
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With

            Me.Adapter.InsertCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.InsertCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.espUnit.Add
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.OutputParameters
            End With
        End Sub

        Public Overloads Function Fill(ByVal dataTable As System.Data.DataTable, ByVal Id As Int32) As Integer
            If Not (Me.TableName = dataTable.TableName) Then
                Throw New System.Exception(("Invalid Table: expected type (" & (Me.TableName & ").")))
            End If
            Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand
            Dim returnValue As Integer
            With Me.Adapter.SelectCommand
                .Parameters.AddWithValue("@Id", Id)
                .Connection = BRIVORIO.KBMDAL.Database.DataConnection.SQLConnection()
                .CommandType = CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.espUnit.GetById
            End With
            If (Me.ClearBeforeFill = True) Then
                dataTable.Clear()
            End If
            returnValue = FillThenSelectAll(Me.Adapter, dataTable, m_SelectAllCommand)
            Return returnValue
        End Function
    End Class

    Public Class tblTechnologyTypeTableAdapter
        Inherits TableAdapterBase

        Private m_Connection As System.Data.SqlClient.SqlConnection
        Private m_SelectAllCommand As System.Data.SqlClient.SqlCommand
        Sub New(ByVal sqlConnection As System.Data.SqlClient.SqlConnection)
            Me.m_Connection = sqlConnection
            Dim instance As New dsConstants.tblTechnologyTypeDataTable
            Me.TableName = instance.TableName
            instance.Dispose()
            Me.ClearBeforeFill = True
            Me.InitializeAdapter()
        End Sub
        Public Overrides Sub InitializeAdapter()
            Dim gen As System.Data.Common.DataTableMapping = New System.Data.Common.DataTableMapping("Table", Me.TableName)
            With gen.ColumnMappings
                .Add("_Id", "Id")
                .Add("_Name", "Name")
            End With
            Me.Adapter.TableMappings.Add(gen)
            m_SelectAllCommand = New System.Data.SqlClient.SqlCommand
            With m_SelectAllCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.TechnologyType.GetAll
                .UpdatedRowSource = UpdateRowSource.None
            End With

            Me.Adapter.SelectCommand = m_SelectAllCommand
            Me.Adapter.UpdateCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.UpdateCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.TechnologyType.Update
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With

            Me.Adapter.DeleteCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.DeleteCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.TechnologyType.Delete
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With

            Me.Adapter.InsertCommand = New System.Data.SqlClient.SqlCommand
            With Me.Adapter.InsertCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = BRIVORIO.KBMDAL.SQLProcedures.TechnologyType.Add
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.OutputParameters
            End With
        End Sub
    End Class

End Namespace
