' Chooses a Jet .mdb file by unit and database type, connects to it over OleDb, reads lookup
' tables into DataSets, and writes a DataTable's pending row changes back with generated SQL. The
' two-argument constructor must run first: it rebuilds the eight empty tables of the shared mainDs
' and assigns the shared conn that every load, count and update method queries. Because conn and
' mainDs are Shared, each new instance and each ResetConnection changes what every other instance
' reads. UpdateDatabase builds INSERT, UPDATE and DELETE text whose "?" placeholders follow the
' DataTable's column order. The Submit methods bind values in that same order, since OleDb matches
' such parameters by position, not by name.
Imports System.IO
Imports System.Data.OleDb
Imports BRIVORIO.VallaNix.IxriRia

Namespace VallaNix.Methods


    Public Class Operations

#Region "Public Variables "

        Public CompactDatabase As Boolean = False

        ''' <summary>
        ''' Database connection string it gets the path of the database and uses
        ''' it to connect to the database
        ''' </summary>
        ''' <remarks></remarks>
        Public DB_CONN_STRING As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\NSelvotro-Metric.mdb"

        Public DBConn As OleDbConnection

        ''' <summary>
        ''' Shared by all instances. The constructor assigns it only when it picks a database file,
        ''' so a constructor that fails or gets an unknown unit leaves the previous connection in
        ''' place. Fill opens and closes it on its own when it is closed, while ExecuteScalar and
        ''' ExecuteNonQuery need it already open.
        ''' </summary>
        Public Shared conn As OleDbConnection 'connection object
        ''' <summary>
        ''' Holds the eight tables created in InitDataset. LoadAllByName and LoadById refill these
        ''' same DataTable objects in place, and the Key fields point at them, so a view returned
        ''' earlier shows the rows of the latest fill.
        ''' </summary>
        Public Shared mainDs As New DataSet("Selvotro_Database") 'Dataset holding the database tables
        'table collection holding the main key tables already checked

        Public MachineKey As DataTable = Nothing
        Public WireKey As DataTable = Nothing
        Public AngleKey As DataTable = Nothing
        Public WoKey As DataTable = Nothing
        Public WorkpieceKey As DataTable = Nothing
        Public ThicknessKey As DataTable = Nothing
        Public FinishKey As DataTable = Nothing
        Public MachiningMethodKey As DataTable = Nothing
        Public CutsKey As DataTable = Nothing
        Public CutsKey2 As DataTable = Nothing
        ''' <summary>
        ''' Set by LoadAllByName to the table it just loaded, and read by LoadByParam; LoadById
        ''' updates only the specific Key field, not this one.
        ''' </summary>
        Public myKey As DataTable = Nothing


        'table collection holding the main distinct search key tables
        Public MachineKeyG As DataTable = Nothing
        Public WireKeyG As DataTable = Nothing
        Public AngleKeyG As DataTable = Nothing
        Public WoKeyG As DataTable = Nothing
        Public WorkpieceKeyG As DataTable = Nothing
        Public ThicknessKeyG As DataTable = Nothing
        Public FinishKeyG As DataTable = Nothing
        Public MachiningMethodKeyG As DataTable = Nothing
        Public CutsKeyG As DataTable = Nothing
        Public CutsKey2G As DataTable = Nothing
        ''' <summary>
        ''' Set by LoadByName to the last distinct-value table it built; a later failed or
        ''' unknown-name call leaves it unchanged.
        ''' </summary>
        Public myKeyG As DataTable = Nothing

        Public DatabaseExists As Boolean = True
        'Parameter of algorithm select comand building function

        Private paramaters(8)() As String

        Private htCr As Hashtable '""CompanyID""
        Private htRk As Hashtable '"Row Key"
        Private htCd As Hashtable '"CutID"
        Private htId As Hashtable 'A hash table for storing primary key in the datasheet for each table

        ''' <summary>
        ''' Paths of the user database and of the master database
        ''' </summary>
        ''' <remarks></remarks>
        Private UserDatabasePath As String = ""
        ''' <summary>
        ''' Both paths are filled by the path lookups in the constructor; if either lookup throws,
        ''' the master path stays empty and no connection is made.
        ''' </summary>
        Private MasterDatabasePath As String = ""
        Public UserDatabaseDirectory As String = ""
        Public MasterDatabaseDirectory As String = ""

        'General myParameters this code sets all database parameters and stores into my parameters
        'Array will be also reused for all database other functions
        Private myParameters(8)() As String

