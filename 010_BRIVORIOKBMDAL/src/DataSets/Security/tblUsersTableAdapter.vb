' Builds the data adapter for the database users table of the security dataset, whose rows link a
' user name to a permission for an application. The constructor records the shared connection and
' the table name, then InitializeAdapter maps the three result columns and creates select-all,
' update, delete and insert commands on that connection with SQL text from SQLProcedures.Security.
' There is no Fill overload here, so the adapter's select stays the select-all command. Update and
' delete find rows by Application and UserName, while Permission is the value written.
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient
Imports DPTechnology.SecSystem
Imports BRIVORIO.KBMDAL.DataSets.Security


Namespace DataSets.Security

    Public Class tblUsersTableAdapter
        Inherits TableAdapterBase

        ''' <summary>
        ''' Only stored here, never opened or closed; all four commands run on it.
        ''' </summary>
        Private m_Connection As SqlConnection

        ''' <summary>
        ''' Also set as the adapter's select command, so both point to the same object.
        ''' </summary>
        Private m_SelectAllCommand As SqlCommand

        Public Sub New(ByVal sqlConnection As SqlConnection)

            MyBase.New()
            Me.m_Connection = sqlConnection
            ' A temporary typed users table provides the name; it is disposed once the string is
            ' copied.
            Dim table As New dsSecurity.tblDatabaseUsersDataTable
            Me.TableName = table.TableName
            table.Dispose()
            Me.ClearBeforeFill = True
            ' Must follow the TableName assignment because the mapping uses it.
            Me.InitializeAdapter()

        End Sub

#Region "TableAdapter Settings"

        Public Overrides Sub InitializeAdapter()

            'Tablemapping
            Dim dataMap As New DataTableMapping("Table", Me.TableName)

            With dataMap.ColumnMappings

                ' Strips the leading underscore from each result column, e.g. _Permission fills
                ' the Permission column.
                .Add("_UserName", "UserName")
                .Add("_Permission", "Permission")
                .Add("_Application", "Application")

            End With

            Me.Adapter.TableMappings.Add(dataMap)

            'command for getting everything
            Me.m_SelectAllCommand = New SqlCommand()

            With Me.m_SelectAllCommand

                .Connection = Me.m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Security.PermissionGetAll()
                .UpdatedRowSource = UpdateRowSource.None

            End With

            Me.Adapter.SelectCommand = m_SelectAllCommand

            'update command
            Me.Adapter.UpdateCommand = New SqlCommand()

            With Me.Adapter.UpdateCommand

                .Connection = Me.m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Security.PermissionUpdate()

                ' Parameters read the current values of their mapped columns: Permission and
                ' Application as 4-byte ints, UserName as an nvarchar of up to 50 characters.
                .Parameters.Add(New SqlParameter("@Permission", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "Permission", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Application", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "Application", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@UserName", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, 0, 0, "UserName", DataRowVersion.Current, Nothing))

                .UpdatedRowSource = UpdateRowSource.None

            End With

            'delete command
            Me.Adapter.DeleteCommand = New SqlCommand()

            With Me.Adapter.DeleteCommand

                .Connection = Me.m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Security.PermissionDelete()

                ' A row is removed by the pair Application and UserName; Permission is not needed
                ' to identify it.
                .Parameters.Add(New SqlParameter("@Application", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "Application", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@UserName", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, 0, 0, "UserName", DataRowVersion.Current, Nothing))


                .UpdatedRowSource = UpdateRowSource.None

            End With

            'insert command
            Me.Adapter.InsertCommand = New SqlCommand()

            With Me.Adapter.InsertCommand()

                .Connection = Me.m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Security.PermissionAdd()

                .Parameters.Add(New SqlParameter("@Permission", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "Permission", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Application", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "Application", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@UserName", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, 0, 0, "UserName", DataRowVersion.Current, Nothing))

                ' Only the insert asks for output parameter values to be copied back to the row.
                .UpdatedRowSource = UpdateRowSource.OutputParameters

            End With

        End Sub

#End Region


    End Class

End Namespace
