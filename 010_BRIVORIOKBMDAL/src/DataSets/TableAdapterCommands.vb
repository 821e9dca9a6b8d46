Imports System.Data.SqlClient

Namespace DataSets
    ''' <summary>
    ''' The commands that the table adapters written after the generated ones share: a command on
    ''' SQL text from SQLProcedures, a parameter bound to a column, and a filtered fill that puts
    ''' the full-table select back afterwards through FillThenSelectAll, which the generated
    ''' adapters' FillBy methods call too.
    ''' </summary>
    Friend Module TableAdapterCommands

        Friend Function NewCommand(ByVal connection As SqlConnection, ByVal commandText As String, ByVal rowSource As UpdateRowSource, ByVal ParamArray parameters() As SqlParameter) As SqlCommand
            Dim command As New SqlCommand(commandText, connection)
            command.CommandType = CommandType.Text
            command.UpdatedRowSource = rowSource
            command.Parameters.AddRange(parameters)
            Return command
        End Function

        Friend Function ColumnParameter(ByVal name As String, ByVal type As SqlDbType, ByVal column As String, Optional ByVal version As DataRowVersion = DataRowVersion.Current) As SqlParameter
            Dim parameter As New SqlParameter(name, type)
            parameter.SourceColumn = column
            parameter.SourceVersion = version
            Return parameter
        End Function

        ''' <summary>
        ''' Fills dataTable with the rows of commandText; the table must be the adapter's own.
        ''' </summary>
        Friend Function FillBy(ByVal tableAdapter As TableAdapterBase, ByVal selectAll As SqlCommand, ByVal dataTable As DataTable, ByVal commandText As String, ByVal ParamArray parameters() As SqlParameter) As Integer
            If tableAdapter.TableName <> dataTable.TableName Then
                Throw New Exception("Invalid Table: expected type (" & tableAdapter.TableName & ").")
            End If
            tableAdapter.Adapter.SelectCommand = NewCommand(Database.DataConnection.SQLConnection, commandText, UpdateRowSource.None, parameters)
            If tableAdapter.ClearBeforeFill Then
                dataTable.Clear()
            End If
            Return FillThenSelectAll(tableAdapter.Adapter, dataTable, selectAll)
        End Function

        ''' <summary>
        ''' Fills dataTable through the adapter's current select command, then puts selectAll back as
        ''' its select command, also when the fill throws, so that later plain fills read all rows.
        ''' </summary>
        Friend Function FillThenSelectAll(ByVal adapter As SqlDataAdapter, ByVal dataTable As DataTable, ByVal selectAll As SqlCommand) As Integer
            Try
                Return adapter.Fill(dataTable)
            Finally
                adapter.SelectCommand = selectAll
            End Try
        End Function

    End Module
End Namespace