#End Region

        ''' <summary>
        ''' Shows SettingsReader as a modal dialog; the call returns only after that form closes.
        ''' </summary>
        Sub Main()
            Dim settings As New SettingsReader
            settings.ShowDialog()
        End Sub

        ''' <summary>
        ''' Closes the shared connection and clears it for every instance. Afterwards the Load
        ''' methods, GetCutsCountByToleranceId and LoadSparamById fall into their catch blocks and
        ''' return Nothing, False, 0 or an empty string, and UpdateDatabase throws once it has a row
        ''' to submit, until a constructor assigns conn again.
        ''' </summary>
        Public Sub ResetConnection()

            If Not conn Is Nothing Then

                If conn.State = ConnectionState.Open Then
                    conn.Close()
                End If
                conn = Nothing
            End If

        End Sub


        ''' <summary>
        ''' Leaves conn and mainDs as they are, so this instance works against whatever the last
        ''' two-argument constructor or ResetConnection left.
        ''' </summary>
        Sub New()
        End Sub

        ''' <summary>
        ''' Directory.CreateDirectory also creates any missing parent folders, so the whole user
        ''' path exists before the master file is copied into it.
        ''' </summary>
        Private Sub UpdateUserDirectoryStructure(ByVal DirectoryPathName As String)

            'Gets the local application data directory 
            Dim di As New DirectoryInfo(DirectoryPathName)

            If Not di.Exists Then
                Directory.CreateDirectory(di.FullName)
            End If

        End Sub
        ''' <summary>
        ''' Initialized the database object
        ''' </summary>
        ''' <param name="Str">Size of unit metric or inches</param>
        ''' <remarks></remarks>
        Sub New(ByVal str As SelvotroEnums.Unit, ByVal DbType As SelvotroEnums.DatabaseType)

            ' Runs before any path lookup, so the shared tables are emptied even when no database
            ' is found, and Key fields of other instances still refer to the removed DataTable
            ' objects.
            InitDataset()

            ' A failure here shows one message and falls through; the second Try then sees an
            ' empty master path and shows ReadingOperationMess1.
            Try
                ''Get the user database path from the local Appdata regitry entry
                If UserDatabasePath = "" Then
                    UserDatabasePath = EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.UserDatabases)
                End If

                ''Get the master database path from the Appdata system environment variable
                If MasterDatabasePath = "" Then
                    MasterDatabasePath = EspritInfo.GetAppDataPath(EspritInfo.ESPRITDataPaths.TechnologyFolder)

                End If
            Catch

                MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess3"), mGlobalRes.SeylSpecRes("SelvotroDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try

            Try

                If MasterDatabasePath <> "" Then

                    ' Master files sit under Selvotro\CYBERIO in the technology folder. User copies
                    ' sit directly in the user databases folder.
                    MasterDatabaseDirectory = MasterDatabasePath & "\Selvotro\CYBERIO"
                    UserDatabaseDirectory = UserDatabasePath

                    ' Only Inch and Metric pick a file; any other unit leaves conn unchanged and
                    ' shows no message.
                    Select Case str

                        'database file name depending on unit type and the database type
                        Case SelvotroEnums.Unit.Inch
                            ' The default database opens the master file in place, so changes
                            ' written through UpdateDatabase go into NSelvotro-Inch.mdb itself.
                            ' Any other DbType works on the user file USelvotro-Inch.mdb instead.
                            If DbType = SelvotroEnums.DatabaseType.SelvotroDefaultDatabase Then

                                DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & MasterDatabaseDirectory & "\NSelvotro-Inch.mdb"

                                conn = New OleDbConnection(DB_CONN_STRING)

                            Else

                                ' An existing user copy is reused as it is; nothing here refreshes
                                ' it from the master.
                                If File.Exists(UserDatabaseDirectory & "\USelvotro-Inch.mdb") Then

                                    DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & UserDatabaseDirectory & "\USelvotro-Inch.mdb"

                                    conn = New OleDbConnection(DB_CONN_STRING)

                                Else

                                    'Copy the master database if the user database directory is valid
                                    If UserDatabasePath <> "" Then

                                        'Update the useer database directory structure if the user directory is not found
                                        UpdateUserDirectoryStructure(UserDatabaseDirectory)

                                        ' File.Copy without overwrite would throw on an existing
                                        ' target, which the File.Exists check above rules out. A
                                        ' missing master file throws here into the outer catch,
                                        ' leaving conn unchanged.
                                        File.Copy(MasterDatabaseDirectory & "\NSelvotro-Inch.mdb", UserDatabaseDirectory & "\USelvotro-Inch.mdb")

                                        DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & UserDatabaseDirectory & "\USelvotro-Inch.mdb"

                                        conn = New OleDbConnection(DB_CONN_STRING)

                                    Else

                                        MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess5"), mGlobalRes.SeylSpecRes("SelvotroDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)

                                    End If
                                End If

                            End If
                        ' Same three-way choice as the Inch branch, using the -Metric file names.
                        Case SelvotroEnums.Unit.Metric

                            If DbType = SelvotroEnums.DatabaseType.SelvotroDefaultDatabase Then

                                DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & MasterDatabaseDirectory & "\NSelvotro-Metric.mdb"
                                conn = New OleDbConnection(DB_CONN_STRING)

                            Else
                                If File.Exists(UserDatabaseDirectory & "\USelvotro-Metric.mdb") Then

                                    DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & UserDatabaseDirectory & "\USelvotro-Metric.mdb"
                                    conn = New OleDbConnection(DB_CONN_STRING)

                                Else

                                    'Copy the master database if the user database directory is valid
                                    If UserDatabasePath <> "" Then

                                        'Update the useer database directory structure if the user directory is not found
                                        UpdateUserDirectoryStructure(UserDatabaseDirectory)

                                        File.Copy(MasterDatabaseDirectory & "\NSelvotro-Metric.mdb", UserDatabaseDirectory & "\USelvotro-Metric.mdb")

                                        DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & UserDatabaseDirectory & "\USelvotro-Metric.mdb"

                                        conn = New OleDbConnection(DB_CONN_STRING)

                                    Else

                                        MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess5"), mGlobalRes.SeylSpecRes("SelvotroDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)

                                    End If

                                End If

                            End If


                    End Select

                Else

                    MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess1"), mGlobalRes.SeylSpecRes("SelvotroDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If


            Catch ex As Exception

                ' Exceptions from creating the folder, copying the file or building the connection
                ' all land here, and conn keeps whatever it held before.
                MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess2"), mGlobalRes.SeylSpecRes("SelvotroDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try
        End Sub

        ''' <summary>
        ''' Each value becomes slot 0 of a new four-element array (New String(3) holds indexes 0 to
        ''' 3) at the next index of myParameters. myParameters has nine slots, 0 to 8, so a tenth
        ''' value throws IndexOutOfRangeException, and slots past the given values keep their
        ''' earlier arrays.
        ''' </summary>
        Private Sub SetParameters(ByVal parameters As String())
            Dim index As Integer = 0
            Dim param As String

            For Each param In parameters
                myParameters(index) = New String(3) {}
                myParameters(index)(0) = param
                index += 1
            Next
        End Sub

        ''' <summary>
        ''' Loads a whole table into mainDs and sets the matching Key field. A name outside the
        ''' tables of InitDataset, or a failed load, returns Nothing.
        ''' </summary>
        Public Function LoadAllByName(ByVal MainTableName As String) As DataView
            Try
                ' Reset drops rows and columns alike, so Fill rebuilds the schema from whatever
                ' the query returns while the same DataTable object stays in mainDs.
                mainDs.Tables(MainTableName).Reset()
                Dim da As New OleDbDataAdapter()
                da.SelectCommand = New OleDbCommand("SELECT * FROM [" & MainTableName & "]", conn)
                ' Fill opens conn if it is closed and closes it again afterwards.
                da.Fill(mainDs, MainTableName)

                ' Every name created in InitDataset has a case here, so a successful load always
                ' sets myKey before the Return below.
                Select Case MainTableName
                    Case "Machines"
                        MachineKey = mainDs.Tables(MainTableName)
                        myKey = MachineKey
                    Case "Wire Types"
                        WireKey = mainDs.Tables(MainTableName)
                        myKey = WireKey
                    Case "Workpiece Thickness"
                        ThicknessKey = mainDs.Tables(MainTableName)
                        myKey = ThicknessKey
                    Case "Machining Method"
                        MachiningMethodKey = mainDs.Tables(MainTableName)
                        myKey = MachiningMethodKey
                    Case "Angle"
                        AngleKey = mainDs.Tables(MainTableName)
                        myKey = AngleKey
                    Case "Material Type"
                        WorkpieceKey = mainDs.Tables(MainTableName)
                        myKey = WorkpieceKey
                    Case "Tolerance"
                        FinishKey = mainDs.Tables(MainTableName)
                        myKey = FinishKey
                    Case "Standard Cuts"
                        CutsKey = mainDs.Tables(MainTableName)
                        myKey = CutsKey
                End Select
            Catch
                Return Nothing
            End Try

            Return myKey.DefaultView
        End Function

        ''' <summary>
        ''' Fills a new DataSet instead of mainDs, so the returned view can be edited without
        ''' touching the shared tables or any Key field. Any table in the database can be read, not
        ''' only the eight in mainDs, and a failed query returns Nothing.
        ''' </summary>
        Public Function LoadAllByNameEdit(ByVal MainTableName As String) As DataView
            Dim dv As DataView
            Try
                Dim da As OleDbDataAdapter
                Dim ds As New DataSet(MainTableName)
                da = New OleDbDataAdapter()
                da.SelectCommand = New OleDbCommand("SELECT * FROM [" & MainTableName & "]", conn)
                da.Fill(ds, MainTableName)
                dv = ds.Tables(MainTableName).DefaultView
            Catch
                dv = Nothing
            End Try
            Return dv
        End Function

        Public Sub GuidGenerator(ByVal ID As String)
            Dim newId As Guid
            Dim err As Exception
            Try
                newId = New Guid(Guid.NewGuid().ToString())
            Catch ex As Exception
                err = ex
            End Try
        End Sub

        ''' <summary>
        ''' Reads only the distinct values of one column into a new DataSet. For table names outside
        ''' the Select Case, or a failed load, Nothing is returned.
        ''' </summary>
        Public Function LoadByName(ByVal MainTableName As String, ByVal DescColomnName As String) As DataView
            Try
                Dim da As OleDbDataAdapter
                Dim ds As New DataSet(MainTableName)
                da = New OleDbDataAdapter()
                With da
                    ' DISTINCT returns each different value of the column once; for example, a
                    ' column holding A, A, B yields the two rows A and B.
                    .SelectCommand = New OleDbCommand("SELECT DISTINCT [" & DescColomnName & "] FROM [" & MainTableName & "]", conn)
                End With
                da.Fill(ds, MainTableName)

                ' Each case stores the table in its G field and points myKeyG at it. Every call
                ' builds a new DataSet, so views returned by earlier calls keep their old rows.
                Select Case MainTableName
                    Case "Machines"
                        MachineKeyG = ds.Tables(MainTableName)
                        myKeyG = MachineKeyG
                    Case "Wire Types"
                        WireKeyG = ds.Tables(MainTableName)
                        myKeyG = WireKeyG
                    Case "Workpiece Thickness"
                        ThicknessKeyG = ds.Tables(MainTableName)
                        myKeyG = ThicknessKeyG
                    Case "Machining Method"
                        MachiningMethodKeyG = ds.Tables(MainTableName)
                        myKeyG = MachiningMethodKeyG
                    Case "Angle"
                        AngleKeyG = ds.Tables(MainTableName)
                        myKeyG = AngleKeyG
                    Case "Material Type"
                        WorkpieceKeyG = ds.Tables(MainTableName)
                        myKeyG = WorkpieceKeyG
                    Case "Tolerance"
                        FinishKeyG = ds.Tables(MainTableName)
                        myKeyG = FinishKeyG
                    Case "Standard Cuts"
                        CutsKeyG = ds.Tables(MainTableName)
                        myKeyG = CutsKeyG
                    Case Else
                        Return Nothing
                End Select
            Catch
                Return Nothing
            End Try

            If myKeyG IsNot Nothing Then
                Return myKeyG.DefaultView
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Shared counterpart of LoadByName: the same DISTINCT query on the shared conn, but it
        ''' stores nothing in instance fields, so it works without an instance once a constructor
        ''' has set conn. Names outside the eight cases return Nothing after the query has run.
        ''' </summary>
        Public Shared Function LoadTableByName(ByVal MainTableName As String, ByVal DescColomnName As String) As DataView
            Dim dv As DataView
            Try
                Dim da As OleDbDataAdapter
                Dim ds As New DataSet(MainTableName)
                da = New OleDbDataAdapter()
                With da
                    .SelectCommand = New OleDbCommand("SELECT DISTINCT [" & DescColomnName & "] FROM [" & MainTableName & "]", conn)
                End With
                da.Fill(ds, MainTableName)

                Select Case MainTableName
                    Case "Machines"
                        dv = ds.Tables(MainTableName).DefaultView
                    Case "Wire Types"
                        dv = ds.Tables(MainTableName).DefaultView
                    Case "Workpiece Thickness"
                        dv = ds.Tables(MainTableName).DefaultView
                    Case "Machining Method"
                        dv = ds.Tables(MainTableName).DefaultView
                    Case "Angle"
                        dv = ds.Tables(MainTableName).DefaultView
                    Case "Material Type"
                        dv = ds.Tables(MainTableName).DefaultView
                    Case "Tolerance"
                        dv = ds.Tables(MainTableName).DefaultView
                    Case "Standard Cuts"
                        dv = ds.Tables(MainTableName).DefaultView
                    Case Else
                        dv = Nothing
                End Select
            Catch
                dv = Nothing
            End Try
            Return dv
        End Function

        ''' <summary>
        ''' Returns the view of the table LoadAllByName loaded last; before any successful load
        ''' myKey is Nothing and this throws NullReferenceException.
        ''' </summary>
        Public Function LoadByParam() As DataView
            Return myKey.DefaultView
        End Function

        ''' <summary>
        ''' Clears the shared DataSet and recreates the eight tables with no columns. LoadAllByName
        ''' and LoadById Reset their table before filling, so the name they get must be one of
        ''' these.
        ''' </summary>
        Private Sub InitDataset()
            mainDs.Tables.Clear()
            mainDs.Tables.Add("Machines")
            mainDs.Tables.Add("Wire Types")
            mainDs.Tables.Add("Material Type")
            mainDs.Tables.Add("Machining Method")
            mainDs.Tables.Add("Workpiece Thickness")
            mainDs.Tables.Add("Angle")
            mainDs.Tables.Add("Tolerance")
            mainDs.Tables.Add("Standard Cuts")
        End Sub

        ''' <summary>
        ''' Loads into the shared table only the rows whose ParentIDColumnName equals IDValue,
        ''' replacing everything it held, and reports whether any row matched. A Nothing IDValue is
        ''' bound as an empty string. Unlike LoadAllByName, it updates the specific Key field but
        ''' not myKey.
        ''' </summary>
        Public Function LoadById(ByVal TableName As String, ByVal ParentIDColumnName As String, ByVal IDValue As String) As Boolean
            Dim result As Boolean
            Dim da As OleDbDataAdapter
            Dim err As Exception
            Try
                ' Reset runs before the query, so if the Fill below fails the shared table is left
                ' empty and the method returns False.
                mainDs.Tables(TableName).Reset()
                da = New OleDbDataAdapter()
                With da
                    .SelectCommand = New OleDbCommand("SELECT * FROM [" & TableName & "] WHERE [" & ParentIDColumnName & "]=?", conn)
                    ' OleDb binds "?" placeholders by position; the name given here is only a
                    ' label.
                    .SelectCommand.Parameters.AddWithValue("@IDValue", If(IDValue, ""))
                End With
                da.Fill(mainDs, TableName)

                Select Case TableName
                    Case "Machines"
                        MachineKey = mainDs.Tables(TableName)
                    Case "Wire Types"
                        WireKey = mainDs.Tables(TableName)
                    Case "Workpiece Thickness"
                        ThicknessKey = mainDs.Tables(TableName)
                    Case "Machining Method"
                        MachiningMethodKey = mainDs.Tables(TableName)
                    Case "Angle"
                        AngleKey = mainDs.Tables(TableName)
                    Case "Material Type"
                        WorkpieceKey = mainDs.Tables(TableName)
                    Case "Tolerance"
                        FinishKey = mainDs.Tables(TableName)
                    Case "Standard Cuts"
                        CutsKey = mainDs.Tables(TableName)
                End Select

                ' For example, a filter matching three rows gives Rows.Count 3 and True, and no
                ' match gives 0 and False.
                If mainDs.Tables(TableName).Rows.Count.Equals(0) Then
                    result = False
                Else
                    result = True
                End If
            Catch ex As Exception
                err = ex
                result = False
            End Try
            Return result
        End Function

        ''' <summary>
        ''' Counts the rows of any table whose ParentIDColumnName equals IDValue; nothing in the
        ''' code ties it to tolerances. ExecuteScalar needs conn already open, and any failure
        ''' returns 0, so the caller sees 0 both for no matching rows and for an error.
        ''' </summary>
        Public Function GetCutsCountByToleranceId(ByVal tablename As String, ByVal ParentIDColumnName As String, ByVal IDValue As String) As Integer
            Dim result As Integer
            Dim cmd As OleDbCommand
            Dim count As Integer
            Dim err As Exception
            Try
                cmd = conn.CreateCommand()
                With cmd
                    .CommandText = "SELECT COUNT(*) FROM [" & tablename & "] WHERE [" & ParentIDColumnName & "]=?"
                    .Parameters.AddWithValue("@IDValue", If(IDValue, ""))
                End With
                ' COUNT(*) comes back as a boxed number, which CInt converts; 12 matching rows
                ' give 12.
                count = CInt(cmd.ExecuteScalar())
                result = count
            Catch ex As Exception
                err = ex
                result = 0
            End Try
            Return result
        End Function

        ''' <summary>
        ''' Returns a view on a new DataSet, so the shared tables stay untouched. In Visual Basic,
        ''' Nothing compares equal to "", so both Nothing and an empty IDValue load the whole table,
        ''' and any other value filters on ParentIDColumnName.
        ''' </summary>
        Public Function LoadRefreshById(ByVal TableName As String, ByVal ParentIDColumnName As String, ByVal IDValue As String) As DataView
            Dim dv As DataView
            Dim da As OleDbDataAdapter
            Dim ds As DataSet
            Dim err As Exception
            Try
                ds = New DataSet(TableName)
                da = New OleDbDataAdapter()
                If IDValue = "" Then
                    da.SelectCommand = New OleDbCommand("SELECT * FROM [" & TableName & "]", conn)
                    da.Fill(ds, TableName)
                Else
                    With da
                        .SelectCommand = New OleDbCommand("SELECT * FROM [" & TableName & "] WHERE [" & ParentIDColumnName & "]=?", conn)
                        .SelectCommand.Parameters.AddWithValue("@IDValue", IDValue)
                    End With
                    da.Fill(ds, TableName)
                End If
                dv = ds.Tables(TableName).DefaultView
            Catch ex As Exception
                err = ex
                dv = Nothing
            End Try
            Return dv
        End Function

        ''' <summary>
        ''' ExecuteScalar returns the first column of the first row that meets both conditions,
        ''' whatever that column is, because the query selects *. Convert.ToString turns no row
        ''' (Nothing) and a NULL value (DBNull) into an empty string, and errors also give "", so ""
        ''' stands for no match, NULL or failure alike.
        ''' </summary>
        Public Function LoadSparamById(ByVal TableName As String, ByVal DescrName As String, ByVal ParentIDColumnName As String, ByVal IDValue As String, ByVal sparam As String) As String
            Dim result As String
            Dim cmd As OleDbCommand
            Dim value As String
            Dim err As Exception
            Try
                cmd = conn.CreateCommand()
                With cmd
                    ' The two placeholders are bound in text order: IDValue first, then sparam.
                    .CommandText = "SELECT * FROM [" & TableName & "] WHERE [" & ParentIDColumnName & "]=? AND [" & DescrName & "]=?"
                    .Parameters.AddWithValue("@IDValue", If(IDValue, ""))
                    .Parameters.AddWithValue("@sparam", If(sparam, ""))
                End With
                value = Convert.ToString(cmd.ExecuteScalar())
                result = value
            Catch ex As Exception
                err = ex
                result = ""
            End Try
            Return result
        End Function

        ''' <summary>
        ''' Same lookup with the single condition DescrName = sparam. It returns the first column of
        ''' the first matching row, or an empty string for no row, NULL or an error.
        ''' </summary>
        Public Function LoadSparamById(ByVal TableName As String, ByVal DescrName As String, ByVal sparam As String) As String
            Dim result As String
            Dim cmd As OleDbCommand
            Dim value As String
            Dim err As Exception
            Try
                cmd = conn.CreateCommand()
                With cmd
                    .CommandText = "SELECT * FROM [" & TableName & "] WHERE [" & DescrName & "]=?"
                    .Parameters.AddWithValue("@sparam", If(sparam, ""))
                End With
                value = Convert.ToString(cmd.ExecuteScalar())
                result = value
            Catch ex As Exception
                err = ex
                result = ""
            End Try
            Return result
        End Function

        ''' <summary>
        ''' The four CreateDataAdapter functions only pair generated SQL text with a connection.
        ''' They add no parameters; SubmitInsert, SubmitUpdate and SubmitDelete add those for each
        ''' row just before executing.
        ''' </summary>
        Public Shared Function CreateDataAdapterSelectCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
            Dim sql As String = BuildSelectCommandString(dt)
            Return New OleDbCommand(sql, MyConn)
        End Function

        Public Shared Function CreateDataAdapterUpdateCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
            Dim sql As String = BuildUpdateCommandString(dt)
            Return New OleDbCommand(sql, MyConn)
        End Function

        Public Shared Function CreateDataAdapterDeleteCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
            Dim sql As String = BuildDeleteCommandString(dt)
            Return New OleDbCommand(sql, MyConn)
        End Function

        Public Shared Function CreateDataAdapterInsertCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
            Dim sql As String = BuildInsertCommandString(dt)
            Return New OleDbCommand(sql, MyConn)
        End Function

        ''' <summary>
        ''' Produces one column name and one "?" for each DataTable column, both in column order.
        ''' For example, columns A and B give INSERT INTO [T] ([A], [B]) VALUES (?, ?), and
        ''' SubmitInsert binds one value per column in that same order.
        ''' </summary>
        Private Shared Function BuildInsertCommandString(ByVal dt As DataTable) As String
            Dim index, colCount As Integer
            Dim sql As String = "INSERT INTO [" & dt.TableName & "] "
            Dim columns As String = ""
            Dim values As String = ""
            index = 0
            colCount = dt.Columns.Count
            Dim col, col2 As DataColumn

            For Each col In dt.Columns
                ' index counts the columns already written, so only the last column goes without a
                ' trailing comma.
                If index < colCount - 1 Then
                    columns = columns & "[" & col.ColumnName & "], "
                Else
                    columns = columns & "[" & col.ColumnName & "]"
                End If
                index += 1
            Next

            index = 0
            For Each col2 In dt.Columns
                If index < colCount - 1 Then
                    values &= "?, "
                Else
                    values &= "?"
                End If
                index += 1
            Next

            columns = "(" & columns & ")"
            values = "(" & values & ")"
            sql = sql & columns & " VALUES " & values
            Return sql
        End Function

        ''' <summary>
        ''' Matches on original values bound one per column in column order. Any column also
        ''' matches when it is NULL in the database. With columns A, B: "DELETE FROM [T] WHERE
        ''' ((([A]=?) OR ([A] IS NULL)) AND (([B]=?) OR ([B] IS NULL)))".
        ''' </summary>
        Private Shared Function BuildDeleteCommandString(ByVal dt As DataTable) As String
            Dim index, colCount As Integer
            Dim sql As String = "DELETE FROM [" & dt.TableName & "] WHERE ("
            Dim where As String = ""
            index = 0
            colCount = dt.Columns.Count
            Dim col As DataColumn

            ' SubmitDelete binds one original value per column, matching the single "?" each
            ' column gets here.
            For Each col In dt.Columns
                If index = colCount - 1 Then
                    where = where & "(([" & col.ColumnName & "]=?) OR ([" & col.ColumnName & "] IS NULL))"
                Else
                    where = where & "(([" & col.ColumnName & "]=?) OR ([" & col.ColumnName & "] IS NULL)) AND "
                End If
                index += 1
            Next

            sql = sql & where & ")"
            Return sql
        End Function

        ''' <summary>
        ''' Requires every column to equal its bound value, in column order. For example, columns A
        ''' and B give SELECT * FROM [T] WHERE (([A]= ?) AND ([B]= ?)).
        ''' </summary>
        Private Shared Function BuildSelectCommandString(ByVal dt As DataTable) As String
            Dim index, colCount As Integer
            Dim sql As String = "SELECT * FROM [" & dt.TableName & "] WHERE ("
            Dim where As String = ""
            index = 0
            colCount = dt.Columns.Count
            Dim col As DataColumn

            For Each col In dt.Columns
                If index = colCount - 1 Then
                    where = where & "([" & col.ColumnName & "]= ?)"
                Else
                    where = where & "([" & col.ColumnName & "]= ?) AND "
                End If
                index += 1
            Next

            sql = sql & where & ")"
            Return sql
        End Function

        ''' <summary>
        ''' SET lists each column except the table's ID column and row key column, both looked up by
        ''' table name in SettingsReader's hashtables. WHERE lists every column, keys included, with
        ''' two placeholders each. For columns ID, A, B with ID as the ID column: UPDATE [T] SET [A]
        ''' = ?, [B] = ? WHERE ([ID] = ? OR (([ID] IS NULL ) AND (? IS NULL ))) AND clauses for A
        ''' and B, eight placeholders in all.
        ''' </summary>
        Private Shared Function BuildUpdateCommandString(ByVal dt As DataTable) As String
            Dim idKeys, rowKeys As Hashtable
            Dim index, colCount As Integer
            Dim sql As String = "UPDATE [" & dt.TableName & "] SET "
            Dim setPart As String = ""
            Dim where As String = ""
            index = 0
            colCount = dt.Columns.Count
            idKeys = SettingsReader.InitIDHashtable()
            rowKeys = SettingsReader.InitRKHashtable()
            Dim col, col2 As DataColumn

            For Each col In dt.Columns
                If col.ColumnName <> idKeys(dt.TableName) And col.ColumnName <> rowKeys(dt.TableName) Then
                    If index < colCount - 1 Then
                        setPart = setPart & "[" & col.ColumnName & "] = ?, "
                    Else
                        setPart = setPart & "[" & col.ColumnName & "] = ?"
                    End If
                    index += 1
                Else
                    index += 1
                End If
            Next

            index = 0
            For Each col2 In dt.Columns
                ' The first column puts its equality test before its NULL test and later columns
                ' put the NULL test first. SubmitUpdate binds the same original value to both
                ' placeholders of a column, so the order within each pair does not matter. Each
                ' clause matches when the stored value equals the original or both are NULL.
                If index = 0 Then
                    where = where & "([" & col2.ColumnName & "] = ? OR (([" & col2.ColumnName & "] IS NULL ) AND (? IS NULL )))"
                Else
                    where = where & " AND (((? IS NULL )AND ( [" & col2.ColumnName & "] IS NULL)) OR ([" & col2.ColumnName & "]= ?))"
                End If
                index += 1
            Next

            ' index also advances past excluded columns, so when the last column is excluded the
            ' previous entry keeps its ", ", which this trim removes. With ID, A, B where ID and B
            ' are excluded, "[A] = ?, " becomes "[A] = ?".
            setPart = setPart.TrimEnd(" "c, ","c)
            sql = sql & setPart & " WHERE " & where
            Return sql
        End Function

        ''' <summary>
        ''' Finds the table's ID column in the map from SettingsReader.InitIDHashtable2, not
        ''' InitIDHashtable, and rejects the row when that column holds DBNull. UpdateDatabase calls
        ''' it only for added rows.
        ''' </summary>
        Public Shared Function CheckRowValidity(ByVal dtsource As DataTable, ByVal dr As DataRow) As Boolean
            Dim idKeys As Hashtable = SettingsReader.InitIDHashtable2()

            If dr.Item(idKeys(dtsource.TableName)) Is DBNull.Value Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Sends each added, deleted and modified row of dtSource to the database one at a time,
        ''' using commands built from dtSource's column list, and accepts each row whose command
        ''' affected exactly one stored row.
        ''' </summary>
        Public Shared Function UpdateDatabase(ByVal dtSource As DataTable) As Hashtable
            Dim htResult As Hashtable
            Dim colCount As Integer = dtSource.Columns.Count
            htResult = New Hashtable()
            Dim da As OleDbDataAdapter
            Dim rowState As DataViewRowState
            Dim changeCount, rowsAffected As Integer
            Dim row As DataRow

            Try
                da = New OleDbDataAdapter()
                da.SelectCommand = CreateDataAdapterSelectCommand(dtSource, conn)
                da.UpdateCommand = CreateDataAdapterUpdateCommand(dtSource, conn)
                da.DeleteCommand = CreateDataAdapterDeleteCommand(dtSource, conn)
                da.InsertCommand = CreateDataAdapterInsertCommand(dtSource, conn)

                ' ModifiedOriginal picks out the modified rows; Select returns the DataRow objects
                ' themselves, and RowState still reports Modified for them below.
                rowState = DataViewRowState.Added Or DataViewRowState.Deleted Or DataViewRowState.ModifiedOriginal
                changeCount = dtSource.Select("", "", rowState).Length

                ' Select returns an array, so AcceptChanges on a deleted row, which removes that
                ' row from dtSource, does not disturb this loop.
                For Each row In dtSource.Select("", "", rowState)
                    rowsAffected = 0
                    Select Case row.RowState
                        Case DataRowState.Added
                            If CheckRowValidity(dtSource, row) Then
                                ' An added row is sent only when it has a non-null ID and its
                                ' first column is not the literal "[----- blank -----]". A row
                                ' that fails either test is not sent, so rowsAffected stays 0 and
                                ' the row gets the RowError below while staying Added.
                                If row(row.Table.Columns(0).ColumnName).ToString() <> "[----- blank -----]" Then
                                    rowsAffected = SubmitInsert(dtSource, row, da.InsertCommand)
                                End If
                            Else
                                rowsAffected = 0
                            End If
                        Case DataRowState.Deleted
                            ' Deleted rows have no Current version, so SubmitDelete reads the
                            ' Original one.
                            rowsAffected = SubmitDelete(dtSource, row, da.DeleteCommand)
                        Case DataRowState.Modified
                            rowsAffected = SubmitUpdate(dtSource, row, da.UpdateCommand)
                    End Select

                    ' Only exactly one affected row counts as success. Zero, when no stored row
                    ' matched the original values, or several, when identical stored rows matched,
                    ' leave the change pending in dtSource and set RowError, so the caller can
                    ' find these rows through HasErrors.
                    If rowsAffected = 1 Then
                        row.AcceptChanges()
                    Else
                        row.RowError = "Update attempt failed"
                    End If
                Next
            Catch ex As Exception
                ' An exception stops the loop. Rows already handled stay accepted, and the rest
                ' keep their pending changes. The caller gets the exception.
                Throw
            End Try

            Return htResult
        End Function

        ''' <summary>
        ''' Binds in the order the UPDATE text expects: first the Current value of each non-key
        ''' column for SET, then each column's Original value twice for its WHERE pair. With columns
        ''' ID, A, B and ID excluded, the order is A_New, B_New, ID_Orig1, ID_Orig2, A_Orig1,
        ''' A_Orig2, B_Orig1, B_Orig2. The exclusion test must match BuildUpdateCommandString's, or
        ''' the placeholder count and the value count no longer line up.
        ''' </summary>
        Public Shared Function SubmitUpdate(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDbCommand) As Integer
            Dim idKeys As Hashtable = SettingsReader.InitIDHashtable()
            Dim rowKeys As Hashtable = SettingsReader.InitRKHashtable()
            ' UpdateDatabase reuses one command object for every row, so each Submit method clears
            ' the previous row's values before binding.
            cmd.Parameters.Clear()
            With cmd.Parameters
                Dim col, col2 As DataColumn

                For Each col In dt.Columns
                    If col.ColumnName <> idKeys(dt.TableName) And col.ColumnName <> rowKeys(dt.TableName) Then
                        .AddWithValue(col.ColumnName & "_New", row(col.ColumnName, DataRowVersion.Current))
                    End If
                Next

                For Each col2 In dt.Columns
                    .AddWithValue(col2.ColumnName & "_Orig1", row(col2.ColumnName, DataRowVersion.Original))
                    .AddWithValue(col2.ColumnName & "_Orig2", row(col2.ColumnName, DataRowVersion.Original))
                Next
            End With
            Return cmd.ExecuteNonQuery()
        End Function

        ''' <summary>
        ''' Binds each column's current value in column order, one per "?" of the INSERT text;
        ''' DBNull values are sent as NULL.
        ''' </summary>
        Public Shared Function SubmitInsert(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDbCommand) As Integer
            cmd.Parameters.Clear()
            With cmd.Parameters
                Dim col As DataColumn

                For Each col In dt.Columns
                    .AddWithValue(col.ColumnName, row(col.ColumnName))
                Next
            End With
            Return cmd.ExecuteNonQuery()
        End Function

        ''' <summary>
        ''' Binds each column's Original value in column order, one per "?" of the DELETE text, and
        ''' returns the ExecuteNonQuery count, which UpdateDatabase compares with 1.
        ''' </summary>
        Public Shared Function SubmitDelete(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDbCommand) As Integer
            cmd.Parameters.Clear()
            With cmd.Parameters
                Dim col As DataColumn

                For Each col In dt.Columns
                    .AddWithValue(col.ColumnName, row(col.ColumnName, DataRowVersion.Original))
                Next
            End With
            Return cmd.ExecuteNonQuery()
        End Function

    End Class

End Namespace
