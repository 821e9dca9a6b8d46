' Loads and saves the lookup tables of a Jet (.mdb) database through OLE DB. The constructor picks
' either the master database file or a per-user copy, copying the master into the user folder when
' needed, and builds the shared connection that every query uses. Full tables are cached in the
' shared mainDs DataSet and exposed through the *Key fields and myKey, and distinct one-column
' lists go to the *KeyG fields and myKeyG. The remaining loaders return views over fresh DataSets
' without caching them. UpdateDatabase writes a table's pending changes back row by row, using
' INSERT, UPDATE and DELETE text built from the table's columns and bound positionally by the
' Submit methods.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports BRIVORIO.RenviTix.IxriRia


Namespace RenviTix.Methods
    Public Class Operations
        Public DB_CONN_STRING As String = ""
        ''' <summary>
        ''' Shared, so every instance and every Shared method uses the connection built by the most
        ''' recently constructed instance. It stays Nothing until some constructor reaches one of
        ''' its OleDbConnection lines.
        ''' </summary>
        Public Shared conn As System.Data.OleDb.OleDbConnection
        ''' <summary>
        ''' Each of the ten *Key fields points at the mainDs table of the same name once
        ''' LoadAllByName or LoadById has filled it. Those methods Reset and refill the same
        ''' DataTable object, so the reference stays valid across reloads and always shows the
        ''' latest fill.
        ''' </summary>
        Public ControlKey As System.Data.DataTable = Nothing
        Public MachineKey As System.Data.DataTable = Nothing
        Public WireKey As System.Data.DataTable = Nothing
        Public MaterialKey As System.Data.DataTable = Nothing
        Public ProcessKey As System.Data.DataTable = Nothing
        Public CleaningKey As System.Data.DataTable = Nothing
        Public TechnologyKey As System.Data.DataTable = Nothing
        Public WorkpieceThicknessKey As System.Data.DataTable = Nothing
        Public SurfaceFinshKey As System.Data.DataTable = Nothing
        Public CutsKey As System.Data.DataTable = Nothing
        '-----------------------------------Group Tables--------------------
        Public ControlKeyG As System.Data.DataTable = Nothing
        ''' <summary>
        ''' These group fields, with ControlKeyG above, are set only by LoadByName. Each holds a new
        ''' one-column DISTINCT table from its own DataSet, so a later call replaces the reference
        ''' rather than refilling the old table.
        ''' </summary>
        Public MachineKeyG As System.Data.DataTable = Nothing
        Public WireKeyG As System.Data.DataTable = Nothing
        Public MaterialKeyG As System.Data.DataTable = Nothing
        Public ProcessKeyG As System.Data.DataTable = Nothing
        Public CleaningKeyG As System.Data.DataTable = Nothing
        Public TechnologyKeyG As System.Data.DataTable = Nothing
        Public WorkpieceThicknessKeyG As System.Data.DataTable = Nothing
        Public SurfaceFinishKeyG As System.Data.DataTable = Nothing
        Public CutsKeyG As System.Data.DataTable = Nothing
        '------------------------------------------------------------------
        Public myKey As System.Data.DataTable = Nothing
        ''' <summary>
        ''' myKeyG is the table from the last LoadByName call whose name matched. myKey above
        ''' likewise tracks the last LoadAllByName call, and LoadByParam returns its view.
        ''' </summary>
        Public myKeyG As System.Data.DataTable = Nothing
        ''' <summary>
        ''' Shared across instances. InitDataset runs in every constructor, so creating a new
        ''' instance clears the tables that earlier instances had cached, and their *Key references
        ''' then point at tables no longer in the set.
        ''' </summary>
        Public Shared mainDs As New System.Data.DataSet("Norrato_Database")
        ''' <summary>
        ''' Both paths start empty, so the constructor always looks them up.
        ''' </summary>
        Private UserDatabasePath As String = ""
        Private MasterDatabasePath As String = ""
        Public UserDatabaseDirectory As String = ""
        Public MasterDatabaseDirectory As String = ""
        ''' <summary>
        ''' Creates the directory, including any missing parents, only when it is absent. An
        ''' existing directory is left untouched.
        ''' </summary>
        Private Sub UpdateUserDirectoryStructure(ByVal DirectoryPathName As String)
            Dim DirInfo = New System.IO.DirectoryInfo(DirectoryPathName)
            If (DirInfo.Exists = False) Then
                System.IO.Directory.CreateDirectory(DirInfo.FullName)
            End If
        End Sub
        ''' <summary>
        ''' InitDataset runs first, so mainDs holds its ten empty tables even when the path lookup
        ''' or connection setup fails below. Failures are only shown in message boxes and never
        ''' thrown, so callers get an instance whose conn may be unset or left over from an earlier
        ''' instance.
        ''' </summary>
        Sub New(ByVal DbType As SelnoLia.DatabaseType)
            InitDataset()
            Dim ENVIRONMENT_PATH_NAME = ""
            Try
                ' Both lookups share one Try. If the user path lookup throws, the master path is
                ' never read and stays empty, and the block below then shows the
                ' ReadingOperationMess1 message.
                If UserDatabasePath = "" Then
                    UserDatabasePath = EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.UserDatabases)
                End If
                If MasterDatabasePath = "" Then
                    MasterDatabasePath = EspritInfo.GetAppDataPath(EspritInfo.ESPRITDataPaths.TechnologyFolder)
                End If
            Catch
                MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess3"), mGlobalRes.SeylSpecRes("NorratoDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            Try
                ' Every branch depends on the master path. When it is empty, no connection string
                ' is built and conn keeps whatever value it already had.
                If MasterDatabasePath <> "" Then
                    MasterDatabaseDirectory = MasterDatabasePath & "\Norrato Arion\CYBERIO"
                    UserDatabaseDirectory = UserDatabasePath
                    ' The default type works directly on the master file, and every other type
                    ' works on the per-user copy.
                    If DbType = SelnoLia.DatabaseType.NorratoDefaultDatabase Then
                        DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & MasterDatabaseDirectory & "\" & "NNorrato-EDM.mdb"
                        ' The connection is created but not opened. Fill opens and closes a closed
                        ' connection by itself, but ExecuteScalar and ExecuteNonQuery in the
                        ' methods below need it to be open already.
                        conn = New OleDbConnection(DB_CONN_STRING)

                    Else
                        ' An existing user copy is reused as it is and is never refreshed from the
                        ' master.
                        If System.IO.File.Exists(UserDatabaseDirectory & "\" & "UNorrato-EDM.mdb") = True Then
                            DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & UserDatabaseDirectory & "\" & "UNorrato-EDM.mdb"
                            conn = New OleDbConnection(DB_CONN_STRING)
                        ElseIf UserDatabasePath <> "" Then
                            ' On first use the user folder is created and the master file copied
                            ' into it. If the master file is missing, File.Copy throws and the
                            ' outer Catch shows ReadingOperationMess2.
                            UpdateUserDirectoryStructure(UserDatabaseDirectory)
                            System.IO.File.Copy(MasterDatabaseDirectory & "\" & "NNorrato-EDM.mdb", UserDatabaseDirectory & "\" & "UNorrato-EDM.mdb")
                            DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & UserDatabaseDirectory & "\" & "UNorrato-EDM.mdb"
                            conn = New OleDbConnection(DB_CONN_STRING)
                        Else
                            ' Reached when there is no user copy and the user path lookup gave an
                            ' empty string, so there is nowhere to copy the master to.
                            MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess5"), mGlobalRes.SeylSpecRes("NorratoDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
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
        ''' Reloads a whole table into its cached mainDs table and returns that table's default
        ''' view. For a matched name it also updates the matching *Key field and myKey.
        ''' </summary>
        Public Function LoadAllByName(ByVal MainTableName As String) As DataView
            Dim TmpDA As OleDbDataAdapter
            Try
                ' Reset drops both the columns and the rows, so Fill rebuilds the schema from the
                ' query. Without it, each reload would append another full set of rows, because
                ' the filled table gets no primary key.
                mainDs.Tables(MainTableName).Reset()
                TmpDA = New OleDbDataAdapter
                ' The table name is bracketed so that names with spaces, such as Machine Type,
                ' form a valid identifier.
                TmpDA.SelectCommand = New OleDbCommand("SELECT * FROM [" & MainTableName & "]", conn)
                TmpDA.Fill(mainDs, MainTableName)
                Dim sortExpr As String = ""
                Select Case MainTableName
                    Case "Control"
                        ControlKey = mainDs.Tables(MainTableName)
                        myKey = ControlKey
                    Case "Machine Type"
                        MachineKey = mainDs.Tables(MainTableName)
                        myKey = MachineKey
                    Case "Wire Type"
                        WireKey = mainDs.Tables(MainTableName)
                        myKey = WireKey
                    Case "Material Type"
                        MaterialKey = mainDs.Tables(MainTableName)
                        myKey = MaterialKey
                    Case "Process Type"
                        ProcessKey = mainDs.Tables(MainTableName)
                        myKey = ProcessKey
                    Case "Cleaning Type"
                        CleaningKey = mainDs.Tables(MainTableName)
                        myKey = CleaningKey
                    Case "Technology Type"
                        TechnologyKey = mainDs.Tables(MainTableName)
                        myKey = TechnologyKey
                    Case "Workpiece Thickness"
                        WorkpieceThicknessKey = mainDs.Tables(MainTableName)
                        myKey = WorkpieceThicknessKey
                    Case "Surface Finish"
                        SurfaceFinshKey = mainDs.Tables(MainTableName)
                        myKey = SurfaceFinshKey
                    Case "Cuts"
                        CutsKey = mainDs.Tables(MainTableName)
                        myKey = CutsKey
                End Select
            Catch ex As Exception
                Return Nothing
            End Try
            ' A failed load, or a name not added by InitDataset, returns Nothing above.
            Return myKey.DefaultView
        End Function
        ''' <summary>
        ''' Shared and cache-free. Each call fills a new DataSet, so the returned view's table is
        ''' independent of mainDs and the *Key fields, and edits to it stay local.
        ''' </summary>
        Public Shared Function LoadAllByNameEdit(ByVal MainTableName As String) As DataView
            Try
                Dim TmpDS As DataSet = (New DataSet(MainTableName))
                Dim TmpDA As OleDbDataAdapter
                TmpDA = New OleDbDataAdapter
                TmpDA.SelectCommand = New OleDbCommand("SELECT * FROM [" & MainTableName & "]", conn)
                TmpDA.Fill(TmpDS, MainTableName)
                Return TmpDS.Tables(MainTableName).DefaultView
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        Public Sub GuidGenerator(ByVal ID As String)
            Try
                Dim x As New System.Guid(System.Guid.NewGuid().ToString)
            Catch ex As Exception

            End Try


        End Sub
        ''' <summary>
        ''' Loads the distinct values of one column. For example, LoadByName("Wire Type",
        ''' "Description") runs SELECT DISTINCT [Description] FROM [Wire Type] into a new DataSet
        ''' and stores the result in WireKeyG and myKeyG.
        ''' </summary>
        Public Function LoadByName(ByVal MainTableName As String, ByVal DescColomnName As String) As DataView
            Try
                Dim TmpDS As DataSet = (New DataSet(MainTableName))
                Dim TmpDA As OleDbDataAdapter
                TmpDA = New OleDbDataAdapter
                TmpDA.SelectCommand = New OleDbCommand("SELECT DISTINCT [" & DescColomnName & "] FROM [" & MainTableName & "]", conn)
                TmpDA.Fill(TmpDS, MainTableName)
                Select Case MainTableName
                    Case "Control"
                        ControlKeyG = TmpDS.Tables(MainTableName)
                        myKeyG = ControlKeyG
                    Case "Machine Type"
                        MachineKeyG = TmpDS.Tables(MainTableName)
                        myKeyG = MachineKeyG
                    Case "Wire Type"
                        WireKeyG = TmpDS.Tables(MainTableName)
                        myKeyG = WireKeyG
                    Case "Process Type"
                        ProcessKeyG = TmpDS.Tables(MainTableName)
                        myKeyG = ProcessKeyG
                    Case "Material Type"
                        MaterialKeyG = TmpDS.Tables(MainTableName)
                        myKeyG = MaterialKeyG
                    Case "Technology Type"
                        TechnologyKeyG = TmpDS.Tables(MainTableName)
                        myKeyG = TechnologyKeyG
                    Case "Cleaning Type"
                        CleaningKeyG = TmpDS.Tables(MainTableName)
                        myKeyG = CleaningKeyG
                    Case "Workpiece Thickness"
                        WorkpieceThicknessKeyG = TmpDS.Tables(MainTableName)
                        myKeyG = WorkpieceThicknessKeyG
                    Case "Surface Finish"
                        SurfaceFinishKeyG = TmpDS.Tables(MainTableName)
                        myKeyG = SurfaceFinishKeyG
                    Case "Cuts"
                        CutsKeyG = TmpDS.Tables(MainTableName)
                        myKeyG = CutsKeyG
                    Case Else
                        ' The query has already run at this point, but an unmatched name returns
                        ' Nothing and leaves myKeyG unchanged.
                        Return Nothing
                End Select
            Catch ex As Exception
                Return Nothing
            End Try
            ' A failed load or an unmatched name returns Nothing above.
            If Not myKeyG Is Nothing Then
                Return myKeyG.DefaultView
            Else
                Return Nothing
            End If
        End Function
        ''' <summary>
        ''' Runs the same DISTINCT query as LoadByName but is Shared and stores nothing, so it can
        ''' be called without an instance.
        ''' </summary>
        Public Shared Function LoadTableByName(ByVal MainTableName As String, ByVal DescColomnName As String, ByVal mParam As String) As DataView
            Try
                Dim TmpDS As DataSet = (New DataSet(MainTableName))
                Dim TmpDA As OleDbDataAdapter
                TmpDA = New OleDbDataAdapter
                TmpDA.SelectCommand = New OleDbCommand("SELECT DISTINCT [" & DescColomnName & "] FROM [" & MainTableName & "]", conn)
                TmpDA.Fill(TmpDS, MainTableName)
                Return TmpDS.Tables(MainTableName).DefaultView
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Needs an earlier successful LoadAllByName. Until then myKey is Nothing, and the
        ''' NullReferenceException reaches the caller because nothing here catches it. A later
        ''' LoadById on the same table also changes what this view shows, since both methods refill
        ''' the same DataTable object.
        ''' </summary>
        Public Function LoadByParam() As DataView
            Return myKey.DefaultView
        End Function
        Private Sub InitDataset()
            ' Clear is needed because mainDs is shared. Adding a table name that is already
            ' present throws, so every construction after the first would fail without it.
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
        ''' Replaces the cached table's rows with only those whose ParentIDColumnName equals
        ''' IDValue, and returns True when at least one row matched. It updates the *Key field but
        ''' not myKey, yet a myKey that points at this same table also sees the filtered rows.
        ''' </summary>
        Public Function LoadById(ByVal TableName As String, ByVal ParentIDColumnName As String, ByVal IDValue As String) As Boolean
            Dim TmpDA As OleDbDataAdapter
            Try
                mainDs.Tables(TableName).Reset()
                TmpDA = New OleDbDataAdapter
                TmpDA.SelectCommand = New OleDbCommand("SELECT * FROM [" & TableName & "] WHERE [" & ParentIDColumnName & "]=?", conn)
                ' OLE DB binds parameters by position to the ? placeholders, so the name is only a
                ' label. A Nothing IDValue is sent as an empty string.
                TmpDA.SelectCommand.Parameters.AddWithValue("@IDValue", If(IDValue, ""))
                TmpDA.Fill(mainDs, TableName)
                Select Case TableName
                    Case "Control"
                        ControlKey = mainDs.Tables(TableName)
                    Case "Machine Type"
                        MachineKey = mainDs.Tables(TableName)
                    Case "Wire Type"
                        WireKey = mainDs.Tables(TableName)
                    Case "Material Type"
                        MaterialKey = mainDs.Tables(TableName)
                    Case "Process Type"
                        ProcessKey = mainDs.Tables(TableName)
                    Case "Cleaning Type"
                        CleaningKey = mainDs.Tables(TableName)
                    Case "Technology Type"
                        TechnologyKey = mainDs.Tables(TableName)
                    Case "Workpiece Thickness"
                        WorkpieceThicknessKey = mainDs.Tables(TableName)
                    Case "Surface Finish"
                        SurfaceFinshKey = mainDs.Tables(TableName)
                    Case "Cuts"
                        CutsKey = mainDs.Tables(TableName)
                End Select
                ' False means either no matching rows or any exception, and the caller cannot tell
                ' which.
                If mainDs.Tables(TableName).Rows.Count.Equals(0) Then
                    Return False
                Else : Return True
                End If

            Catch EX As Exception
                Return False
            End Try


        End Function
        ''' <summary>
        ''' Returns a view over a new DataSet and leaves the cache untouched. An empty IDValue loads
        ''' every row, and so does Nothing, because VB treats Nothing = "" as True.
        ''' </summary>
        Public Function LoadRefreshById(ByVal TableName As String, ByVal ParentIDColumnName As String, ByVal IDValue As String) As DataView
            Dim TmpDA As OleDbDataAdapter
            Dim TmpDS As DataSet
            Try
                TmpDS = New DataSet(TableName)
                TmpDA = New OleDbDataAdapter
                If IDValue = "" Then

                    TmpDA.SelectCommand = New OleDbCommand("SELECT * FROM [" & TableName & "]", conn)
                    TmpDA.Fill(TmpDS, TableName)
                Else
                    TmpDA.SelectCommand = New OleDbCommand("SELECT * FROM [" & TableName & "] WHERE [" & ParentIDColumnName & "]=?", conn)
                    TmpDA.SelectCommand.Parameters.AddWithValue("@IDValue", IDValue)
                    TmpDA.Fill(TmpDS, TableName)
                End If

                Return TmpDS.Tables(TableName).DefaultView
            Catch ex As Exception
                Return Nothing
            End Try


        End Function
        ''' <summary>
        ''' ExecuteScalar returns the first column of the first row that matches both filters.
        ''' Convert.ToString turns a missing row or a DBNull into "", which is the same result as a
        ''' failure. The two parameters must be added in placeholder order, ID first. Because
        ''' ExecuteScalar is used, conn must already be open.
        ''' </summary>
        Public Function LoadSparamById(ByVal TableName As String, ByVal DescrName As String, ByVal ParentIDColumnName As String, ByVal IDValue As String, ByVal sparam As String) As String
            Dim TmpCmd As OleDbCommand
            Dim res As String
            Try
                TmpCmd = conn.CreateCommand
                TmpCmd.CommandText = "SELECT * FROM [" & TableName & "] WHERE [" & ParentIDColumnName & "]=?" & " AND [" & DescrName & "]=?"
                TmpCmd.Parameters.AddWithValue("@IDValue", If(IDValue, ""))
                TmpCmd.Parameters.AddWithValue("@sparam", If(sparam, ""))
                res = Convert.ToString(TmpCmd.ExecuteScalar)
                Return res
            Catch ex As Exception
                Return ""
            End Try
        End Function
        ''' <summary>
        ''' Same as the overload above but filters on one column only, so with several matches the
        ''' row whose first column is returned depends on the order the database gives.
        ''' </summary>
        Public Function LoadSparamById(ByVal TableName As String, ByVal DescrName As String, ByVal sparam As String) As String
            Dim TmpCmd As OleDbCommand
            Dim res As String
            Try
                TmpCmd = conn.CreateCommand
                TmpCmd.CommandText = "SELECT * FROM [" & TableName & "] WHERE [" & DescrName & "]=?"
                TmpCmd.Parameters.AddWithValue("@sparam", If(sparam, ""))
                res = Convert.ToString(TmpCmd.ExecuteScalar)
                Return res
            Catch ex As Exception
                Return ""
            End Try
        End Function
        'Creates an OleDbCommand object for use as 
        'the OleDbDataAdapter SELECT command
        Public Shared Function CreateDataAdapterSelectCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
            Dim cmdText As String = BuildSelectCommandString(dt)
            Dim TmpCmd As New OleDbCommand(cmdText, MyConn)
            Return TmpCmd
        End Function
        'Creates an OleDbCommand object for use as 
        'the OleDbDataAdapter UPDATE command
        Public Shared Function CreateDataAdapterUpdateCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
            Dim cmdText As String = BuildUpdateCommandString(dt)
            Dim TmpCmd As New OleDbCommand(cmdText, MyConn)
            Return TmpCmd
        End Function
        'Creates an OleDbCommand object for use as 
        'the OleDbDataAdapter DELETE command
        Public Shared Function CreateDataAdapterDeleteCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
            Dim cmdText As String = BuildDeleteCommandString(dt)
            Dim TmpCmd As New OleDbCommand(cmdText, MyConn)
            Return TmpCmd
        End Function
        'Creates an OleDbCommand object for use as 
        'the OleDbDataAdapter INSERT command
        Public Shared Function CreateDataAdapterInsertCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
            Dim cmdText As String = BuildInsertCommandString(dt)
            Dim TmpCmd As New OleDbCommand(cmdText, MyConn)
            Return TmpCmd
        End Function
        ''' <summary>
        ''' For columns A, B and C of table T, this builds INSERT INTO [T] ([A], [B], [C]) VALUES
        ''' (?, ?, ?). SubmitInsert then binds one value per column in dt.Columns order.
        ''' </summary>
        Private Shared Function BuildInsertCommandString(ByVal dt As DataTable) As String

            'Takes a DataTable object as parameter, evaluates column names and data types
            'and creates an OleDb INSERT command Returns a String type variable 

            Dim strInsertCommand As String = "INSERT INTO [" & dt.TableName & "] "
            Dim strParameters As String = ""
            Dim strValues As String = ""
            Dim intCols As Integer = 0
            Dim intCnt As Integer = dt.Columns.Count

            For Each col As DataColumn In dt.Columns
                If intCols < intCnt - 1 Then
                    strParameters &= "[" & col.ColumnName & "], "
                Else : strParameters &= "[" & col.ColumnName & "]"
                End If
                ' Only the increment matters here, because the Min result is discarded. intCols
                ' rises by one per column so that the last column gets no trailing comma.
                System.Math.Min(System.Threading.Interlocked.Increment(intCols), intCols - 1)
            Next
            intCols = 0
            For Each col As DataColumn In dt.Columns
                If intCols < intCnt - 1 Then
                    strValues &= "?, "
                Else : strValues &= "?"
                End If
                System.Math.Min(System.Threading.Interlocked.Increment(intCols), intCols - 1)
            Next

            strParameters = "(" & strParameters & ")"
            strValues = "(" & strValues & ")"
            strInsertCommand &= strParameters & " VALUES " & strValues

            Return strInsertCommand
        End Function
        ''' <summary>
        ''' The built text takes exactly one value per column, in dt.Columns order, and SubmitDelete
        ''' supplies these from the row's original version.
        ''' </summary>
        Private Shared Function BuildDeleteCommandString(ByVal dt As DataTable) As String

            'Returns a String type variable

            Dim StrDeleteCommand As String = "DELETE FROM [" & dt.TableName & "] WHERE ("
            Dim StrWhereClause As String = ""
            Dim StrParameters As String = ""
            Dim intCols As Integer = 0
            Dim intCnt As Integer = dt.Columns.Count

            ' Every column also matches a stored NULL whatever value is passed. Columns A, B and C
            ' give WHERE ((([A]=?) OR ([A] IS NULL)) AND (([B]=?) OR ([B] IS NULL)) AND (([C]=?) OR
            ' ([C] IS NULL))), with one parameter per column.
            For Each col As DataColumn In dt.Columns
                If intCols = intCnt - 1 Then
                    StrWhereClause &= "(([" & col.ColumnName & "]=?) OR ([" & col.ColumnName & "] IS NULL))"
                Else : StrWhereClause &= "(([" & col.ColumnName & "]=?) OR ([" & col.ColumnName & "] IS NULL)) AND "
                End If
                System.Math.Min(System.Threading.Interlocked.Increment(intCols), intCols - 1)
            Next
            StrDeleteCommand &= StrWhereClause & ")"
            Return StrDeleteCommand
        End Function

        ''' <summary>
        ''' For columns A and B of table T, this builds SELECT * FROM [T] WHERE (([A]= ?) AND ([B]=
        ''' ?)).
        ''' </summary>
        Private Shared Function BuildSelectCommandString(ByVal dt As DataTable) As String

            'Returns a String type variable

            Dim StrSelectCommand As String = "SELECT * FROM [" & dt.TableName & "] WHERE ("
            Dim StrWhereClause As String = ""
            Dim StrParameters As String = ""
            Dim intCols As Integer = 0
            Dim intCnt As Integer = dt.Columns.Count

            For Each col As DataColumn In dt.Columns
                If intCols = intCnt - 1 Then
                    StrWhereClause &= "([" & col.ColumnName & "]= ?)"
                Else : StrWhereClause &= "([" & col.ColumnName & "]= ?) AND "
                End If
                System.Math.Min(System.Threading.Interlocked.Increment(intCols), intCols - 1)
            Next

            StrSelectCommand &= StrWhereClause & ")"
            Return StrSelectCommand
        End Function
        ''' <summary>
        ''' The SET clause covers every column except the two whose names the ID and RK hashtables
        ''' give for this table. The WHERE clause has two placeholders per column, so the command
        ''' needs the SET count plus twice the column count in values. SubmitUpdate builds exactly
        ''' that many, using the same exclusion rule and order.
        ''' </summary>
        Private Shared Function BuildUpdateCommandString(ByVal dt As DataTable) As String

            'Returns a String type variable

            Dim StrUpdateCommand As String = "UPDATE [" & dt.TableName & "] SET "
            Dim StrUpdateClause As String = ""
            Dim StrWhereClause As String = ""
            Dim intCols As Integer = 0
            Dim intCnt As Integer = dt.Columns.Count
            'get the hashtable
            Dim TmpHashtable As System.Collections.Hashtable
            Dim RKHashtable As Hashtable
            TmpHashtable = SettingsReader.InitIDHashtable()
            RKHashtable = SettingsReader.InitRKHashtable()
            ' intCols counts every column, including excluded ones, so the comma choice follows
            ' absolute position. For columns Name, Val and ID with ID excluded, this gives "[Name]
            ' = ?, [Val] = ?, " and the TrimEnd below cuts it to "[Name] = ?, [Val] = ?".
            For Each col As DataColumn In dt.Columns
                If (col.ColumnName <> TmpHashtable.Item(dt.TableName)) And (col.ColumnName <> RKHashtable.Item(dt.TableName)) Then
                    If intCols < intCnt - 1 Then
                        StrUpdateClause &= "[" & col.ColumnName & "] = ?, "
                    Else : StrUpdateClause &= "[" & col.ColumnName & "] = ?"
                    End If
                    intCols = intCols + 1
                Else
                    intCols = intCols + 1
                End If

            Next
            intCols = 0
            ' For columns ID and Name, this gives ([ID] = ? OR (([ID] IS NULL ) AND (? IS NULL )))
            ' AND (((? IS NULL )AND ( [Name] IS NULL)) OR ([Name]= ?)). A stored NULL matches only
            ' when the value passed is also NULL. The placeholder order inside a pair differs
            ' between the first column and the rest, which is harmless because SubmitUpdate binds
            ' the same original value to both.
            For Each col As DataColumn In dt.Columns
                If intCols = 0 Then
                    StrWhereClause &= "([" & col.ColumnName & "] = ? OR (([" & col.ColumnName & "] IS NULL ) AND (? IS NULL )))"
                Else
                    StrWhereClause &= " AND (((? IS NULL )AND ( [" & col.ColumnName & "] IS NULL)) OR ([" & col.ColumnName & "]= ?))"
                End If
                intCols = intCols + 1
            Next
            StrUpdateClause = StrUpdateClause.TrimEnd(" "c, ","c)
            StrUpdateCommand &= StrUpdateClause & " WHERE " & StrWhereClause
            Return StrUpdateCommand
        End Function

        ''' <summary>
        ''' Reads the ID column name from InitIDHashtable2, not InitIDHashtable, and rejects a row
        ''' whose value in that column is DBNull.
        ''' </summary>
        Public Shared Function CheckRowValidity(ByVal dtsource As DataTable, ByVal dr As DataRow) As Boolean
            Dim IDhashtable As Hashtable
            IDhashtable = SettingsReader.InitIDHashtable2()
            'do not update if not valid
            If dr.Item(IDhashtable.Item(dtsource.TableName)) Is DBNull.Value Then
                Return False
            End If
            Return True

        End Function
        ''' <summary>
        ''' Writes the Added, Deleted and Modified rows of dtSource back one at a time through
        ''' commands built from its columns. These go over the shared conn, which must already be
        ''' open for ExecuteNonQuery. A row whose command affects exactly one row is accepted, and
        ''' any other count leaves it pending with RowError set.
        ''' </summary>
        Public Shared Function UpdateDatabase(ByVal dtSource As DataTable) As Hashtable
            ' Note: This example assumes a table with a single column ID as key 
            ' and at least one other column. 'Adjust accordingly
            Dim Updateddatarowkeys As New Hashtable
            Dim intColCount As Integer = dtSource.Columns.Count
            ' An exception ends the loop and is shown to the user. Rows handled before it are
            ' written and accepted, and the rest stay pending without a RowError.
            Try
                'Create a new dataadapter
                Dim da As New OleDbDataAdapter

                'Populate the 4 commands of the OleDbDataAdapter
                da.SelectCommand = CreateDataAdapterSelectCommand(dtSource, conn)
                da.UpdateCommand = CreateDataAdapterUpdateCommand(dtSource, conn)
                da.DeleteCommand = CreateDataAdapterDeleteCommand(dtSource, conn)
                da.InsertCommand = CreateDataAdapterInsertCommand(dtSource, conn)

                'Testing variables
                Dim intNumRows As Integer
                Dim intRowsAffected As Integer
                Dim drv As DataViewRowState
                Dim dr As DataRow

                'Loop through table
                drv = DataViewRowState.Added Or DataViewRowState.Deleted Or DataViewRowState.ModifiedOriginal

                intNumRows = dtSource.Select("", "", drv).Length

                For Each dr In dtSource.Select("", "", drv)
                    intRowsAffected = 0

                    'Get the row state to determine type of update operation needed
                    Select Case dr.RowState
                        Case DataRowState.Added
                            'Insert row
                            'do not insert if ID is in state null 
                            'also do not insert if the data is [----blank----]
                            If CheckRowValidity(dtSource, dr) Then
                                ' An added row whose first column holds the blank placeholder text
                                ' is not inserted. intRowsAffected stays 0, so it gets a RowError
                                ' just like a row that fails CheckRowValidity.
                                If dr(dr.Table.Columns(0).ColumnName).ToString <> "[----- blank -----]" Then
                                    'Insert row
                                    intRowsAffected = SubmitInsert(dtSource, dr, da.InsertCommand)
                                End If
                            Else
                                intRowsAffected = 0
                            End If
                        Case DataRowState.Deleted
                            'Delete row
                            intRowsAffected = SubmitDelete(dtSource, dr, da.DeleteCommand)
                        Case DataRowState.Modified
                            'Modified row
                            intRowsAffected = SubmitUpdate(dtSource, dr, da.UpdateCommand)
                    End Select

                    ' AcceptChanges removes a deleted row from dtSource. For an added or modified
                    ' row it makes the current values the original ones, so the row is not sent
                    ' again on the next call.
                    If intRowsAffected = 1 Then
                        'Accept changes and continue
                        dr.AcceptChanges()
                    Else
                        'Set RowError and continue
                        dr.RowError = "Update attempt failed"
                    End If
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message, mGlobalRes.SeylSpecRes("NorratoDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            Return Updateddatarowkeys
        End Function
        ''' <summary>
        ''' Parameter order must mirror BuildUpdateCommandString. First come the current values of
        ''' the non-ID, non-RK columns in column order, then two copies of each column's original
        ''' value for the WHERE pairs. Only modified rows have both versions to read.
        ''' </summary>
        Public Shared Function SubmitUpdate(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDbCommand) As Integer

            'Make sure the command object does not already have 
            'parameters populated.
            'get the hashtable
            Dim DataHashtable As Hashtable
            Dim RKHashtable As Hashtable
            Dim dc As DataColumn
            DataHashtable = SettingsReader.InitIDHashtable()
            RKHashtable = SettingsReader.InitRKHashtable()
            ' The same command object is reused for every row in UpdateDatabase, so without this
            ' line the parameters would pile up and shift out of line with the placeholders.
            cmd.Parameters.Clear()
            'Create the parameters for the UPDATE statement 
            'by looping through the columns in the DataTable object

            With cmd.Parameters
                'The first set of parameters are used 
                'in the SET clause of the UPDATE statement
                For Each dc In dt.Columns
                    If (dc.ColumnName <> DataHashtable.Item(dt.TableName)) And (dc.ColumnName <> RKHashtable.Item(dt.TableName)) Then
                        .AddWithValue(dc.ColumnName & "_New", row(dc.ColumnName, DataRowVersion.Current))
                    End If
                Next

                'The second set of parameters are used 
                'in the WHERE clause of the UPDATE statement
                'Calling DataRowVersion.Original parameters retrieves 
                'the original row value that was retrieved 
                'when the DataAdapter fill method was called. 

                For Each dc In dt.Columns
                    .AddWithValue(dc.ColumnName & "_Orig1", row(dc.ColumnName, DataRowVersion.Original))
                    .AddWithValue(dc.ColumnName & "_Orig2", row(dc.ColumnName, DataRowVersion.Original))
                Next
            End With

            'Execute UPDATE statement
            'Returns the number of rows affected by the SQL clause 
            'on the associated database
            Return cmd.ExecuteNonQuery()
        End Function
        ''' <summary>
        ''' Binds current values in column order to match BuildInsertCommandString. Added rows have
        ''' no original version, so the default current version is read.
        ''' </summary>
        Public Shared Function SubmitInsert(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDbCommand) As Integer
            Dim dc As DataColumn
            'Make sure the command object does not already have 
            'parameters populated.
            cmd.Parameters.Clear()

            'Create the parameters for the INSERT statement 
            'by looping through the columns in the DataTable object
            With cmd.Parameters
                For Each dc In dt.Columns
                    .AddWithValue(dc.ColumnName, row(dc.ColumnName))
                Next
            End With

            'Execute INSERT statement
            'Returns the number of rows affected by the SQL clause 
            'on the associated database
            Return cmd.ExecuteNonQuery()
        End Function
        ''' <summary>
        ''' Deleted rows have no current version, and reading row(col) without a version throws
        ''' DeletedRowInaccessibleException. The original values are therefore bound, one per column
        ''' in the order BuildDeleteCommandString expects.
        ''' </summary>
        Public Shared Function SubmitDelete(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDbCommand) As Integer

            'Make sure the command object does not already have 
            'parameters populated.
            cmd.Parameters.Clear()
            Dim dc As DataColumn
            'Create the parameters for the DELETE statement 
            'by looping through the columns in the DataTable object

            With cmd.Parameters
                For Each dc In dt.Columns
                    .AddWithValue(dc.ColumnName, row(dc.ColumnName, DataRowVersion.Original))
                Next
            End With
            'Execute DELETE statement
            'Returns the number of rows affected by the SQL clause 
            'on the associated database
            Return cmd.ExecuteNonQuery()
        End Function

    End Class
End Namespace
