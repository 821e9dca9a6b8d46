Imports System.IO
Imports BRIVORIO.TALRINIX.IxriRia
Imports System.Data.OleDb
Imports System.ComponentModel
Namespace Methods
''' <summary>
''' This method contains function to operate on the main DalvoVia Database
''' </summary>
''' <remarks>Edited from CompactDatabase from SamplesCS.dll</remarks>
Public Class DatabaseTools

    ''' <summary>
    ''' Updates the databases.
    ''' </summary>
    ''' <param name="mainDataset">The main dataset.</param>
    ''' <param name="connection">The connection.</param>
    ''' <param name="setTaskCount">if set to <c>true</c> [set task count].</param>
    Public Shared Sub UpdateDatabases(ByVal mainDataset As DataSet, ByVal connection As OleDbConnection, ByVal worker As ITaskNotify, ByVal message As String, Optional ByVal setTaskCount As Boolean = True)
        ' Writes every table that has pending changes through UpdateDatabase, in the order the
        ' tables sit in the dataset. Exceptions are passed on to the caller.
        Try
            If mainDataset Is Nothing Or connection Is Nothing Then
                Throw New ArgumentNullException("Dataset")
            End If
            If connection Is Nothing Then
                Throw New ArgumentNullException("Connection")
            End If
            If mainDataset.HasChanges Then
                ' The connection is opened here when closed and is left open afterwards.
                If connection.State = ConnectionState.Closed Then
                    connection.Open()
                End If

                Dim datatableCount As Integer = 0
                Dim tableNumber As Integer = mainDataset.Tables.Count

                Dim rowCount As Integer = 0
                Dim rowIndex As Integer = 0
                ' The task count is the total of all rows, changed or not. For example, 3 changed
                ' rows out of 200 report progress up to 3 of 200.
                If setTaskCount Then
                    For Each DTable As DataTable In mainDataset.Tables
                        If DTable IsNot Nothing Then
                            rowCount += DTable.Rows.Count
                        End If
                    Next
                    If worker IsNot Nothing Then
                        worker.TaskCount = rowCount
                    End If
                Else
                    ' Without a reset, numbering continues from the worker's index so several
                    ' calls share one progress run. This branch needs a non-null worker.
                    rowIndex = worker.CurrentIndex
                End If

                For Each DTable As DataTable In mainDataset.Tables
                    If DTable.GetChanges IsNot Nothing Then
                        UpdateDatabase(DTable, worker, rowCount, rowIndex, connection, message)
                        datatableCount += 1
                    End If
                Next
            End If
        Catch ex As Exception
            Throw
        End Try


    End Sub

    Public Shared Sub ResetDatabase()
        ' Overwrites the user's database with the shipped template, discarding the user's edits.
        ' Errors are shown in a message box rather than thrown.
        Try

            Dim destinationPath As String = EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.UserDatabases)
            ' The user copy has a different file name from the template it is copied from.
            Dim soureFileName As String = "UDalvoVia-EDM.mdb"
            Dim destinationFileName As String = destinationPath + "\\" + soureFileName

            ' File.Copy with overwrite refuses a read-only destination, so the flag is cleared
            ' first.
            If File.Exists((destinationFileName)) Then
                Dim fi As New FileInfo(destinationFileName)
                If CBool(fi.Attributes And FileAttributes.ReadOnly) Then
                    fi.Attributes = fi.Attributes And Not FileAttributes.ReadOnly
                End If
            End If

            Dim sourceFolder As String = EspritInfo.GetAppDataPath(EspritInfo.ESPRITDataPaths.TechnologyFolder)
            Dim sourcePath As String = sourceFolder & "\DalvoVia\CYBERIO\"

            File.Copy(sourcePath + "\DalvoVia-EDM.mdb", destinationFileName, True)

        Catch ex As Exception
            MessageBox.Show(My.Resources.DatabaseCopyError, My.Resources.DalvoViaMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Public Sub RepairDatabase(ByVal dName As String, ByVal connection As OleDbConnection)
        CompactDatabase(dName)
    End Sub

#Region "Database Submit Updates"
    ''' <summary>
    ''' Inits the hashtable referencing the tree of relations between tables' Ids.
    ''' </summary>
    ''' <returns>The hashtable containing the tree of relations of the table's Ids.</returns>
    Private Shared Function InitRKHashtable() As Hashtable
        ' Maps each table to the columns that reference its parent in the Machines to Cuts chain.
        ' Every table written through UpdateDatabase needs an entry here. For an unknown name the
        ' lookup gives Nothing, AddRange throws, and that table's write ends with that error.
        Dim hash As New Hashtable
        With hash
            .Add("Machines", New String() {})
            .Add("Workpiece", New String() {"MachineId"})
            .Add("Wires", New String() {"WorkpieceMaterialId", "WorkpieceId"})
            .Add("PieceHeight", New String() {"WireId"})
            .Add("Tolerance", New String() {"PieceHeightId"})
            .Add("TechnologyPriority", New String() {"ToleranceId"})
            .Add("TaperAngle", New String() {"TechnologyPriorityId"})
            .Add("Variocut", New String() {"TaperAngleId"})
            .Add("SandBlast", New String() {"VariocutId"})
            .Add("NozzleType", New String() {"SandBlastId"})
            .Add("FormTolerance", New String() {"NozzleTypeId"})
            .Add("CutSettings", New String() {"FormToleranceId"})
            .Add("Cuts", New String() {"CutSettingsId"})
        End With
        Return hash
    End Function

    ''' <summary>
    ''' Inits the hashtable referencing each table Id attribute.
    ''' </summary>
    ''' <returns>The hashtable containing the table's Id attribute.</returns>
    Private Shared Function InitIDHashtable() As Hashtable
        ' Maps each table to its key column, which updates never overwrite.
        Dim hash As New Hashtable
        With hash
            .Add("Machines", "Id")
            .Add("Workpiece", "Id")
            .Add("Wires", "Id")
            .Add("PieceHeight", "Id")
            .Add("Tolerance", "Id")
            .Add("TechnologyPriority", "Id")
            .Add("TaperAngle", "Id")
            .Add("Variocut", "Id")
            .Add("SandBlast", "Id")
            .Add("NozzleType", "Id")
            .Add("FormTolerance", "Id")
            .Add("CutSettings", "Id")
            .Add("Cuts", "Id")
        End With
        Return hash
    End Function

    ''' <summary>
    ''' Creates the data adapter select command for db update.
    ''' </summary>
    ''' <param name="dt">The data adapter table.</param>
    ''' <param name="MyConn">The connection.</param>
    ''' <returns>The select command.</returns>
    Private Shared Function CreateDataAdapterSelectCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
        Dim sqlSelect As String = BuildSelectCommandString(dt)
        Return New OleDbCommand(sqlSelect, MyConn)
    End Function

    ''' <summary>
    ''' Creates the data adapter update command for db update.
    ''' </summary>
    ''' <param name="dt">The data table to update.</param>
    ''' <param name="MyConn">The connection.</param>
    ''' <returns>The update command.</returns>
    Private Shared Function CreateDataAdapterUpdateCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
        Dim sqlUpdate As String = BuildUpdateCommandString(dt)
        Return New OleDbCommand(sqlUpdate, MyConn)
    End Function

    ''' <summary>
    ''' Creates the data adapter delete command for db update.
    ''' </summary>
    ''' <param name="dt">The data table.</param>
    ''' <param name="MyConn">The connection.</param>
    ''' <returns>The delete command.</returns>
    Private Shared Function CreateDataAdapterDeleteCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
        Dim sqlDelete As String = BuildDeleteCommandString(dt)
        Return New OleDbCommand(sqlDelete, MyConn)
    End Function

    ''' <summary>
    ''' Creates the data adapter insert command for db update.
    ''' </summary>
    ''' <param name="dt">The data table.</param>
    ''' <param name="MyConn">The connection.</param>
    ''' <returns>The insert command.</returns>
    Private Shared Function CreateDataAdapterInsertCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
        Dim sqlInsert As String = BuildInsertCommandString(dt)
        Return New OleDbCommand(sqlInsert, MyConn)
    End Function

    ''' <summary>
    ''' Builds the command text for the insertion database query.
    ''' </summary>
    ''' <param name="dt">The data table.</param>
    ''' <returns>The insert command text.</returns>
    Private Shared Function BuildInsertCommandString(ByVal dt As DataTable) As String
        ' Parameters are positional, so SubmitInsert must add the values in this same column
        ' order. For example, columns Id and Name on table T give "INSERT INTO [T] ([Id], [Name])
        ' VALUES (?, ?)".
        Dim idx As Integer
        Dim columncount As Integer
        Dim sqlInsert As String = "INSERT INTO [" & dt.TableName & "] "
        Dim columns As String = ""
        Dim parameters As String = ""

        idx = 0
        columncount = dt.Columns.Count
        For Each col As DataColumn In dt.Columns
            If idx < columncount - 1 Then
                columns &= "[" & col.ColumnName & "], "
            Else
                columns &= "[" & col.ColumnName & "]"
            End If
            idx += 1
        Next

        idx = 0
        For Each col As DataColumn In dt.Columns
            If idx < columncount - 1 Then
                parameters &= "?, "
            Else
                parameters &= "?"
            End If
            idx += 1
        Next

        columns = "(" & columns & ")"
        parameters = "(" & parameters & ")"
        sqlInsert = sqlInsert & columns & " VALUES " & parameters
        Return sqlInsert
    End Function

    ''' <summary>
    ''' Builds the command text for the delete database query.
    ''' </summary>
    ''' <param name="dt">The data table.</param>
    ''' <returns>The delete command text.</returns>
    Private Shared Function BuildDeleteCommandString(ByVal dt As DataTable) As String
        ' Every column also matches when the stored value is NULL. There is one ? per column,
        ' filled by SubmitDelete with the original values in column order.
        Dim idx As Integer
        Dim columncount As Integer
        Dim sqlDelete As String = "DELETE FROM [" & dt.TableName & "] WHERE ("
        Dim whereQuery As String = ""
        Dim parameters As String = ""

        idx = 0
        columncount = dt.Columns.Count
        For Each col As DataColumn In dt.Columns
            If idx = columncount - 1 Then
                whereQuery &= "(([" & col.ColumnName & "]=?) OR ([" & col.ColumnName & "] IS NULL))"
            Else
                whereQuery &= "(([" & col.ColumnName & "]=?) OR ([" & col.ColumnName & "] IS NULL)) AND "
            End If
            idx += 1
        Next
        sqlDelete = sqlDelete + whereQuery + ")"
        Return sqlDelete
    End Function

    ''' <summary>
    ''' Builds the command text for the selection database query.
    ''' </summary>
    ''' <param name="dt">The data table.</param>
    ''' <returns>The selection command text.</returns>
    Private Shared Function BuildSelectCommandString(ByVal dt As DataTable) As String
        ' Matches every column exactly, with one ? per column.
        Dim idx As Integer
        Dim columncount As Integer
        Dim sqlDelete As String = "SELECT * FROM [" & dt.TableName & "] WHERE ("
        Dim whereQuery As String = ""
        Dim parameters As String = ""

        idx = 0
        columncount = dt.Columns.Count
        For Each col As DataColumn In dt.Columns
            If idx = columncount - 1 Then
                whereQuery &= "([" & col.ColumnName & "]= ?)"
            Else
                whereQuery &= "([" & col.ColumnName & "]= ?) AND "
            End If
            idx += 1
        Next
        sqlDelete = sqlDelete + whereQuery + ")"
        Return sqlDelete
    End Function

    ''' <summary>
    ''' Builds the command text for the update query.
    ''' </summary>
    ''' <param name="dt">The data table.</param>
    ''' <returns>The update command text.</returns>
    Private Shared Function BuildUpdateCommandString(ByVal dt As DataTable) As String
        ' SET lists every column except the key and the parent references, so an update never
        ' re-keys a row or moves it to another parent. WHERE matches the row's original values in
        ' every column.
        Dim idx As Integer
        Dim columncount As Integer
        Dim sqlUpdate As String = "UPDATE [" & dt.TableName & "] SET "
        Dim updateQuery As String = ""
        Dim whereQuery As String = ""
        Dim idtables As Hashtable
        Dim reftables As Hashtable
        idx = 0
        columncount = dt.Columns.Count
        idtables = InitIDHashtable()
        reftables = InitRKHashtable()
        Dim removeIDColumnNames As New List(Of String)
        removeIDColumnNames.AddRange(CType(reftables(dt.TableName), String()))
        For Each col As DataColumn In dt.Columns
            If col.ColumnName <> idtables(dt.TableName) And Not removeIDColumnNames.Contains(col.ColumnName) Then
                If idx < columncount - 1 Then
                    updateQuery &= "[" & col.ColumnName & "] = ?, "
                Else
                    updateQuery &= "[" & col.ColumnName & "] = ?"
                End If
                idx += 1
            Else
                idx += 1
            End If
        Next
        If updateQuery.EndsWith(", ") Then
            updateQuery = updateQuery.Substring(0, updateQuery.Length - 2)
        End If

        ' SQL NULL never equals NULL, so each column's test also accepts NULL on both sides. That
        ' uses two ? per column: for three columns A, B, C the WHERE clause takes six parameters,
        ' bound after the SET parameters.
        idx = 0
        For Each col As DataColumn In dt.Columns
            If idx = 0 Then
                whereQuery &= "([" & col.ColumnName & "] = ? OR (([" & col.ColumnName & "] IS NULL ) AND (? IS NULL )))"
            Else
                whereQuery &= " AND (((? IS NULL )AND ( [" & col.ColumnName & "] IS NULL)) OR ([" & col.ColumnName & "]= ?))"
            End If
            idx += 1
        Next
        sqlUpdate = sqlUpdate & updateQuery & " WHERE " & whereQuery
        Return sqlUpdate
    End Function

    ''' <summary>
    ''' Checks the validity of a row related to a data table.
    ''' </summary>
    ''' <param name="dtsource">The data table.</param>
    ''' <param name="dr">The data table's row.</param>
    ''' <returns>True if valid, False otherwise.</returns>
    Private Shared Function CheckRowValidity(ByVal dtsource As DataTable, ByVal dr As DataRow) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Open the database and compact it in order to minimize its size.
    ''' </summary>
    ''' <param name="filePath">Name of the database file.</param>
    ''' <returns>True if the compaction succeded, False otherwise.</returns>   
    ''' <remarks>Method taken from CompactDatabase of SamplesCS.dll</remarks>
    Public Shared Function CompactDatabase(ByVal filePath As String)
        ' DAO cannot compact a file onto itself, so it writes a compacted copy beside the original
        ' and then swaps it in. No other connection may hold the file open while this runs. Errors
        ' give False.
        Try
            Dim compactFile As String
            Dim fi As FileInfo
            Dim eng As dao.DBEngine

            If String.IsNullOrEmpty(filePath) Then Throw New ArgumentNullException("DatabaseFilePath")

            fi = New FileInfo(filePath)

            compactFile = Path.Combine(fi.Directory.FullName, "tempTalvevioCompacted.mdb")

            ' DAO's CompactDatabase fails when the destination already exists, so a temp file left
            ' by an earlier run is removed first.
            If File.Exists(compactFile) Then
                File.Delete(compactFile)
            End If

            If fi.Exists Then
                eng = New dao.DBEngine
                eng.CompactDatabase(fi.FullName, compactFile)
            End If

            ' The original is deleted only once a compacted copy exists, so a compaction that
            ' produced nothing leaves the original file in place.
            If File.Exists(compactFile) Then
                File.Delete(fi.FullName)
                File.Move(compactFile, fi.FullName)
            End If
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Updates the table depending on its state (Add, Modified or delete state)
    ''' </summary>
    ''' <param name="dtSource">The data table.</param>
    ''' <param name="connection">The connection.</param>
    Private Shared Function UpdateDatabase(ByVal dtSource As DataTable, ByVal worker As ITaskNotify, ByVal rCount As Integer, ByRef rIndex As Integer, ByVal connection As OleDbConnection, ByVal message As String) As Hashtable
        Dim retval As Integer
        Dim columncount As Integer = dtSource.Columns.Count
        Dim htSourceTargetIdMatching As New Hashtable
        ' Any exception ends this table's pass and reaches the caller. Rows accepted before it stay accepted,
        ' and the remaining rows stay pending. rIndex is ByRef so the caller's counter carries
        ' over to the next table.
        Try

            Using dataAdapter As New OleDbDataAdapter
                dataAdapter.SelectCommand = CreateDataAdapterSelectCommand(dtSource, connection)
                dataAdapter.UpdateCommand = CreateDataAdapterUpdateCommand(dtSource, connection)
                dataAdapter.DeleteCommand = CreateDataAdapterDeleteCommand(dtSource, connection)
                dataAdapter.InsertCommand = CreateDataAdapterInsertCommand(dtSource, connection)

                'Submiting inserted or modified or deleted rows in the database.
                Dim rowState As DataViewRowState = DataViewRowState.Added Or DataViewRowState.Deleted Or DataViewRowState.ModifiedOriginal
                Dim rowCount As Integer = dtSource.Select("", "", rowState).Length
                For Each dr As DataRow In dtSource.Select("", "", rowState)
                    retval = 0
                    Select Case dr.RowState
                        Case DataRowState.Added
                            If CheckRowValidity(dtSource, dr) Then
                                ' Rows whose first column holds the blank placeholder text are not
                                ' sent to the database.
                                If dr(dr.Table.Columns(0).ColumnName).ToString <> "[----- blank -----]" Then
                                    retval = SubmitInsert(dtSource, dr, dataAdapter.InsertCommand)
                                End If
                            Else
                                retval = 0
                            End If
                        Case DataRowState.Deleted
                            retval = SubmitDelete(dtSource, dr, dataAdapter.DeleteCommand)
                        Case DataRowState.Modified
                            retval = SubmitUpdate(dtSource, dr, dataAdapter.UpdateCommand)
                    End Select
                    ' Only a count of exactly one accepts the row. On any other count the row
                    ' keeps its pending state with a RowError, so a later pass can retry it.
                    ' AcceptChanges on a deleted row removes it from the table.
                    If retval = 1 Then
                        dr.AcceptChanges()
                        If worker IsNot Nothing Then
                            worker.ReportProgress(rIndex, message)
                            worker.CurrentIndex += 1
                        End If
                        rIndex += 1
                    Else
                        dr.RowError = "Update attempt failed"
                    End If
                Next
            End Using
        Catch ex As Exception
            Throw
        End Try

        Return htSourceTargetIdMatching
    End Function

    ''' <summary>
    ''' Submits the updated data table's row into the database table.
    ''' </summary>
    ''' <param name="dt">The data table.</param>
    ''' <param name="row">The data table's row to update.</param>
    ''' <param name="cmd">The SQL update command.</param>
    ''' <returns>True if the command succeded, False otherwise.</returns>
    Public Shared Function SubmitUpdate(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDbCommand) As Integer
        ' SET new values
        Dim idtables As Hashtable
        ' Parameter order must mirror BuildUpdateCommandString because OleDb binds by position and
        ' ignores the _New, _Orig1 and _Orig2 names: first the SET values in column order, then
        ' two originals per column.
        Dim reftables As Hashtable
        idtables = InitIDHashtable()
        reftables = InitRKHashtable()
        cmd.Parameters.Clear()
        Dim params As OleDbParameterCollection = cmd.Parameters
        Dim removeIDColumnNames As New List(Of String)
        removeIDColumnNames.AddRange(CType(reftables(dt.TableName), String()))
        For Each col As DataColumn In dt.Columns
            If col.ColumnName <> idtables(dt.TableName) And Not removeIDColumnNames.Contains(col.ColumnName) Then
                params.AddWithValue(col.ColumnName & "_New", row(col.ColumnName, DataRowVersion.Current))
            End If
        Next
        'WHERE original values, even if IsNull (checks all columns) 
        For Each col As DataColumn In dt.Columns
            ' Both copies carry the same original value because the WHERE clause names each column
            ' twice, so their order inside a clause does not matter. The returned count is 0 when
            ' no stored row still holds the original values.
            params.AddWithValue(col.ColumnName & "_Orig1", row(col.ColumnName, DataRowVersion.Original))
            params.AddWithValue(col.ColumnName & "_Orig2", row(col.ColumnName, DataRowVersion.Original))
        Next
        Return cmd.ExecuteNonQuery
    End Function

    ''' <summary>
    ''' Submits the updated data table's row into the database table.
    ''' </summary>
    ''' <param name="dt">The data table.</param>
    ''' <param name="row">The data table's row to insert.</param>
    ''' <param name="cmd">The SQL insert command.</param>
    ''' <returns>True if the command succeded, False otherwise.</returns>
    Private Shared Function SubmitInsert(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDbCommand) As Integer
        ' Added rows have no Original version, so the current values are bound.
        cmd.Parameters.Clear()
        Dim params As OleDbParameterCollection = cmd.Parameters
        For Each col As DataColumn In dt.Columns
            params.AddWithValue(col.ColumnName, row(col.ColumnName))
        Next
        Return cmd.ExecuteNonQuery
    End Function

    ''' <summary>
    ''' Submits the deleted data table's row into the database table.
    ''' </summary>
    ''' <param name="dt">The data table.</param>
    ''' <param name="row">The data table's row to delete.</param>
    ''' <param name="cmd">The SQL delete command.</param>
    ''' <returns>True if the command succeded, False otherwise.</returns>
    Private Shared Function SubmitDelete(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDbCommand) As Integer
        cmd.Parameters.Clear()
        Dim params As OleDbParameterCollection = cmd.Parameters
        For Each col As DataColumn In dt.Columns
            ' A deleted row exposes only its Original version; reading its current values would
            ' throw.
            params.AddWithValue(col.ColumnName, row(col.ColumnName, DataRowVersion.Original))
        Next
        Return cmd.ExecuteNonQuery
    End Function

#End Region

#Region "Machine Parameters Dependencies DBrequest"
    ' Return a WHERE command
    Private Shared Function GetWhereCommand(ByVal table As String, ByVal columnId As String, ByVal relColumnId As String, ByVal relColumnValue As String)
        ' Single quotes are doubled so the value stays inside its SQL literal, e.g. a'b becomes
        ' 'a''b'. Table and column names are inserted as given.
        Dim safeValue As String = If(relColumnValue Is Nothing, Nothing, relColumnValue.Replace("'", "''"))
        Return String.Format("SELECT {0} FROM [{1}] WHERE {2}='{3}'", columnId, table, relColumnId, safeValue)
    End Function

    Private Shared Function GetWhereInCommand(ByVal table As String, ByVal columnId As String, ByVal relColumnId As String, ByVal relColumnValue As String())
        Return String.Format("SELECT {0} FROM [{1}] WHERE {2} IN ({3})", columnId, table, relColumnId, String.Join("'", relColumnValue))
    End Function

    Private Shared Function GetIdListFromRows(ByVal table As DataTable, ByVal columnName As String) As List(Of String)
        ' A missing or empty table yields an empty list rather than Nothing, so the next level
        ' down can still be queried.
        If Not table Is Nothing AndAlso table.Rows.Count > 0 Then
            Dim retList As New List(Of String)
            For Each dr As DataRow In table.Rows
                retList.Add(dr(columnName))
            Next
            Return retList
        Else
            Return New List(Of String)
        End If

    End Function

    ''' <summary>
    ''' This function gets the list of all datasets with their dependencies related to a given machine
    ''' </summary>
    ''' <param name="machineId">The identifier of the machine from which we want to retrieve the dependencies</param>
    ''' <param name="conn">The connection to the database</param>
    ''' <returns>A list of datasets</returns>
    Public Shared Function GetMachineDatasetDependenciesList(ByVal machineId As String, ByVal conn As OleDbConnection) As List(Of DataSet)
        Dim retList As New List(Of DataSet)
        Dim wiresData As DataSet
        Dim pieceData As DataSet
        Dim toleranceData As DataSet
        Dim technologyPriorityData As DataSet
        Dim taperAngleData As DataSet
        Dim variocutData As DataSet
        Dim sandBlastData As DataSet
        Dim nozzleTypeData As DataSet
        Dim formToleranceData As DataSet
        Dim cutSettingsData As DataSet
        Dim cutsData As DataSet

        ' Walks the chain one level at a time, and each query is keyed on the Ids found at the
        ' level above.
        Dim machineDataset As DataSet = AdoHelper.FillTable("Machines", conn, GetWhereCommand("Machines", "Id", "Id", machineId))
        Dim workpieceData As DataSet = AdoHelper.FillTable("Workpiece", conn, GetWhereCommand("Workpiece", "Id", "MachineId", machineId))
        wiresData = AdoHelper.FillTable("Wires", conn, AdoHelper.SelectSingleColumnByIds("Wires", "Id", "WorkpieceId", GetIdListFromRows(workpieceData.Tables("Workpiece"), "Id")))
        pieceData = AdoHelper.FillTable("PieceHeight", conn, AdoHelper.SelectSingleColumnByIds("PieceHeight", "Id", "WireId", GetIdListFromRows(wiresData.Tables("Wires"), "Id")))
        toleranceData = AdoHelper.FillTable("Tolerance", conn, AdoHelper.SelectSingleColumnByIds("Tolerance", "Id", "PieceHeightId", GetIdListFromRows(pieceData.Tables("PieceHeight"), "Id")))
        technologyPriorityData = AdoHelper.FillTable("TechnologyPriority", conn, AdoHelper.SelectSingleColumnByIds("TechnologyPriority", "Id", "ToleranceId", GetIdListFromRows(toleranceData.Tables("Tolerance"), "Id")))
        taperAngleData = AdoHelper.FillTable("TaperAngle", conn, AdoHelper.SelectSingleColumnByIds("TaperAngle", "Id", "TechnologyPriorityId", GetIdListFromRows(technologyPriorityData.Tables("TechnologyPriority"), "Id")))
        variocutData = AdoHelper.FillTable("Variocut", conn, AdoHelper.SelectSingleColumnByIds("Variocut", "Id", "TaperAngleId", GetIdListFromRows(taperAngleData.Tables("TaperAngle"), "Id")))
        sandBlastData = AdoHelper.FillTable("SandBlast", conn, AdoHelper.SelectSingleColumnByIds("SandBlast", "Id", "VariocutId", GetIdListFromRows(variocutData.Tables("Variocut"), "Id")))
        nozzleTypeData = AdoHelper.FillTable("NozzleType", conn, AdoHelper.SelectSingleColumnByIds("NozzleType", "Id", "SandBlastId", GetIdListFromRows(sandBlastData.Tables("SandBlast"), "Id")))
        formToleranceData = AdoHelper.FillTable("FormTolerance", conn, AdoHelper.SelectSingleColumnByIds("FormTolerance", "Id", "NozzleTypeId", GetIdListFromRows(nozzleTypeData.Tables("NozzleType"), "Id")))

        ' The two deepest levels go through ExecuteBatchSelect, which splits the Id list into
        ' groups of 20.
        cutSettingsData = ExecuteBatchSelect("CutSettings", "Id", "FormToleranceId", conn, GetIdListFromRows(formToleranceData.Tables("FormTolerance"), "Id").ToArray)
        cutsData = ExecuteBatchSelect("Cuts", "Id", "CutSettingsId", conn, GetIdListFromRows(cutSettingsData.Tables("CutSettings"), "Id").ToArray)
        ' The list is built leaf first, from Cuts up to Machines, so a caller meets child rows
        ' before the rows they point to.
        retList.Add(cutsData)
        retList.Add(cutSettingsData)
        retList.Add(formToleranceData)
        retList.Add(nozzleTypeData)
        retList.Add(sandBlastData)
        retList.Add(variocutData)
        retList.Add(taperAngleData)
        retList.Add(technologyPriorityData)
        retList.Add(toleranceData)
        retList.Add(pieceData)
        retList.Add(wiresData)
        retList.Add(workpieceData)
        retList.Add(machineDataset)
        Return retList
    End Function

    Private Shared Function ExecuteBatchSelect(ByVal tablename As String, ByVal columnId As String, ByVal relatedColumnName As String, ByVal conn As OleDbConnection, ByVal values As String()) As DataSet
        Dim retSet As New DataSet
        Dim dt As New DataTable(tablename)
        Dim batchData As DataSet
        dt.Columns.Add(New DataColumn(columnId, GetType(String)))
        retSet.Tables.Add(dt)
        ' Up to 20 Ids go into one query; more are fetched 20 at a time and merged into one table.
        ' That table's single column holds a String copy of each Id. For example, 45 Ids give
        ' Ceiling(2.25) = 3, the loop runs i = 0 to 3, and the fourth, empty slice ends it.
        If values.Count > 20 Then
            Dim arr As String()
            Dim iterCount As Integer = Math.Ceiling(values.Count / 20)
            For i = 0 To iterCount
                arr = values.Skip(i * 20).Take(20).ToArray
                If arr.Length = 0 Then Exit For
                batchData = AdoHelper.FillTable(tablename, conn, AdoHelper.SelectSingleColumnByIds(tablename, columnId, relatedColumnName, arr))
                For Each Dtablerow As Object In batchData.Tables(0).Rows
                    Dim newRow As DataRow = retSet.Tables(0).NewRow
                    newRow(columnId) = Dtablerow(columnId).ToString
                    retSet.Tables(0).Rows.Add(newRow)
                Next
            Next
            Return retSet
        Else
            retSet = AdoHelper.FillTable(tablename, conn, AdoHelper.SelectSingleColumnByIds(tablename, columnId, relatedColumnName, values))
            Return retSet
        End If
    End Function

#End Region

End Class
End Namespace
