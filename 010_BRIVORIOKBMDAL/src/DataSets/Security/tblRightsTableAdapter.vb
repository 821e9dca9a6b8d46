' Builds the data adapter for the database rights table of the security dataset. The constructor
' stores the shared connection and the table name and then runs InitializeAdapter. That method
' maps the underscore-prefixed result columns and creates select-all, update, delete and insert
' commands, all on that one connection and with SQL text from SQLProcedures.Security. Fill
' replaces the select with a by-id query on a connection from Database.DataConnection, optionally
' clears the target table, and hands the work to FillThenSelectAll together with the saved
' select-all command.
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient
Imports DPTechnology.SecSystem
Imports BRIVORIO.KBMDAL.DataSets.Security

Namespace DataSets.Security

    Public Class tblRightsTableAdapter
        Inherits TableAdapterBase

        ''' <summary>
        ''' Only stored here; this class never opens or closes it. Every command built in
        ''' InitializeAdapter uses it.
        ''' </summary>
        Private m_Connection As SqlConnection

        ''' <summary>
        ''' Keeps the select-all command reachable after Fill has assigned a different command to
        ''' Adapter.SelectCommand.
        ''' </summary>
        Private m_SelectAllCommand As SqlCommand

        Public Sub New(ByVal sqlConnection As SqlConnection)

            MyBase.New()
            Me.m_Connection = sqlConnection
            ' The name is taken from a throwaway typed rights table, which is disposed at once;
            ' only the string is kept.
            Dim table As New dsSecurity.tblDatabaseRightsDataTable
            Me.TableName = table.TableName
            table.Dispose()
            Me.ClearBeforeFill = True
            ' Depends on TableName already being set, since the mapping is named after it.
            Me.InitializeAdapter()

        End Sub

#Region "TableAdapter Settings"

        Public Overrides Sub InitializeAdapter()

            'Tablemapping
            Dim dataMap As New DataTableMapping("Table", Me.TableName)

            With dataMap.ColumnMappings

                ' Maps _Id and _Name from the query result onto the dataset's Id and Name columns.
                .Add("_Id", "Id")
                .Add("_Name", "Name")

            End With

            Me.Adapter.TableMappings.Add(dataMap)

            'command for getting everything
            Me.m_SelectAllCommand = New SqlCommand()

            With Me.m_SelectAllCommand

                .Connection = Me.m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Security.DatabaseRightsGetAll()
                .UpdatedRowSource = UpdateRowSource.None

            End With

            ' Until Fill runs, the adapter's select is the select-all command.
            Me.Adapter.SelectCommand = m_SelectAllCommand

            'update command
            Me.Adapter.UpdateCommand = New SqlCommand()

            With Me.Adapter.UpdateCommand

                .Connection = Me.m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Security.DatabaseRightsUpdate()

                ' Each parameter reads the current value of its mapped column from the row being
                ' saved: @Id as a 4-byte int, @Name as an nvarchar of up to 50 characters.
                .Parameters.Add(New SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "Id", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Name", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, 0, 0, "Name", DataRowVersion.Current, Nothing))

                .UpdatedRowSource = UpdateRowSource.None

            End With

            'delete command
            Me.Adapter.DeleteCommand = New SqlCommand()

            With Me.Adapter.DeleteCommand

                .Connection = Me.m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Security.DatabaseRightsDelete()

                ' Deletion is keyed on Id only.
                .Parameters.Add(New SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "Id", DataRowVersion.Current, Nothing))

                .UpdatedRowSource = UpdateRowSource.None

            End With

            'insert command
            Me.Adapter.InsertCommand = New SqlCommand()

            With Me.Adapter.InsertCommand()

                .Connection = Me.m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Security.DatabaseRightsAdd()

                .Parameters.Add(New SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "Id", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Name", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, 0, 0, "Name", DataRowVersion.Current, Nothing))

                ' Unlike update and delete, the insert is set to copy output parameter values back
                ' into the row.
                .UpdatedRowSource = UpdateRowSource.OutputParameters

            End With

        End Sub

        ''' <summary>
        '''     Fills a System.Data.DataTable
        ''' </summary>
        Public Overloads Function Fill(ByVal dataTable As DataTable, ByVal Id As Integer) As Integer

            ' Rejects a table of another type by comparing names, before the adapter is altered.
            If Me.TableName <> dataTable.TableName Then

                Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")

            End If

            ' After this line, Adapter.SelectCommand remains the by-id command; the select-all
            ' command survives only in m_SelectAllCommand.
            Me.Adapter.SelectCommand = New SqlCommand()

            With Me.Adapter.SelectCommand

                ' AddWithValue infers the parameter's SQL type from the Integer argument.
                .Parameters.AddWithValue("@Id", Id)
                ' This command does not use m_Connection; it gets a connection from
                ' Database.DataConnection.
                .Connection = Database.DataConnection.SQLConnection()
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Security.DatabaseRightsGetById()

            End With

            ' The table is emptied here only while ClearBeforeFill is True, its default.
            If Me.ClearBeforeFill = True Then

                dataTable.Clear()

            End If

            ' The value from FillThenSelectAll is passed straight back.
            Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)

            Return returnValue

        End Function

#End Region


    End Class

End Namespace
