Public Class AdoHelper

    '-----------------------------------------------------------------------------------------------------
    '---------- Create SQL SELECT Commands ---------------------------------------------------------------
    '-----------------------------------------------------------------------------------------------------

    Public Shared Function SelectAll(ByVal tablename As String) As String
        ' Returns the command text that selects all entries.
        '  from the given table.
        Return String.Format(
            "SELECT * FROM [{0}]",
            tablename)
    End Function

    Public Shared Function SelectAllByIds(ByVal tablename As String, _
                                          ByVal targetColumn As String, _
                                          ByVal targetValues As IEnumerable(Of String)) _
                                          As String
        Dim labels As IEnumerable(Of String) =
            From x In targetValues
            Let label = String.Format("'{0}'", EscapeValue(x))
            Select label
        Dim joinedLabels As String = String.Join(",", labels.ToArray())
        ' Returns the command text that selects all entries of the given
        ' table matching one of the given values for column targetColumn.
        Return String.Format(
            "SELECT * FROM [{0}] WHERE {1} IN ({2})",
            tablename, targetColumn, joinedLabels)
    End Function

    Public Shared Function DeleteAllByIds(ByVal tablename As String, _
                                          ByVal targetColumn As String, _
                                          ByVal targetValues As IEnumerable(Of String)) _
                                          As String
        Dim labels As IEnumerable(Of String) =
            From x In targetValues
            Let label = String.Format("'{0}'", EscapeValue(x))
            Select label
        Dim joinedLabels As String = String.Join(",", labels.ToArray())
        ' Returns the command text that deletes all entries of the given
        ' table matching one of the given values for column targetColumn.
        Return String.Format(
            "DELETE * FROM [{0}] WHERE {1} IN ({2})",
            tablename, targetColumn, joinedLabels)
    End Function

    Public Shared Function SelectSingleColumnByIds(ByVal tablename As String, _
                                                   ByVal singleColumnName As String, _
                                                   ByVal targetColumn As String, _
                                                   ByVal targetValues As IEnumerable(Of String)) _
                                                   As String
        Dim labels As IEnumerable(Of String) =
            From x In targetValues
            Let label = String.Format("'{0}'", EscapeValue(x))
            Select label
        Dim joinedLabels As String = String.Join(",", labels.ToArray())
        ' Returns the command text that selects the values of only
        ' singleColumn, from the rows of the given table that target
        ' column values with one of the given values.
        Return String.Format(
            "SELECT {0} FROM [{1}] WHERE {2} IN ({3})",
            singleColumnName, tablename, targetColumn, joinedLabels)
    End Function

    ''' <summary>
    ''' Both names are bracketed here, so names with spaces work, and only the id value is
    ''' escaped.
    ''' </summary>
    Public Shared Function SelectById(ByVal tablename As String, _
                                      ByVal targetColumnName As String, _
                                      ByVal targetId As String) _
                                      As String
        ' Returns the command text that selects the entries of the given
        '  table of the database with the given id (targetColumnName must
        '  be a primary key). The id is escaped, so that
        '  the command can be used with OleDbCommand.
        Return String.Format(
              "SELECT * FROM [{0}] WHERE [{1}] = '{2}'", _
              tablename, targetColumnName, EscapeValue(targetId))
    End Function

    Public Shared Function SelectTotalCount(ByVal tablename As String) As String
        ' Returns the command text that returns the number of table
        '  entries in the given table.
        Return String.Format(
              "SELECT COUNT(*) FROM [{0}]", tablename)
    End Function

    Public Shared Function SelectCountById(ByVal tablename As String, _
                                           ByVal targetColumnName As String, _
                                           ByVal targetValue As String) As String
        ' Returns the command text that returns the number of entries in the
        '  given table the given value for the given column in column
        '  targetColumnName
        Return String.Format(
              "SELECT COUNT(*) FROM [{0}] WHERE [{1}] = '{2}'", _
              tablename, targetColumnName, EscapeValue(targetValue))
    End Function

    Private Shared Function EscapeValue(ByVal value As String) As String
        ' Doubles single quotes so that a value can be placed inside a quoted SQL literal.
        Return If(value, String.Empty).Replace("'", "''")
    End Function
    '-----------------------------------------------------------------------------------------------------
    '---------- End SQL SELECT Commands ------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------------------


    '-----------------------------------------------------------------------------------------------------
    '---------- Data Retrieval ---------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------------------

    Public Shared Function GetColumnsList(ByVal tablename As String, ByVal connection As OleDb.OleDbConnection) As List(Of String)
        If connection IsNot Nothing AndAlso connection.State <> ConnectionState.Open Then connection.Open()
        ' A Nothing connection returns Nothing, but a missing schema table returns an empty
        ' list, so callers must handle both.
        If connection Is Nothing Then Return Nothing
        ' The restrictions are catalog, schema, table and column, so only the table name
        ' filters the result.
        Dim columns As DataTable = connection.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tablename, Nothing})
        Dim columnsList = New List(Of String)
        If columns Is Nothing Then Return columnsList
        For Each row As DataRow In columns.Rows
            columnsList.Add(row("COLUMN_NAME").ToString)
        Next
        Return columnsList
    End Function

    Public Shared Function GetTablesList(ByVal connection As OleDb.OleDbConnection) As List(Of String)
        If connection IsNot Nothing AndAlso connection.State <> ConnectionState.Open Then connection.Open()
        If connection Is Nothing Then Return Nothing
        ' The fourth restriction is the table type, and "TABLE" leaves out views and system
        ' tables.
        Dim tables As DataTable = connection.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
        Dim tablesList = New List(Of String)
        If tables Is Nothing Then Return tablesList
        For Each row As DataRow In tables.Rows
            tablesList.Add(row("TABLE_NAME").ToString)
        Next
        Return tablesList
    End Function

    Public Shared Function FillTable(ByVal tableName As String, _
                                     ByVal connection As OleDb.OleDbConnection, _
                                     ByVal commandText As String) As DataSet

        ' String.Format with no arguments still parses braces, so commandText must contain no
        ' single braces, and a doubled brace becomes a single one.
        Dim command As String = String.Format(commandText)

        ' The connection is opened only when it is Closed and left open afterwards, so it
        ' stays open for later calls on the shared connection.
        If connection IsNot Nothing AndAlso connection.State = ConnectionState.Closed Then connection.Open()
        Dim ds As DataSet = New DataSet
        Using da As New OleDb.OleDbDataAdapter(command, connection)
            da.Fill(ds, tableName)
        End Using

        Return ds
    End Function

    Public Shared Function DeleteItemFromTable(ByVal tableName As String, _
                                     ByVal connection As OleDb.OleDbConnection, relatedColumnId As String, relatedColumnValues() As String) As DataSet

        If connection IsNot Nothing AndAlso connection.State = ConnectionState.Closed Then connection.Open()
        Dim ds As DataSet = New DataSet

        Using da As New OleDb.OleDbDataAdapter(Command(), connection)
            For Each obj As String In relatedColumnValues
                ' Each value runs its own DELETE, so the values before a failing one are
                ' already deleted. The table and column names are bracketed here.
                Using comm = New OleDb.OleDbCommand(String.Format("DELETE * FROM [{0}] WHERE [{1}]='{2}'", tableName, relatedColumnId, EscapeValue(obj)), connection)
                    comm.ExecuteNonQuery()
                End Using
            Next
        End Using

        ' Nothing fills this DataSet, so it is always returned empty.
        Return ds
    End Function

    ''' <summary>
    ''' Creates a list of database entries for one table.
    ''' </summary>
    ''' <typeparam name="T">Type of the database entries, must implement DataItem to use ORDER BY clause.</typeparam>
    ''' <param name="tableName">Target table name.</param>
    ''' <param name="connection">Database connection.</param>
    ''' <param name="commandText">Command to fetch the entries for the target table.</param>
    ''' <param name="processor">Function to create DataItems from the rows returned from the command.</param>
    ''' <returns>Enumerable of type T of notify database entries.</returns>
    ''' <remarks>No caching ist done. Use cached entries where possible.</remarks>
    Public Shared Function FillTable(Of T As DataItem)(ByVal tableName As String, _
                                                       ByVal connection As OleDb.OleDbConnection, _
                                                       ByVal commandText As String, _
                                                       ByVal processor As Func(Of DataRow, T)) _
                                                       As IEnumerable(Of T)
        Dim command As String = String.Format(commandText)

        If connection IsNot Nothing AndAlso connection.State = ConnectionState.Closed Then connection.Open()
        Dim ds As DataSet = New DataSet
        Using da As New OleDb.OleDbDataAdapter(command, connection)
            da.Fill(ds, tableName)
        End Using

        ' The query is lazy, so processor runs again each time the result is enumerated.
        ' Ordering reads the row's Description column, so the table must have one.
        Dim qUnsorted = From row In ds.Tables(tableName).Rows
                 Let item As T = processor(row)
                 Order By row("Description")
                 Select item

        Return qUnsorted
    End Function

    Public Shared Function FillLinkTable(Of T As DataItem)(ByVal tableName As String, _
                                                      ByVal connection As OleDb.OleDbConnection, _
                                                      ByVal commandText As String, _
                                                      ByVal processor As Func(Of DataRow, T)) _
                                                      As IEnumerable(Of T)

        Dim command As String = String.Format(commandText)

        If connection IsNot Nothing AndAlso connection.State = ConnectionState.Closed Then connection.Open()
        Dim ds As DataSet = New DataSet

        Using da As New OleDb.OleDbDataAdapter(command, connection)
            da.Fill(ds, tableName)
        End Using

        ' The ordering is the same as in FillTable, so link tables also need a Description
        ' column.
        Dim qUnsorted = From row In ds.Tables(tableName).Rows
                 Let item As T = processor(row)
                 Order By row("Description")
                 Select item

        Return qUnsorted
    End Function

    ''' <summary>
    ''' commandCreator receives (tableName, targetColumnName, targetValue), which matches
    ''' SelectById and SelectCountById.
    ''' </summary>
    Public Shared Function GetElement(Of T)(ByVal tableName As String, _
                                      ByVal targetColumnName As String, _
                                      ByVal targetValue As String, _
                                      ByVal connection As OleDb.OleDbConnection, _
                                      ByVal commandCreator As Func(Of String, String, String, String), _
                                      ByVal processor As Func(Of DataRow, T)) As T
        Dim element As T = Nothing
        Dim command As String = commandCreator.Invoke(tableName, targetColumnName, targetValue)
        If connection IsNot Nothing AndAlso connection.State = ConnectionState.Closed Then connection.Open()
        Dim ds As DataSet = New DataSet
        Using da As New OleDb.OleDbDataAdapter(command, connection)
            da.Fill(ds, tableName)
        End Using
        ' When no rows match, the result is Nothing (the default of T). When several match,
        ' only the first is used.
        If ds.Tables(tableName).Rows.Count > 0 Then
            element = processor.Invoke(ds.Tables(tableName).Rows(0))
        End If
        Return element
    End Function

    Public Shared Function GetCount(ByVal tableName As String, _
                                      ByVal commandText As String, _
                                      ByVal connection As OleDb.OleDbConnection) As Integer
        If connection IsNot Nothing AndAlso connection.State = ConnectionState.Closed Then connection.Open()

        Dim command As New OleDb.OleDbCommand(commandText, connection)
        Dim countResult As Object
        Dim count As Integer = 0
        ' ExecuteScalar returns the first column of the first row, which for the COUNT(*)
        ' queries above is the row count.
        countResult = command.ExecuteScalar
        count = CType(countResult, Integer)

        Return count
    End Function


    '-----------------------------------------------------------------------------------------------------
    '---------- End Data Retrieval -----------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------------------


    '-----------------------------------------------------------------------------------------------------
    '---------- Data Update ------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------------------

    Public Shared Sub UpdateDatabase(ByVal dataset As DataSet, _
                                     ByVal connection As OleDb.OleDbConnection, _
                                     ByVal notifier As ITaskNotify)
        ' An OleDbException ends the loop and is rethrown, so tables written before it stay
        ' updated and the caller sees the error.
        Try
            Dim progress As Integer = 0
            ' There is one step per table plus one for completion. For 3 tables, TaskCount is
            ' 4, the loop reports 1 to 3, and the final call reports 4.
            If notifier IsNot Nothing Then notifier.TaskCount = dataset.Tables.Count + 1
            For Each tableChanges As DataTable In dataset.Tables
                Using da As New OleDb.OleDbDataAdapter
                    ' AddWithKey loads the primary key so that the command builder can
                    ' generate UPDATE and DELETE commands that match rows by key.
                    da.MissingSchemaAction = MissingSchemaAction.AddWithKey
                    da.SelectCommand = New OleDb.OleDbCommand(String.Format("SELECT * FROM [{0}]", tableChanges.TableName), connection)
                    ' Creating the builder attaches it to the adapter, which then gets its
                    ' insert, update and delete commands from the SELECT, even though cb is
                    ' never read.
                    Dim cb As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(da)
                    ' Update writes only rows whose RowState is not Unchanged, one table at a
                    ' time with no transaction.
                    da.Update(tableChanges)
                    progress += 1
                    If notifier IsNot Nothing Then
                        notifier.ReportProgress(progress, My.Resources.ImportingData)
                    End If
                End Using
            Next
            If notifier IsNot Nothing Then notifier.ReportProgress(notifier.TaskCount, My.Resources.ImportComplete)
        Catch ex As OleDb.OleDbException
            Throw
        End Try
    End Sub

End Class
