Namespace DataSets.CuttingTools

    '''<summary>
    '''Represents the connection and commands used to retrieve and save data.
    '''</summary>
    Public Class tblCuttingToolGeometryTableAdapter
        Inherits TableAdapterBase

#Region "Instance Fields"
        Private m_Connection As System.Data.SqlClient.SqlConnection
        Private m_SelectAllCommand As System.Data.SqlClient.SqlCommand
#End Region

#Region "Contructors"
        Public Sub New(ByVal sqlConnection As System.Data.SqlClient.SqlConnection)
            MyBase.New()
            Me.m_Connection = sqlConnection

            Dim Table As New dsCuttingTools.tblCuttingToolGeometryDataTable
            TableName = Table.TableName
            Table.Dispose()
            ClearBeforeFill = True
            InitializeAdapter()
        End Sub
#End Region

#Region "Initialize Adapter"
        Public Overrides Sub InitializeAdapter()

            Dim tm As New System.Data.Common.DataTableMapping
            tm.SourceTable = "Table"
            tm.DataSetTable = Me.TableName

            Dim m As System.Data.Common.DataColumnMappingCollection
            m = tm.ColumnMappings()
            m.Add("_Id", "Id")
            m.Add("_CuttingToolId", "CuttingToolId")
            m.Add("_CustomType", "CustomType")
            m.Add("_ComGeoType", "ComGeoType")
            m.Add("_SPx", "SPx")
            m.Add("_SPy", "SPy")
            m.Add("_SPz", "SPz")
            m.Add("_EPx", "EPx")
            m.Add("_EPy", "EPy")
            m.Add("_EPz", "EPz")
            m.Add("_CPx", "CPx")
            m.Add("_CPy", "CPy")
            m.Add("_CPz", "CPz")
            m.Add("_Radius", "Radius")
            m.Add("_StartAngle", "StartAngle")
            m.Add("_EndAngle", "EndAngle")
            m.Add("_Length", "Length")

            Me.Adapter.TableMappings.Add(tm)

            '---------------------------------------------------
            'Select All
            '---------------------------------------------------
            Me.m_SelectAllCommand = New System.Data.SqlClient.SqlCommand()
            With Me.m_SelectAllCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.CuttingToolGeometry.GetAll
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            Me.Adapter.SelectCommand = Me.m_SelectAllCommand

            '---------------------------------------------------
            'update
            '---------------------------------------------------
            Me.Adapter.UpdateCommand = New System.Data.SqlClient.SqlCommand()
            With Me.Adapter.UpdateCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.CuttingToolGeometry.Update
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CuttingToolId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CuttingToolId", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@ComGeoType", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ComGeoType", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@SPx", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SPx", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@SPy", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SPy", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@SPz", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SPz", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@EPx", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EPx", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@EPy", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EPy", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@EPz", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EPz", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CPx", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CPx", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CPy", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CPy", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CPz", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CPz", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Radius", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Radius", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@StartAngle", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "StartAngle", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@EndAngle", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EndAngle", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CustomType", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CustomType", System.Data.DataRowVersion.Current, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With

            '---------------------------------------------------
            'Delete
            '---------------------------------------------------
            Me.Adapter.DeleteCommand = New System.Data.SqlClient.SqlCommand()
            With Me.Adapter.DeleteCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.CuttingToolGeometry.DeleteById
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Original, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With

            '---------------------------------------------------
            'Add - insert
            '---------------------------------------------------
            Me.Adapter.InsertCommand = New System.Data.SqlClient.SqlCommand()
            With Me.Adapter.InsertCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.CuttingToolGeometry.Add
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CuttingToolId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CuttingToolId", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@ComGeoType", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ComGeoType", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@SPx", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SPx", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@SPy", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SPy", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@SPz", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "SPz", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@EPx", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EPx", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@EPy", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EPy", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@EPz", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EPz", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CPx", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CPx", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CPy", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CPy", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CPz", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CPz", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Radius", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Radius", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@StartAngle", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "StartAngle", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@EndAngle", System.Data.SqlDbType.Float, 8, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EndAngle", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@CustomType", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "CustomType", System.Data.DataRowVersion.Current, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.OutputParameters
            End With

        End Sub


#End Region

#Region "Select Methods"
        Public Overloads Function Fill(ByVal dataTable As System.Data.DataTable, ByVal CuttingToolId As System.Guid) As Integer
            If (Not (Me.TableName = dataTable.TableName)) Then
                Throw New System.Exception(String.Concat("Invalid Table: expected type (", Me.TableName, ")."))
            Else
                Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand
                With Me.Adapter.SelectCommand
                    .Parameters.AddWithValue("@CuttingToolId", CuttingToolId)

                    .Connection = Database.DataConnection.SQLConnection
                    .CommandType = System.Data.CommandType.Text
                    .CommandText = SQLProcedures.CuttingToolGeometry.GetByIdAllGeoTypes
                End With
                If Me.ClearBeforeFill = True Then
                    dataTable.Clear()
                End If
                Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
                Return returnValue
            End If
        End Function

        Public Overloads Function Fill(ByVal dataTable As System.Data.DataTable, ByVal CuttingToolId As System.Guid, ByVal CustomType As Integer) As Integer
            If (Not (Me.TableName = dataTable.TableName)) Then
                Throw New System.Exception(String.Concat("Invalid Table: expected type (", Me.TableName, ")."))
            Else
                Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand
                With Me.Adapter.SelectCommand
                    .Parameters.AddWithValue("@CuttingToolId", CuttingToolId)
                    .Parameters.AddWithValue("@CustomType", CustomType)

                    .Connection = Database.DataConnection.SQLConnection
                    .CommandType = System.Data.CommandType.Text
                    .CommandText = SQLProcedures.CuttingToolGeometry.GetById
                End With
                If Me.ClearBeforeFill = True Then
                    dataTable.Clear()
                End If
                Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
                Return returnValue
            End If
        End Function
#End Region

    End Class

    '''<summary>
    '''Represents the connection and commands used to retrieve and save data.
    '''</summary>
    Public Class tblCuttingToolGroupIndexTableAdapter
        Inherits TableAdapterBase

