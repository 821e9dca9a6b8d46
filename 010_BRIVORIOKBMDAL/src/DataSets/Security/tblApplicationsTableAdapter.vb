' Builds the data adapter for the applications table of the security dataset. The constructor
' stores the shared connection and the table name, then calls InitializeAdapter, which maps the
' result columns and creates the select-all, update, delete and insert commands on that
' connection. Their SQL text comes from SQLProcedures.Security, and each parameter is bound to a
' source column so the adapter takes row values from it when rows are saved. Fill swaps in a by-id
' select on a connection from Database.DataConnection, then passes the adapter, the table and the
' stored select-all command to FillThenSelectAll.
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient
Imports DPTechnology.SecSystem
Imports BRIVORIO.KBMDAL.DataSets.Security

Namespace DataSets.Security

    Public Class tblApplicationsTableAdapter
        Inherits TableAdapterBase

        ''' <summary>
        ''' Stored only, never opened or closed here; the select-all, update, delete and insert
        ''' commands all use it.
        ''' </summary>
        Private m_Connection As SqlConnection

        ''' <summary>
        ''' Kept separately because Fill overwrites Adapter.SelectCommand, so this field is the only
        ''' remaining reference to the select-all command.
        ''' </summary>
        Private m_SelectAllCommand As SqlCommand

        Public Sub New(ByVal sqlConnection As SqlConnection)

            MyBase.New()
            Me.m_Connection = sqlConnection
            ' A temporary typed table supplies the name, so TableName matches the dataset's
            ' applications table; Fill checks incoming tables against this name.
            Dim table As New dsSecurity.tblApplicationDataTable
            Me.TableName = table.TableName
            table.Dispose()
            ' On by default, so Fill empties the target table and rows from earlier fills are
            ' dropped.
            Me.ClearBeforeFill = True
            ' Must come after TableName is set, because the table mapping is built from it.
            Me.InitializeAdapter()

        End Sub

#Region "TableAdapter Settings"

        Public Overrides Sub InitializeAdapter()

            'Tablemapping
            Dim dataMap As New DataTableMapping("Table", Me.TableName)

            ' Result columns with a leading underscore are renamed on fill, e.g. _Id lands in the
            ' dataset's Id column.
            With dataMap.ColumnMappings

                .Add("_Id", "Id")
                .Add("_Name", "Name")

            End With

            Me.Adapter.TableMappings.Add(dataMap)

            'command for getting everything
            Me.m_SelectAllCommand = New SqlCommand()

            With Me.m_SelectAllCommand

                .Connection = Me.m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Security.ApplicationGetAll()
                .UpdatedRowSource = UpdateRowSource.None

            End With

            ' The select-all command is the adapter's select until Fill replaces it.
            Me.Adapter.SelectCommand = m_SelectAllCommand

            'update command
            Me.Adapter.UpdateCommand = New SqlCommand()

            With Me.Adapter.UpdateCommand

                .Connection = Me.m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Security.ApplicationUpdate()

                ' Values come from the named column's current version in the row being saved; @Id
                ' is a 4-byte int and @Name an nvarchar of at most 50 characters.
                .Parameters.Add(New SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "Id", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Name", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, 0, 0, "Name", DataRowVersion.Current, Nothing))

                .UpdatedRowSource = UpdateRowSource.None

            End With

            'delete command
            Me.Adapter.DeleteCommand = New SqlCommand()

            With Me.Adapter.DeleteCommand

                .Connection = Me.m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Security.ApplicationDelete()

                ' Rows are deleted by Id alone.
                .Parameters.Add(New SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "Id", DataRowVersion.Current, Nothing))


                .UpdatedRowSource = UpdateRowSource.None

            End With

            'insert command
            Me.Adapter.InsertCommand = New SqlCommand()

            With Me.Adapter.InsertCommand()

                .Connection = Me.m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Security.ApplicationAdd()

                .Parameters.Add(New SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, 0, 0, "Id", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Name", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, 0, 0, "Name", DataRowVersion.Current, Nothing))

                ' Of the three save commands, only the insert asks for output parameters to be
                ' written back to the row.
                .UpdatedRowSource = UpdateRowSource.OutputParameters

            End With

        End Sub

        ''' <summary>
        '''     Fills a System.Data.DataTable
        ''' </summary>
        Public Overloads Function Fill(ByVal dataTable As DataTable, ByVal Id As Integer) As Integer

            ' A table whose name differs from the one captured in the constructor is rejected
            ' before any query is built.
            If Me.TableName <> dataTable.TableName Then

                Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")

            End If

            ' From here on, Adapter.SelectCommand is the by-id query rather than
            ' m_SelectAllCommand, until InitializeAdapter runs again.
            Me.Adapter.SelectCommand = New SqlCommand()

            With Me.Adapter.SelectCommand

                .Parameters.AddWithValue("@Id", Id)
                ' Unlike the other commands, this one takes its connection from
                ' Database.DataConnection instead of m_Connection.
                .Connection = Database.DataConnection.SQLConnection()
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Security.ApplicationgetById()

            End With

            ' With the default True, the table is emptied before FillThenSelectAll runs.
            If Me.ClearBeforeFill = True Then

                dataTable.Clear()

            End If

            ' FillThenSelectAll's result is returned to the caller unchanged.
            Dim returnValue As Integer = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)

            Return returnValue

        End Function



#End Region


    End Class

End Namespace
