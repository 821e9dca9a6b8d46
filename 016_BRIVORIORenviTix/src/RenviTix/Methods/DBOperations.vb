' Wraps a Jet OLE DB Access database for table lookups and for writing edited DataTables back to
' it row by row. The constructor picks either the master database or a per-user copy, creating the
' copy from the master when it is missing. It stores the connection in the shared conn field,
' which every query and command helper then uses, so an instance must be constructed before any of
' them run. Read methods fill a fresh DataTable or DataSet on each call and return it or a view of
' it. The Build*CommandString methods emit positional ? placeholders, and the Submit* methods add
' parameters in the same column order.
Imports System.IO
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports BRIVORIO.RenviTix.IxriRia
Namespace RenviTix.Methods
Public Class DBOperations
    ''' <summary>
    ''' Holds the connection string chosen by the constructor; it stays empty when no database path
    ''' could be resolved.
    ''' </summary>
    Public DB_CONN_STRING As String = ""

    ''' <summary>
    ''' Shared across all instances; InitDataset clears and refills it on each construction.
    ''' LoadAllByName and LoadById only Reset its tables and return data from separate tables.
    ''' </summary>
    Public Shared mainDs As New DataSet("Norrato_Database")
    ''' <summary>
    ''' Shared connection used by every query and command here. Each construction replaces it, so
    ''' all instances and shared methods use the most recently chosen database. It is created but
    ''' not opened here.
    ''' </summary>
    Public Shared conn As System.Data.OleDb.OleDbConnection
    Public DBConn As System.Data.OleDb.OleDbConnection
    Dim htCr, htRk, htCd, htId As Hashtable

    Dim UserDatabasePath As String = ""
    Dim MasterDatabasePath As String = ""

    Public UserDatabaseDirectory As String = ""
    Public MasterDatabaseDirectory As String = ""

    ''' <summary>
    ''' Creates the directory, including missing parents, only when it does not exist yet, so the
    ''' later File.Copy has a target folder.
    ''' </summary>
    Private Sub UpdateUserDirectoryStructure(ByVal DirectoryPathName As String)
        Dim di As DirectoryInfo = New DirectoryInfo(DirectoryPathName)
        If Not di.Exists Then
            Directory.CreateDirectory(di.FullName)
        End If
    End Sub

    ''' <summary>
    ''' Resets the shared dataset, resolves the user and master data folders, then points the shared
    ''' conn at either the master .mdb or the user's copy. Failures are reported through a
    ''' MessageBox instead of being thrown, possibly leaving DB_CONN_STRING empty and conn as it
    ''' was.
    ''' </summary>
    Public Sub New(ByVal DbType As SelnoLia.DatabaseType)

        InitDataset()

        Dim Tt As String = ""
        Try
            ' If resolving either path throws, the error is shown and MasterDatabasePath stays
            ' empty, which then leads to the ReadingOperationMess1 branch below.
            If Me.UserDatabasePath = "" Then
                Me.UserDatabasePath = EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.UserDatabases)
            End If
            If Me.MasterDatabasePath = "" Then
                Me.MasterDatabasePath = EspritInfo.GetAppDataPath(EspritInfo.ESPRITDataPaths.TechnologyFolder)
            End If
        Catch
            MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess3"), mGlobalRes.SeylSpecRes("NorratoDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try
            If Me.MasterDatabasePath <> "" Then
                Me.MasterDatabaseDirectory = Me.MasterDatabasePath & "\Norrato Arion\CYBERIO"
                Me.UserDatabaseDirectory = Me.UserDatabasePath
                ' The default type always opens the master database directly; any other type uses
                ' the per-user copy.
                If DbType = SelnoLia.DatabaseType.NorratoDefaultDatabase Then
                    DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Me.MasterDatabaseDirectory + "\NNorrato-EDM.mdb"
                    conn = New OleDbConnection(DB_CONN_STRING)
                Else
                    ' An existing user copy is reused, so user edits survive; it is not
                    ' overwritten from the master.
                    If File.Exists(Me.UserDatabaseDirectory & "\UNorrato-EDM.mdb") Then
                        DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Me.UserDatabaseDirectory + "\UNorrato-EDM.mdb"
                        conn = New OleDbConnection(DB_CONN_STRING)
                    Else
                        If Me.UserDatabasePath <> "" Then
                            UpdateUserDirectoryStructure(Me.UserDatabaseDirectory)
                            ' On first use the master file is copied as the user's database. If
                            ' the master file is missing, File.Copy throws and the outer Catch
                            ' shows ReadingOperationMess2, leaving conn as it was.
                            File.Copy(Me.MasterDatabaseDirectory & "\NNorrato-EDM.mdb", Me.UserDatabaseDirectory & "\UNorrato-EDM.mdb")
                            DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Me.UserDatabaseDirectory + "\UNorrato-EDM.mdb"
                            conn = New OleDbConnection(DB_CONN_STRING)
                        Else
                            MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess5"), mGlobalRes.SeylSpecRes("NorratoDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If
                End If
            Else
                MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess1"), mGlobalRes.SeylSpecRes("NorratoDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess2"), mGlobalRes.SeylSpecRes("NorratoDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns all rows of the table. There is no Try here: Tables(MainTableName) yields Nothing
    ''' for a name InitDataset did not add, so Reset throws to the caller. Fill opens and closes
    ''' conn itself if it is closed.
    ''' </summary>
    Public Function LoadAllByName(ByVal MainTableName As String) As DataView
        mainDs.Tables(MainTableName).Reset()

        Dim MyAdapterControl As OleDb.OleDbDataAdapter
        MyAdapterControl = New OleDb.OleDbDataAdapter
        MyAdapterControl.SelectCommand = New OleDbCommand("SELECT * FROM [" & MainTableName & "]", conn)

        Dim DaTableControl As New DataTable
        MyAdapterControl.Fill(DaTableControl)
        Return DaTableControl.DefaultView
    End Function

    ''' <summary>
    ''' Runs the same query as LoadAllByName but needs no instance and accepts any table name. The
    ''' local DataSet shadows the shared mainDs. Any failure, including conn never having been set,
    ''' returns Nothing.
    ''' </summary>
    Public Shared Function LoadAllByNameEdit(ByVal MainTableName As String) As DataView
        Try
            Dim mainDs As New DataSet(MainTableName)

            Dim MyAdapterControl As OleDb.OleDbDataAdapter
            MyAdapterControl = New OleDb.OleDbDataAdapter
            MyAdapterControl.SelectCommand = New OleDbCommand("SELECT * FROM [" & MainTableName & "]", conn)

            MyAdapterControl.Fill(mainDs, MainTableName)

            Return mainDs.Tables(MainTableName).DefaultView
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Sub GuidGenerator(ByVal ID As String)
        Try
            Dim myGuid As Guid
            myGuid = New Guid(Guid.NewGuid.ToString) ' new guid for new row added
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the distinct values of one column, with all NULL cells counted as one value.
    ''' Failures return Nothing.
    ''' </summary>
    Public Function LoadByName(ByVal MainTableName As String, ByVal DescColomnName As String) As DataView
        Try
            Dim mainDs As New DataSet(MainTableName)

            Dim MyAdapterControl As OleDb.OleDbDataAdapter
            MyAdapterControl = New OleDb.OleDbDataAdapter
            MyAdapterControl.SelectCommand = New OleDbCommand("SELECT DISTINCT [" & DescColomnName & "] FROM [" & MainTableName & "]", conn)

            Dim DaTable As New DataTable
            MyAdapterControl.Fill(DaTable)

            Return DaTable.DefaultView
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs the same distinct-value query as LoadByName, callable without an instance.
    ''' </summary>
    Public Shared Function LoadTableByName(ByVal MainTableName As String, ByVal DescColomnName As String, ByVal mParam As String) As DataView
        Try
            Dim mainDs As New DataSet(MainTableName)

            Dim MyAdapterControl As OleDb.OleDbDataAdapter
            MyAdapterControl = New OleDb.OleDbDataAdapter
            MyAdapterControl.SelectCommand = New OleDbCommand("SELECT DISTINCT [" & DescColomnName & "] FROM [" & MainTableName & "]", conn)

            Dim DaTable As New DataTable
            MyAdapterControl.Fill(DaTable)

            Return DaTable.DefaultView
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Recreates the ten named, column-less tables of the shared mainDs. LoadAllByName and LoadById
    ''' rely on these names existing.
    ''' </summary>
    Private Sub InitDataset()
        mainDs.Tables.Clear()
        mainDs.Tables.Add("Control")
        mainDs.Tables.Add("Machine Type")
        mainDs.Tables.Add("Wire Type")
        mainDs.Tables.Add("Material Type")
        mainDs.Tables.Add("Process Type")
        mainDs.Tables.Add("Cleaning Type")
        mainDs.Tables.Add("Technology Type")
        mainDs.Tables.Add("Workpiece Thickness")
        mainDs.Tables.Add("Surface Finish")
        mainDs.Tables.Add("Cuts")

    End Sub

    ''' <summary>
    ''' Returns rows whose ParentIDColumnName equals IDValue, passed as a positional OLE DB
    ''' parameter. A Nothing IDValue is sent as an empty string, so it matches empty text, not NULL
    ''' cells. A table name absent from mainDs throws in Reset, and the method returns Nothing.
    ''' </summary>
    Public Function LoadById(ByVal TableName As String, ByVal ParentIDColumnName As String, ByVal IDValue As String) As DataTable
        Try
            mainDs.Tables(TableName).Reset()

            Dim MyAdapterControl As OleDb.OleDbDataAdapter
            MyAdapterControl = New OleDb.OleDbDataAdapter
            MyAdapterControl.SelectCommand = New OleDbCommand("SELECT * FROM [" & TableName & "] WHERE [" & ParentIDColumnName & "]=?", conn)
            MyAdapterControl.SelectCommand.Parameters.AddWithValue("IDValue", If(IDValue, ""))

            Dim DaTable As New DataTable
            MyAdapterControl.Fill(DaTable)
            Return DaTable
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Function LoadRefreshById(ByVal TableName As String, ByVal ParentIDColumnName As String, ByVal IDValue As String) As DataView
        Try
            Dim mainDs As New DataSet(TableName)

            Dim MyAdapterControl As OleDb.OleDbDataAdapter
            MyAdapterControl = New OleDb.OleDbDataAdapter

            ' Nothing also equals "" under VB string comparison, so both cases load the whole
            ' table unfiltered.
            If IDValue = "" Then
                MyAdapterControl.SelectCommand = New OleDbCommand("SELECT * FROM [" & TableName & "]", conn)
                MyAdapterControl.Fill(mainDs, TableName)
            Else
                MyAdapterControl.SelectCommand = New OleDbCommand("SELECT * FROM [" & TableName & "] WHERE [" & ParentIDColumnName & "]=?", conn)
                MyAdapterControl.SelectCommand.Parameters.AddWithValue("IDValue", If(IDValue, ""))
                MyAdapterControl.Fill(mainDs, TableName)
            End If

            Return mainDs.Tables(TableName).DefaultView
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' ExecuteScalar gives the first column of the first matching row. Convert.ToString turns no
    ''' row (Nothing) or a NULL cell into "". ExecuteScalar does not open conn itself, so a closed
    ''' connection throws and also ends in "".
    ''' </summary>
    Public Function LoadSparamById(ByVal TableName As String, ByVal DescrName As String, ByVal ParentIDColumnName As String, ByVal IDValue As String, ByVal sparam As String) As String
        Try
            Dim cmd As OleDbCommand = conn.CreateCommand
            cmd.CommandText = "SELECT * FROM [" & TableName & "] WHERE [" & ParentIDColumnName & "]=? AND [" & DescrName & "]=?"
            cmd.Parameters.AddWithValue("IDValue", If(IDValue, ""))
            cmd.Parameters.AddWithValue("sparam", If(sparam, ""))
            Dim result As String = Convert.ToString(cmd.ExecuteScalar())

            Return result
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Performs the same scalar lookup, matching only DescrName against sparam.
    ''' </summary>
    Public Function LoadSparamById(ByVal TableName As String, ByVal DescrName As String, ByVal sparam As String) As String
        Try
            Dim cmd As OleDbCommand = conn.CreateCommand
            cmd.CommandText = "SELECT * FROM [" & TableName & "] WHERE [" & DescrName & "]=?"
            cmd.Parameters.AddWithValue("sparam", If(sparam, ""))
            Dim result As String = Convert.ToString(cmd.ExecuteScalar())

            Return result
        Catch ex As Exception
            Return ""
        End Try
    End Function

#Region "Dataview Queries"

    ''' <summary>
    ''' The four factories wrap the Build*CommandString text in a command on MyConn without
    ''' parameters. SubmitInsert, SubmitUpdate and SubmitDelete add the parameters per row in
    ''' matching order.
    ''' </summary>
    Public Shared Function CreateDataAdapterSelectCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
        Dim SelectString As String = BuildSelectCommandString(dt)
        Return New OleDbCommand(SelectString, MyConn)
    End Function

    Public Shared Function CreateDataAdapterUpdateCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
        Dim UpdateString As String = BuildUpdateCommandString(dt)
        Return New OleDbCommand(UpdateString, MyConn)
    End Function

    Public Shared Function CreateDataAdapterDeleteCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
        Dim DeleteString As String = BuildDeleteCommandString(dt)
        Return New OleDbCommand(DeleteString, MyConn)
    End Function

    Public Shared Function CreateDataAdapterInsertCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
        Dim InsertString As String = BuildInsertCommandString(dt)
        Return New OleDbCommand(InsertString, MyConn)
    End Function

    ''' <summary>
    ''' Builds INSERT INTO [T] ([a], [b], [c]) VALUES (?, ?, ?), with one placeholder per column in
    ''' Columns order; SubmitInsert follows that order when adding values.
    ''' </summary>
    Private Shared Function BuildInsertCommandString(ByVal dt As DataTable) As String

        Dim InsertString As String = "INSERT INTO [" & dt.TableName & "] "
        Dim SBColumns As String = ""
        Dim SBParamAdd As String = ""
        Dim ColIX As Integer = 0
        Dim ColCount As Integer = dt.Columns.Count

        For Each dc As DataColumn In dt.Columns
            If ColIX < (ColCount - 1) Then
                SBColumns &= "[" & dc.ColumnName & "], "
            Else
                SBColumns &= "[" & dc.ColumnName & "]"
            End If
            ' Advances ColIX by one so the comparison with ColCount - 1 can leave the comma off
            ' after the last column. The Math.Min result is not used.
            Math.Min(Threading.Interlocked.Increment(ColIX), ColIX - 1)
        Next

        ' ColIX is reset so the second pass also detects its last column.
        ColIX = 0
        For Each dc As DataColumn In dt.Columns
            If ColIX < (ColCount - 1) Then
                SBParamAdd = SBParamAdd & "?, "
            Else
                SBParamAdd = SBParamAdd & "?"
            End If
            Math.Min(Threading.Interlocked.Increment(ColIX), ColIX - 1)
        Next

        SBColumns = "(" & SBColumns & ")"
        SBParamAdd = "(" & SBParamAdd & ")"
        InsertString &= SBColumns & " VALUES " & SBParamAdd
        Return InsertString
    End Function

    Private Shared Function BuildDeleteCommandString(ByVal dt As DataTable) As String
        ' There is one ? per column, in table order. Every column also accepts a NULL cell, e.g.
        ' (([a]=?) OR ([a] IS NULL)) AND (([b]=?) OR ([b] IS NULL)) AND (([c]=?) OR ([c] IS NULL)).
        Dim DeleteString As String = "DELETE FROM [" & dt.TableName & "] WHERE ("
        Dim SBColumns As String = ""
        Dim SBWhereClause As String = ""
        Dim ColIX As Integer = 0
        Dim ColCount As Integer = dt.Columns.Count

        For Each dc As DataColumn In dt.Columns
            ' ColIX counts columns so the last term gets no trailing AND.
            If ColIX = (ColCount - 1) Then
                SBColumns &= "(([" & dc.ColumnName & "]=?) OR ([" & dc.ColumnName & "] IS NULL))"
            Else
                SBColumns &= "(([" & dc.ColumnName & "]=?) OR ([" & dc.ColumnName & "] IS NULL)) AND "
            End If
            Math.Min(Threading.Interlocked.Increment(ColIX), ColIX - 1)
        Next

        DeleteString &= SBColumns & ")"
        Return DeleteString
    End Function

    ''' <summary>
    ''' Builds SELECT * FROM [T] WHERE (([a]= ?) AND ([b]= ?)), with one placeholder per column.
    ''' Unlike the delete text, a NULL cell never matches here.
    ''' </summary>
    Private Shared Function BuildSelectCommandString(ByVal dt As DataTable) As String
        Dim SelectString As String = "SELECT * FROM [" & dt.TableName & "] WHERE ("
        Dim SBColumns As String = ""
        Dim SBParamAdd As String = ""
        Dim ColIX As Integer = 0
        Dim ColCount As Integer = dt.Columns.Count

        For Each dc As DataColumn In dt.Columns
            If ColIX = (ColCount - 1) Then
                SBColumns &= "([" & dc.ColumnName & "]= ?)"
            Else
                SBColumns &= "([" & dc.ColumnName & "]= ?) AND "
            End If
            Math.Min(Threading.Interlocked.Increment(ColIX), ColIX - 1)
        Next

        SelectString &= SBColumns & ")"
        Return SelectString
    End Function

    ''' <summary>
    ''' For columns ID, Name and Rank, with htCr giving ID and htRk giving Rank for the table, this
    ''' yields UPDATE [T] SET [Name] = ? WHERE ([ID] = ? OR (([ID] IS NULL ) AND (? IS NULL ))) AND
    ''' (((? IS NULL )AND ( [Name] IS NULL)) OR ([Name]= ?)) AND the same for Rank. That makes one
    ''' SET placeholder plus six WHERE placeholders, seven in all.
    ''' </summary>
    Private Shared Function BuildUpdateCommandString(ByVal dt As DataTable) As String
        Dim UpdateString As String = "UPDATE [" & dt.TableName & "] SET "
        Dim SBColumns As String = ""
        Dim SBWhereClause As String = ""
        Dim ColIX As Integer = 0
        Dim htCr As Hashtable = SettingsReader.InitIDHashtable()
        Dim htRk As Hashtable = SettingsReader.InitRKHashtable()

        For Each dc As DataColumn In dt.Columns
            ' Columns named by htCr or htRk for this table are left out of SET, so they are never
            ' rewritten; SubmitUpdate skips the same columns when adding new values.
            If dc.ColumnName <> htCr.Item(dt.TableName) And dc.ColumnName <> htRk.Item(dt.TableName) Then
                If SBColumns <> "" Then
                    SBColumns &= ", [" & dc.ColumnName & "] = ?"
                Else
                    SBColumns &= "[" & dc.ColumnName & "] = ?"
                End If
            End If
        Next

        ' The WHERE clause needs two placeholders per column, matching the original value or
        ' accepting NULL on both sides. The first column puts its = ? before its IS NULL; later
        ' columns reverse this. SubmitUpdate adds the same original value for both, so the order
        ' inside a pair does not matter.
        For Each dc As DataColumn In dt.Columns
            If ColIX = 0 Then
                SBWhereClause &= "([" & dc.ColumnName & "] = ? OR (([" & dc.ColumnName & "] IS NULL ) AND (? IS NULL )))"
            Else
                SBWhereClause &= " AND (((? IS NULL )AND ( [" & dc.ColumnName & "] IS NULL)) OR ([" & dc.ColumnName & "]= ?))"
            End If
            ColIX = ColIX + 1
        Next

        UpdateString &= SBColumns & " WHERE " & SBWhereClause
        Return UpdateString
    End Function

    ''' <summary>
    ''' A row is valid when the column that InitIDHashtable2 maps to its table name holds a value;
    ''' UpdateDatabase does not insert rows that fail this.
    ''' </summary>
    Public Shared Function CheckRowValidity(ByVal dtsource As DataTable, ByVal dr As DataRow) As Boolean

        Dim htId As Hashtable = SettingsReader.InitIDHashtable2()

        If dr(htId(dtsource.TableName)) Is DBNull.Value Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Each pending row is written with its own command. Its outcome shows through
    ''' AcceptChanges or RowError, and the returned Hashtable is never filled here. An exception
    ''' ends the loop and is shown to the user.
    ''' </summary>
    Public Shared Function UpdateDatabase(ByVal dtSource As DataTable) As Hashtable
        Dim mColCount As Integer = dtSource.Columns.Count
        Dim htResults As New Hashtable
        Try
            Dim da As New OleDbDataAdapter

            da.SelectCommand = Operations.CreateDataAdapterSelectCommand(dtSource, Operations.conn)
            da.UpdateCommand = Operations.CreateDataAdapterUpdateCommand(dtSource, Operations.conn)
            da.DeleteCommand = Operations.CreateDataAdapterDeleteCommand(dtSource, Operations.conn)
            da.InsertCommand = Operations.CreateDataAdapterInsertCommand(dtSource, Operations.conn)

            ' Only pending rows are taken. ModifiedOriginal yields modified rows whose RowState is
            ' Modified, so each selected row hits exactly one Case below. Select returns an array,
            ' so AcceptChanges removing a deleted row does not disturb the loop.
            Dim rowFilter As DataViewRowState = DataViewRowState.Added Or DataViewRowState.ModifiedOriginal Or DataViewRowState.Deleted
            Dim RowsAffected As Integer = dtSource.Select("", "", rowFilter).Length
            Dim dr As DataRow
            Dim i As Integer

            For Each dr In dtSource.Select("", "", rowFilter)

                Select Case dr.RowState
                    Case DataRowState.Added
                        If CheckRowValidity(dtSource, dr) = True Then
                            ' Rows whose first column holds the text [----- blank -----] are not
                            ' inserted. Like rows failing CheckRowValidity, they get RowError and
                            ' stay pending.
                            If dr(dr.Table.Columns(0).ColumnName).ToString <> "[----- blank -----]" Then
                                i = Operations.SubmitInsert(dtSource, dr, da.InsertCommand)
                            Else
                                i = 0
                            End If
                        Else
                            i = 0
                        End If

                    Case DataRowState.Deleted
                        i = Operations.SubmitDelete(dtSource, dr, da.DeleteCommand)
                    Case DataRowState.Modified
                        i = Operations.SubmitUpdate(dtSource, dr, da.UpdateCommand)
                End Select
                ' Exactly one affected row counts as success; AcceptChanges clears the pending
                ' state and removes a deleted row from the table. Any other count, for example 0
                ' when the original values no longer match, leaves the row pending with RowError
                ' set.
                If i = 1 Then
                    dr.AcceptChanges()
                Else
                    dr.RowError = "Update attempt failed"
                End If

            Next

        Catch ex As System.Exception
            MessageBox.Show(ex.Message, mGlobalRes.SeylSpecRes("NorratoDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return htResults
    End Function


    ''' <summary>
    ''' Parameters must follow BuildUpdateCommandString's order because OLE DB binds them by
    ''' position, not by name. First come the current values of the SET columns, then each column's
    ''' original value twice for its two WHERE placeholders.
    ''' </summary>
    Public Shared Function SubmitUpdate(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDbCommand) As Integer
        Dim htCr As Hashtable = SettingsReader.InitIDHashtable()
        Dim htRk As Hashtable = SettingsReader.InitRKHashtable()


        cmd.Parameters.Clear()

        With cmd.Parameters
            For Each dc As DataColumn In dt.Columns
                If dc.ColumnName <> htCr(dt.TableName) And dc.ColumnName <> htRk(dt.TableName) Then
                    .AddWithValue(dc.ColumnName & "_New", row.Item(dc.ColumnName, DataRowVersion.Current))
                End If
            Next

            For Each dc As DataColumn In dt.Columns
                .AddWithValue(dc.ColumnName & "_Orig1", row.Item(dc.ColumnName, DataRowVersion.Original))
                .AddWithValue(dc.ColumnName & "_Orig2", row.Item(dc.ColumnName, DataRowVersion.Original))
            Next
        End With
        Return cmd.ExecuteNonQuery()

    End Function

    ''' <summary>
    ''' Adds each column's current value in Columns order, matching BuildInsertCommandString.
    ''' ExecuteNonQuery needs conn to be open.
    ''' </summary>
    Public Shared Function SubmitInsert(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDbCommand) As Integer
        cmd.Parameters.Clear()

        With cmd.Parameters
            For Each dc As DataColumn In dt.Columns
                .AddWithValue(dc.ColumnName, row.Item(dc.ColumnName))
            Next
        End With

        Return cmd.ExecuteNonQuery()

    End Function

    ''' <summary>
    ''' Deleted rows keep only their Original version, so values are read from it; there is one per
    ''' column, matching the delete text's placeholders.
    ''' </summary>
    Public Shared Function SubmitDelete(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDbCommand) As Integer
        cmd.Parameters.Clear()

        With cmd.Parameters
            For Each dc As DataColumn In dt.Columns
                .AddWithValue(dc.ColumnName, row.Item(dc.ColumnName, DataRowVersion.Original))
            Next
        End With
        Return cmd.ExecuteNonQuery()

    End Function
#End Region

End Class
End Namespace