#Region "Instance Fields"
        Private m_Connection As System.Data.SqlClient.SqlConnection
        Private m_SelectAllCommand As System.Data.SqlClient.SqlCommand
#End Region

#Region "Contructors"
        Public Sub New(ByVal sqlConnection As System.Data.SqlClient.SqlConnection)
            MyBase.New()
            Me.m_Connection = sqlConnection

            Dim Table As New dsCuttingTools.tblCuttingToolGroupIndexDataTable
            TableName = Table.TableName
            Table.Dispose()
            ClearBeforeFill = True
            InitializeAdapter()
        End Sub
#End Region

#Region "Initialize Adapter"
        Public Overrides Sub InitializeAdapter()

            Dim tm As New System.Data.Common.DataTableMapping
            tm.SourceTable = "Table"
            tm.DataSetTable = Me.TableName

            Dim m As System.Data.Common.DataColumnMappingCollection
            m = tm.ColumnMappings()
            m.Add("_ToolGroupId", "ToolGroupId")
            m.Add("_ToolId", "ToolId")
            Me.Adapter.TableMappings.Add(tm)

            '---------------------------------------------------
            'Select All
            '---------------------------------------------------
            Me.m_SelectAllCommand = New System.Data.SqlClient.SqlCommand()
            With Me.m_SelectAllCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.CuttingToolGroups.IndexGetAll
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            Me.Adapter.SelectCommand = Me.m_SelectAllCommand

            '---------------------------------------------------
            'update
            '---------------------------------------------------
            Me.Adapter.UpdateCommand = New System.Data.SqlClient.SqlCommand()
            With Me.Adapter.UpdateCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.CuttingToolGroups.IndexUpdate
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@ToolGroupId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ToolGroupId", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@ToolId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ToolId", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@ToolGroupIdOriginal", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ToolGroupId", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@ToolIdOriginal", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ToolId", System.Data.DataRowVersion.Original, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With

            '---------------------------------------------------
            'Delete
            '---------------------------------------------------
            Me.Adapter.DeleteCommand = New System.Data.SqlClient.SqlCommand()
            With Me.Adapter.DeleteCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.CuttingToolGroups.IndexDelete
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@ToolGroupId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ToolGroupId", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@ToolId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ToolId", System.Data.DataRowVersion.Original, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With

            '---------------------------------------------------
            'Add - insert
            '---------------------------------------------------
            Me.Adapter.InsertCommand = New System.Data.SqlClient.SqlCommand()
            With Me.Adapter.InsertCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.CuttingToolGroups.IndexAdd
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@ToolGroupId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ToolGroupId", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@ToolId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ToolId", System.Data.DataRowVersion.Original, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.OutputParameters
            End With

        End Sub


#End Region

#Region "Select Methods"
        Public Overloads Function Fill(ByVal dataTable As System.Data.DataTable, ByVal ToolGroupId As System.Guid) As Integer
            If (Not (Me.TableName = dataTable.TableName)) Then
                Throw New System.Exception(String.Concat("Invalid Table: expected type (", Me.TableName, ")."))
            Else
                Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand
                With Me.Adapter.SelectCommand
                    .Parameters.AddWithValue("@ToolGroupId", ToolGroupId)

                    .Connection = Database.DataConnection.SQLConnection
                    .CommandType = System.Data.CommandType.Text
                    .CommandText = SQLProcedures.CuttingToolGroups.IndexGetByGroupId
                End With
                If Me.ClearBeforeFill = True Then
                    dataTable.Clear()
                End If
                Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
                Return returnValue
            End If
        End Function
#End Region

    End Class

    '''<summary>
    '''Represents the connection and commands used to retrieve and save data.
    '''</summary>
    Public Class tblCuttingToolGroupTableAdapter
        Inherits TableAdapterBase

        Private m_Connection As System.Data.SqlClient.SqlConnection
        Private m_SelectAllCommand As System.Data.SqlClient.SqlCommand

#Region "Contructors"
        Public Sub New(ByVal sqlConnection As System.Data.SqlClient.SqlConnection)
            MyBase.New()
            Me.m_Connection = sqlConnection

            Dim Table As New dsCuttingTools.tblCuttingToolGroupDataTable
            TableName = Table.TableName
            Table.Dispose()
            ClearBeforeFill = True
            InitializeAdapter()
        End Sub
#End Region

#Region "Initialize Adapter"
        Public Overrides Sub InitializeAdapter()

            Dim tm As New System.Data.Common.DataTableMapping
            tm.SourceTable = "Table"
            tm.DataSetTable = Me.TableName
            Dim m As System.Data.Common.DataColumnMappingCollection
            m = tm.ColumnMappings()
            m.Add("_Id", "Id")
            m.Add("_Description", "Description")
            m.Add("_Name", "Name")
            Me.Adapter.TableMappings.Add(tm)

            '---------------------------------------------------
            'Select All
            '---------------------------------------------------
            Me.m_SelectAllCommand = New System.Data.SqlClient.SqlCommand()
            With Me.m_SelectAllCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.CuttingToolGroups.GetAll
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With
            Me.Adapter.SelectCommand = Me.m_SelectAllCommand

            '---------------------------------------------------
            'update
            '---------------------------------------------------
            Me.Adapter.UpdateCommand = New System.Data.SqlClient.SqlCommand()
            With Me.Adapter.UpdateCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.CuttingToolGroups.Update
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 500, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Description", System.Data.SqlDbType.NVarChar, 500, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Description", System.Data.DataRowVersion.Current, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With

            '---------------------------------------------------
            'Delete
            '---------------------------------------------------
            Me.Adapter.DeleteCommand = New System.Data.SqlClient.SqlCommand()
            With Me.Adapter.DeleteCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.CuttingToolGroups.Delete
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@GroupId", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Original, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.None
            End With

            '---------------------------------------------------
            'Add - insert
            '---------------------------------------------------
            Me.Adapter.InsertCommand = New System.Data.SqlClient.SqlCommand()
            With Me.Adapter.InsertCommand
                .Connection = Me.m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.CuttingToolGroups.Add
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.UniqueIdentifier, 16, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Original, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 500, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Description", System.Data.SqlDbType.NVarChar, 500, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Description", System.Data.DataRowVersion.Current, Nothing))
                .UpdatedRowSource = System.Data.UpdateRowSource.OutputParameters
            End With

        End Sub
#End Region

#Region "Select Methods"
        Public Overloads Function Fill(ByVal dataTable As System.Data.DataTable, ByVal Id As System.Guid) As Integer
            If (Not (Me.TableName = dataTable.TableName)) Then
                Throw New System.Exception(String.Concat("Invalid Table: expected type (", Me.TableName, ")."))
            Else
                Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand
                With Me.Adapter.SelectCommand
                    .Parameters.AddWithValue("@Id", Id)
                    .Connection = Database.DataConnection.SQLConnection
                    .CommandType = System.Data.CommandType.Text
                    .CommandText = SQLProcedures.CuttingToolGroups.GetById
                End With
                If Me.ClearBeforeFill = True Then
                    dataTable.Clear()
                End If
                Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
                Return returnValue
            End If
        End Function

        Public Overloads Function FillByToolId(ByVal dataTable As System.Data.DataTable, ByVal ToolId As System.Guid) As Integer
            If (Not (Me.TableName = dataTable.TableName)) Then
                Throw New System.Exception(String.Concat("Invalid Table: expected type (", Me.TableName, ")."))
            Else
                Me.Adapter.SelectCommand = New System.Data.SqlClient.SqlCommand
                With Me.Adapter.SelectCommand
                    .Parameters.AddWithValue("@ToolId", ToolId)
                    .Connection = Database.DataConnection.SQLConnection
                    .CommandType = System.Data.CommandType.Text
                    .CommandText = SQLProcedures.CuttingToolGroups.GetByToolId
                End With
                If Me.ClearBeforeFill = True Then
                    dataTable.Clear()
                End If
                Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)
                Return returnValue
            End If
        End Function
#End Region

    End Class

End Namespace
