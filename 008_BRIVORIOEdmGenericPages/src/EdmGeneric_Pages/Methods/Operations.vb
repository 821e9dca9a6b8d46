' Connects to a Jet .mdb database through OleDb, loads its lookup tables for display, and writes
' edited rows back to it. The constructor that takes a unit and a database type clears the shared
' mainDs down to eight empty named tables. It then picks the inch or metric file, either the
' master file or a user copy that it makes from the master on first use, and stores a connection
' for it in the shared conn. The load methods read whole tables, one column of distinct values, or
' rows filtered by a parent ID. They put the result either into mainDs, with a Key field pointing
' at it, or into a new DataSet. UpdateDatabase sends pending row changes back with INSERT, UPDATE
' and DELETE text built from the DataTable's columns, and binds positional ? parameters in that
' same column order. Because conn and mainDs are Shared, every instance and every Shared method
' works on whatever the last constructor set.
Imports System.IO

Namespace EdmGeneric_Pages.Methods
    ''' <summary>
    ''' Class with all the operations mechanics of the database
    ''' </summary>
    ''' <remarks></remarks>
    Public Class Operations

#Region "Declaration"


        ''' <summary>
        ''' Holds the Jet OLE DB connection string of the file picked by the constructor, and stays
        ''' empty when no file could be picked.
        ''' </summary>
        Public DB_CONN_STRING As String = ""
        '''<summary>
        '''The Master Dataset 
        '''</summary>
        Public Shared mainDs As New DataSet("EdmGeneric_Database")
        '''<summary>
        '''The DbConnection object
        '''</summary>
        Public Shared conn As OleDb.OleDbConnection
        Public DBConn As OleDb.OleDbConnection

        '''<summary>
        '''The master Tables of the structure
        '''</summary>
        Public MachineKey As DataTable = Nothing
        ''' <summary>
        ''' Like MachineKey, these fields are set by LoadAllByName or LoadById to the mainDs table
        ''' of the same name, so they refer to that shared table rather than to a copy.
        ''' </summary>
        Public WireKey As DataTable = Nothing
        Public MaterialThicknessKey As DataTable = Nothing
        Public WoKey As DataTable = Nothing
        Public WorkpieceKey As DataTable = Nothing
        Public TaperKey As DataTable = Nothing
        Public FinishKey As DataTable = Nothing
        Public ProcessKey As DataTable = Nothing
        Public CutsKey As DataTable = Nothing
        Public CutsKey2 As DataTable = Nothing
        ''' <summary>
        ''' The table last loaded by LoadAllByName, whose DefaultView LoadByParam returns.
        ''' </summary>
        Public myKey As DataTable = Nothing

        '''<summary>
        '''Tables of distinct values loaded by LoadByName
        '''</summary>
        Public MachineKeyG As DataTable = Nothing
        ''' <summary>
        ''' Each of these fields is set by LoadByName to a table in a DataSet of its own, holding
        ''' only the one column of distinct values that was asked for.
        ''' </summary>
        Public WireKeyG As DataTable = Nothing
        Public MaterialThicknessKeyG As DataTable = Nothing
        Public WoKeyG As DataTable = Nothing
        Public WorkpieceKeyG As DataTable = Nothing
        Public TaperKeyG As DataTable = Nothing
        Public FinishKeyG As DataTable = Nothing
        Public ProcessKeyG As DataTable = Nothing
        Public CutsKeyG As DataTable = Nothing
        Public CutsKey2G As DataTable = Nothing
        ''' <summary>
        ''' The table last loaded by LoadByName.
        ''' </summary>
        Public myKeyG As DataTable = Nothing
        Public DatabaseExists As Boolean = True
        '''<summary>
        '''The store of environment paramaters
        '''</summary>
        ''' <remarks></remarks>
        Private paramaters(8)() As String
        Public sParamUnit As String
        Public sParamMachine As String
        Public sParamWire As String
        Public sParamMaterial As String
        Public sParamProcess As String
        Public sParamTaper As String
        Public sParamMatThickness As String
        Public sParamTolerance As String
        '''<summary>
        '''proof-reader hashtable object for the naming of the tables and various IDs
        '''</summary>
        Private htCr As Hashtable
        Private htRk As Hashtable
        Private htCd As Hashtable
        Private htId As Hashtable
        '''<summary>
        '''The path for the User Database 
        '''</summary>
        Private UserDatabasePath As String = ""
        '''<summary>
        '''The path for the Master Database
        '''</summary>
        Private MasterDatabasePath As String = ""
        ''' <summary>
        ''' Set by the constructor: the user directory equals UserDatabasePath, and the master
        ''' directory is the technology folder plus a fixed subfolder.
        ''' </summary>
        Public UserDatabaseDirectory As String = ""
        Public MasterDatabaseDirectory As String = ""
        '''<summary>
        '''Temp Tables
        '''</summary>
        Dim myParameters(8)() As String
        Dim sTempWireTable As DataTable
        Dim sTempMachineTable As DataTable
        Dim sTempMaterialTable As DataTable
        Dim sTempProcessTable As DataTable
        Dim sTempTaperTable As DataTable
        Dim sTempThicknessTable As DataTable
        Dim sTempToleranceTable As DataTable
        Dim sTempCutsTable As DataTable
        Public QueryAnswer As Boolean = False
#End Region

#Region "Public Voids"

        ''' <summary>
        ''' ShowDialog shows the settings form modally, so this call does not return until the form
        ''' is closed.
        ''' </summary>
        Public Sub Main()
            Dim f As New SettingsReader
            f.ShowDialog()
        End Sub

        ''' <summary>
        ''' This void resets the connection level
        ''' It does not delete or create anything but only reset the connection path to null
        ''' </summary>
        Public Sub ResetConnection()
            ' conn is Shared, so this closes the connection for every instance. conn must not be
            ' Nothing here, because State is read first, and a second call in a row would throw.
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
            ' Until a constructor assigns a new connection, the load methods catch the failure and
            ' return Nothing or an empty string.
            conn = Nothing
        End Sub

#End Region

        ''' <summary>
        ''' Constructor of the class, initializing from different environments.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Creates the user database directory if it does not exist.
        ''' </summary>
        ''' <param name="DirectoryPathName"></param>
        ''' <remarks></remarks>
        Private Sub UpdateUserDirectoryStructure(ByVal DirectoryPathName As String)
            ' Directory.CreateDirectory also creates any missing parent folders of the given path.
            Dim dir As New DirectoryInfo(DirectoryPathName)
            If Not dir.Exists = True Then
                System.IO.Directory.CreateDirectory(dir.FullName)

            End If
        End Sub

        ''' <summary>
        ''' Constructor of the class, initializing from different environments.
        ''' </summary>
        ''' <param name="str">Value that defines if it is inch or metric system</param>
        ''' <param name="DbType">Value that defines which type of DB is in use</param>
        ''' <remarks> It is accessed from the main [Open] method called by the setup screen</remarks>
        Public Sub New(ByVal str As EdmGenericEnums.Unit, ByVal DbType As EdmGenericEnums.DatabaseType)
            ' InitDataset clears the shared mainDs, which removes the tables that Key fields of
            ' other instances still point at from the set.
            InitDataset()
            Dim PathKey As String = ""
            Try
                ' On a new instance both paths start empty, so both are always looked up here. If
                ' the first lookup throws, the second is skipped, MasterDatabasePath stays empty,
                ' and the message below at the else branch is shown as well.
                If UserDatabasePath = "" Then
                    UserDatabasePath = EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.UserDatabases)
                End If
                If MasterDatabasePath = "" Then
                    MasterDatabasePath = EspritInfo.GetAppDataPath(EspritInfo.ESPRITDataPaths.TechnologyFolder)
                End If
            Catch
                'Display MessageBox
                '================================================================================
                '"Something wrong has happened while getting the appropriate path to the database."
                '================================================================================

                MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess3"), mGlobalRes.SeylSpecRes("EdmGenericDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' Any exception from here on, such as a failed copy, shows one message. It leaves conn
            ' as it was before, which may be a connection set by an earlier instance.
            Try
                If (Not MasterDatabasePath = "") Then
                    ' The master files are looked up in the Generic\CYBERIO subfolder of the
                    ' technology folder.
                    MasterDatabaseDirectory = MasterDatabasePath & "\Generic\CYBERIO"
                    UserDatabaseDirectory = UserDatabasePath


                    ' A unit value other than Inch or Metric matches no case, so DB_CONN_STRING
                    ' stays empty and the shared conn is left unchanged.
                    Select Case str
                        Case EdmGenericEnums.Unit.Inch

                            ' The default database opens the master file directly, with no
                            ' existence check. A missing file only shows up as a failure when the
                            ' connection is first used.
                            If DbType = EdmGenericEnums.DatabaseType.EdmGenericDefaultDatabase Then
                                DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & MasterDatabaseDirectory & "\NEdmGeneric-EDM_Inch.mdb"
                                conn = New OleDb.OleDbConnection(DB_CONN_STRING)
                            Else
                                ' An existing user copy is used as it is and is never replaced by
                                ' the master file.
                                If File.Exists(UserDatabaseDirectory & "\UEdmGeneric-EDM_Inch.mdb") Then
                                    DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & UserDatabaseDirectory & "\UEdmGeneric-EDM_Inch.mdb"
                                    conn = New OleDb.OleDbConnection(DB_CONN_STRING)
                                Else
                                    ' With no user copy yet, the directory is made and the master
                                    ' file is copied in. File.Copy does not overwrite, but the
                                    ' target was just found to be missing, and a missing master
                                    ' file throws to the outer Catch.
                                    If Not UserDatabasePath = "" Then
                                        UpdateUserDirectoryStructure(UserDatabaseDirectory)

                                        File.Copy(MasterDatabaseDirectory & "\NEdmGeneric-EDM_Inch.mdb", UserDatabaseDirectory & "\UEdmGeneric-EDM_Inch.mdb")
                                        DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & UserDatabaseDirectory & "\UEdmGeneric-EDM_Inch.mdb"
                                        conn = New OleDb.OleDbConnection(DB_CONN_STRING)

                                    Else
                                        '================================================================================
                                        '"Something wrong has happened while choosing the appropriate Database."
                                        'Furthermore the used method does not support [User] Custom Databases. 
                                        '================================================================================
                                        MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess5"), mGlobalRes.SeylSpecRes("EdmGenericDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    End If
                                End If
                            End If
                        ' Same choice as for Inch, but with the metric master and user file names.
                        Case EdmGenericEnums.Unit.Metric
                            If DbType = EdmGenericEnums.DatabaseType.EdmGenericDefaultDatabase Then
                                DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & MasterDatabaseDirectory & "\NEdmGeneric-EDM_Metric.mdb"
                                conn = New OleDb.OleDbConnection(DB_CONN_STRING)
                            Else
                                If File.Exists(UserDatabaseDirectory & "\UEdmGeneric-EDM_Metric.mdb") Then
                                    DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & UserDatabaseDirectory & "\UEdmGeneric-EDM_Metric.mdb"
                                    conn = New OleDb.OleDbConnection(DB_CONN_STRING)
                                Else
                                    If Not UserDatabasePath = "" Then
                                        UpdateUserDirectoryStructure(UserDatabaseDirectory)
                                        File.Copy(MasterDatabaseDirectory & "\NEdmGeneric-EDM_Metric.mdb", UserDatabaseDirectory & "\UEdmGeneric-EDM_Metric.mdb")
                                        DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & UserDatabaseDirectory & "\UEdmGeneric-EDM_Metric.mdb"
                                        conn = New OleDb.OleDbConnection(DB_CONN_STRING)

                                    Else
                                        '================================================================================
                                        '"Something wrong has happened while choosing the appropriate Database."
                                        'Furthermore the used method does not support [User] Custom Databases. 
                                        '================================================================================
                                        MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess5"), mGlobalRes.SeylSpecRes("EdmGenericDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    End If
                                End If
                            End If
                    End Select
                Else
                    '================================================================================
                    '"Something wrong has happened while getting the appropriate path to the database."
                    '================================================================================

                    MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess1"), mGlobalRes.SeylSpecRes("EdmGenericDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            Catch Exp As Exception

                '================================================================================
                '"Something wrong has happened while choosing the appropriate Database."
                '================================================================================
                MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess2"), mGlobalRes.SeylSpecRes("EdmGenericDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try


        End Sub

        ''' <summary>
        ''' myParameters has nine slots (0 to 8), so a parameters array with more than nine entries
        ''' throws IndexOutOfRangeException. Each slot gets a new four-element array holding the
        ''' value at index 0.
        ''' </summary>
        Private Sub SetParameters(ByVal parameters() As String)
            Dim i As Integer = 0
            For Each element As String In parameters
                myParameters(i) = New String(3) {}
                myParameters(i)(0) = element
                i = i + 1
            Next


        End Sub

        ''' <summary>
        ''' Reset empties the mainDs table, schema included, so Fill rebuilds its columns from
        ''' SELECT *. A name that InitDataset did not add gives Nothing from mainDs.Tables, Reset
        ''' then throws, and the Catch returns Nothing.
        ''' </summary>
        Public Function LoadAllByName(ByVal MainTableName As String) As DataView
            Try
                mainDs.Tables(MainTableName).Reset()
                Dim da As New OleDb.OleDbDataAdapter
                ' Brackets let table names with spaces, such as "Wire Types", be used in the SQL.
                da.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM [" & MainTableName & "]", conn)
                ' Filling by table name loads into the existing mainDs table of that name, so
                ' every Key field pointing at it sees the new rows.
                da.Fill(mainDs, MainTableName)
                Dim sTableName As String = ""
                Select Case MainTableName
                    Case "Machines"
                        MachineKey = mainDs.Tables(MainTableName)
                        myKey = MachineKey
                    Case "Wire Types"
                        WireKey = mainDs.Tables(MainTableName)
                        myKey = WireKey
                    Case "Taper"
                        TaperKey = mainDs.Tables(MainTableName)
                        myKey = TaperKey
                    Case "Process"
                        ProcessKey = mainDs.Tables(MainTableName)
                        myKey = ProcessKey
                    Case "Material Thickness"
                        MaterialThicknessKey = mainDs.Tables(MainTableName)
                        myKey = MaterialThicknessKey
                    Case "Material Type"
                        WorkpieceKey = mainDs.Tables(MainTableName)
                        myKey = WorkpieceKey
                    Case "Tolerance"
                        FinishKey = mainDs.Tables(MainTableName)
                        myKey = FinishKey
                    Case "Standard Cuts"
                        CutsKey = mainDs.Tables(MainTableName)
                        myKey = CutsKey
                    Case Else
                        Return Nothing
                End Select
            Catch Exp As Exception
                Return Nothing
            End Try

            ' myKey is set for each of the eight listed names, and any other name or a failed
            ' load returns Nothing above, so myKey holds the table just loaded here.
            Return (myKey.DefaultView)
        End Function

        ''' <summary>
        ''' Same as loadallbyname but without incorporating into the dataset
        ''' </summary>
        ''' <param name="MainTableName"></param>
        ''' <returns></returns>
        Public Function LoadAllByNameEdit(ByVal MainTableName As String) As DataView
            ' A new DataSet is made on each call, so edits made through the returned view never
            ' reach mainDs or the Key fields. Any table in the database can be read, not only the
            ' eight names.
            Try
                Dim ds As New DataSet(MainTableName)
                Dim da As New OleDb.OleDbDataAdapter
                da.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM [" & MainTableName & "]", conn)
                da.Fill(ds, MainTableName)
                Return (ds.Tables(MainTableName).DefaultView)
            Catch Exp As Exception
                Return Nothing

            End Try

        End Function
        Public Sub GuidGenerator(ByVal ID As String)
            Try
                Dim g As New Guid(Guid.NewGuid.ToString)
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' SELECT DISTINCT gives a one-column table with one row per distinct value. For example,
        ''' the values A, A, B and NULL give three rows. The table is stored in the matching G field
        ''' and in myKeyG.
        ''' </summary>
        Public Function LoadByName(ByVal MainTableName As String, ByVal DescColomnName As String) As DataView
            Try
                Dim ds As New DataSet(MainTableName)
                Dim da As New OleDb.OleDbDataAdapter

                ' Both names are put in brackets, so column and table names that contain spaces
                ' work.
                da.SelectCommand = New OleDb.OleDbCommand("SELECT DISTINCT [" & DescColomnName & "] FROM [" & MainTableName & "]", conn)


                da.Fill(ds, MainTableName)
                Select Case MainTableName
                    Case "Machines"
                        MachineKeyG = ds.Tables(MainTableName)
                        myKeyG = MachineKeyG
                    Case "Wire Types"
                        WireKeyG = ds.Tables(MainTableName)
                        myKeyG = WireKeyG
                    Case "Taper"
                        TaperKeyG = ds.Tables(MainTableName)
                        myKeyG = TaperKeyG

                    Case "Process"
                        ProcessKeyG = ds.Tables(MainTableName)
                        myKeyG = ProcessKeyG
                    Case "Material Thickness"
                        MaterialThicknessKeyG = ds.Tables(MainTableName)
                        myKeyG = MaterialThicknessKeyG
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
            Catch Exp As Exception
                Return Nothing
            End Try
            ' Any other name or a failed load returns Nothing above, so myKeyG holds the table
            ' just loaded here.
            If Not myKeyG Is Nothing Then
                ' Assigning to the function name sets the return value without leaving the
                ' function.
                LoadByName = myKeyG.DefaultView
            Else
                LoadByName = Nothing
            End If

        End Function

        ''' <summary>
        ''' Shared version of LoadByName that uses the shared conn and stores nothing in any field.
        ''' The query runs for any name, but only the eight listed names return its view.
        ''' </summary>
        Public Shared Function LoadTableByName(ByVal MainTableName As String, ByVal DescColomnName As String) As DataView
            Try
                Dim ds As New DataSet(MainTableName)
                Dim da As New OleDb.OleDbDataAdapter

                da.SelectCommand = New OleDb.OleDbCommand("SELECT DISTINCT [" & DescColomnName & "] FROM [" & MainTableName & "]", conn)


                da.Fill(ds, MainTableName)
                Select Case MainTableName
                    Case "Machines"
                        Return (ds.Tables(MainTableName).DefaultView)
                    Case "Wire Types"
                        Return (ds.Tables(MainTableName).DefaultView)
                    Case "Taper"
                        Return (ds.Tables(MainTableName).DefaultView)
                    Case "Process"
                        Return (ds.Tables(MainTableName).DefaultView)
                    Case "Material Thickness"
                        Return (ds.Tables(MainTableName).DefaultView)
                    Case "Material Type"
                        Return (ds.Tables(MainTableName).DefaultView)
                    Case "Tolerance"
                        Return (ds.Tables(MainTableName).DefaultView)
                    Case "Standard Cuts"
                        Return (ds.Tables(MainTableName).DefaultView)
                    Case Else
                        Return Nothing
                End Select
            Catch Exp As Exception
                Return Nothing
            End Try

        End Function
        ''' <summary>
        ''' Returns the view of the table last loaded by LoadAllByName. If nothing has been loaded
        ''' yet, myKey is Nothing and this throws, with no Catch here.
        ''' </summary>
        Public Function LoadByParam() As DataView
            Return (myKey.DefaultView)

        End Function

        ''' <summary>
        ''' Tables.Add throws on a duplicate name, so Clear must come first. These eight names are
        ''' the only ones LoadAllByName and LoadById can fill.
        ''' </summary>
        Private Sub InitDataset()
            mainDs.Tables.Clear()
            mainDs.Tables.Add("Machines")
            mainDs.Tables.Add("Wire Types")
            mainDs.Tables.Add("Material Type")
            mainDs.Tables.Add("Process")
            mainDs.Tables.Add("Taper")
            mainDs.Tables.Add("Material Thickness")
            mainDs.Tables.Add("Tolerance")
            mainDs.Tables.Add("Standard Cuts")

        End Sub

        ''' <summary>
        ''' Reloads one mainDs table with only the rows whose parent column equals IDValue, and
        ''' returns True when at least one row matched. Unlike LoadAllByName, it does not change
        ''' myKey. An unknown table name throws at Reset, and the Catch returns False.
        ''' </summary>
        Public Function LoadById(ByVal TableName As String, ByVal ParentIDColumnName As String, ByVal IDValue As String) As Boolean
            Try
                mainDs.Tables(TableName).Reset()

                Dim da As New OleDb.OleDbDataAdapter
                da.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM [" & TableName & "]" & " WHERE [" & ParentIDColumnName & "]=?", conn)
                ' OleDb binds ? parameters by position, not by name. A Nothing IDValue is sent as
                ' an empty string, so it matches rows holding an empty string, not NULL rows.
                da.SelectCommand.Parameters.AddWithValue(ParentIDColumnName, If(IDValue, ""))
                da.Fill(mainDs, TableName)




                Select Case TableName

                    Case "Machines"
                        MachineKey = mainDs.Tables(TableName)

                    Case "Wire Types"
                        WireKey = mainDs.Tables(TableName)

                    Case "Taper"
                        TaperKey = mainDs.Tables(TableName)

                    Case "Process"
                        ProcessKey = mainDs.Tables(TableName)
                    Case "Material Thickness"
                        MaterialThicknessKey = mainDs.Tables(TableName)
                    Case "Material Type"
                        WorkpieceKey = mainDs.Tables(TableName)

                    Case "Tolerance"
                        FinishKey = mainDs.Tables(TableName)
                    Case "Standard Cuts"
                        CutsKey = mainDs.Tables(TableName)

                End Select

                ' True only when the filtered load produced at least one row.
                If mainDs.Tables(TableName).Rows.Count.Equals(0) Then

                    Return False
                Else
                    Return True

                End If
            Catch e As Exception
                Return False

            End Try

        End Function

        ''' <summary>
        ''' Refresh a Dataview without filling the MainDS
        ''' </summary>
        ''' <param name="TableName"></param>
        ''' <param name="ParentIDColumnName"></param>
        ''' <param name="IDValue"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function LoadRefreshById(ByVal TableName As String, ByVal ParentIDColumnName As String, ByVal IDValue As String) As DataView
            ' In VB, Nothing compares equal to "", so both a Nothing and an empty IDValue load the
            ' whole table unfiltered.
            Try

                Dim dtst = New DataSet(TableName)
                Dim da As New OleDb.OleDbDataAdapter

                If IDValue = "" Then
                    da.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM [" & TableName & "]", conn)
                    da.Fill(dtst, TableName)
                Else
                    da.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM [" & TableName & "]" & " WHERE [" & ParentIDColumnName & "]=?", conn)
                    da.SelectCommand.Parameters.AddWithValue(ParentIDColumnName, IDValue)
                    da.Fill(dtst, TableName)
                End If
                Return dtst.Tables(TableName).DefaultView

            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' ExecuteScalar returns the first column of the first matching row, which with SELECT * is
        ''' the table's first column. Convert.ToString turns both no match (Nothing) and a NULL
        ''' value into an empty string, the same result as a caught error.
        ''' </summary>
        Public Function LoadSparamById(ByVal TableName As String, ByVal DescrName As String, ByVal ParentIDColumnName As String, ByVal IDValue As String, _
                                       ByVal sparam As String) As String
            Try
                ' Unlike DataAdapter.Fill, ExecuteScalar does not open the connection itself. If
                ' conn is closed, the call throws and "" is returned.
                Dim cmd As OleDb.OleDbCommand = conn.CreateCommand

                cmd.CommandText = "SELECT * FROM [" & TableName & "]" & " WHERE [" & ParentIDColumnName & "]=?" & " AND [" & DescrName & "]=?"
                cmd.Parameters.AddWithValue(ParentIDColumnName, If(IDValue, ""))
                cmd.Parameters.AddWithValue(DescrName, If(sparam, ""))

                Dim sTempId As String = Convert.ToString(cmd.ExecuteScalar())
                Return sTempId

            Catch ex As Exception
                Return ""
            End Try

        End Function

        ''' <summary>
        ''' Same lookup as the overload above, but matching on the description column alone.
        ''' </summary>
        Public Function LoadSparamById(ByVal TableName As String, ByVal DescrName As String, ByVal sparam As String) As String
            Try
                Dim cmd As OleDb.OleDbCommand = conn.CreateCommand

                cmd.CommandText = "SELECT * FROM [" & TableName & "]" & " WHERE [" & DescrName & "]=?"
                cmd.Parameters.AddWithValue(DescrName, If(sparam, ""))


                Dim sTempId As String = Convert.ToString(cmd.ExecuteScalar())
                Return sTempId
            Catch ex As Exception
                Return ""
            End Try

        End Function

        ''' <summary>
        ''' Function which creates the appropriate Update, Delete and Insert DataAdapter Commands
        ''' </summary>
        ''' <param name="dt"></param>
        ''' <param name="MyConn"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateDataAdapterSelectCommand(ByVal dt As DataTable, ByVal MyConn As OleDb.OleDbConnection) As OleDb.OleDbCommand

            ' Only the text is built here. The command gets no parameters, which the Submit
            ' methods add row by row in the same column order the text uses.
            Dim selCmd As String = BuildSelectCommandString(dt)
            Dim selectCommand As New OleDb.OleDbCommand(selCmd, MyConn)
            Return selectCommand
        End Function
        Public Shared Function CreateDataAdapterUpdateCommand(ByVal dt As DataTable, ByVal MyConn As OleDb.OleDbConnection) As OleDb.OleDbCommand

            Dim selCmd As String = BuildUpdateCommandString(dt)
            Dim selectCommand As New OleDb.OleDbCommand(selCmd, MyConn)
            Return selectCommand
        End Function
        Public Shared Function CreateDataAdapterDeleteCommand(ByVal dt As DataTable, ByVal MyConn As OleDb.OleDbConnection) As OleDb.OleDbCommand

            Dim selCmd As String = BuildDeleteCommandString(dt)
            Dim selectCommand As New OleDb.OleDbCommand(selCmd, MyConn)
            Return selectCommand
        End Function

        Public Shared Function CreateDataAdapterInsertCommand(ByVal dt As DataTable, ByVal MyConn As OleDb.OleDbConnection) As OleDb.OleDbCommand

            Dim selCmd As String = BuildInsertCommandString(dt)
            Dim selectCommand As New OleDb.OleDbCommand(selCmd, MyConn)
            Return selectCommand
        End Function


        ''' <summary>
        ''' This is the function that builds-up the text of the related SQL Commands
        ''' </summary>
        ''' <param name="dt"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function BuildInsertCommandString(ByVal dt As DataTable) As String
            ' Example: a table "Taper" with columns ID and Name gives INSERT INTO [Taper] ([ID],
            ' [Name]) VALUES (?, ?). Every column is listed, the ID included.
            Dim insertCommand As String = "INSERT INTO [" & dt.TableName & "] "
            Dim strColsList As String = ""
            Dim strArgsList As String = ""
            Dim counter, colCount As Integer

            counter = 0

            colCount = dt.Columns.Count

            For Each col As DataColumn In dt.Columns
                ' The comma is left off only after the last column, so the column list and the ?
                ' list stay the same length.
                If (counter < (colCount - 1)) Then
                    strColsList &= "[" & col.ColumnName & "], "
                Else
                    strColsList &= "[" & col.ColumnName & "]"
                End If
                counter += 1
            Next

            counter = 0
            For Each col As DataColumn In dt.Columns
                If (counter < (colCount - 1)) Then
                    strArgsList &= "?, "
                Else
                    strArgsList &= "?"
                End If
                counter += 1
            Next
            strColsList = "(" & strColsList & ")"
            strArgsList = "(" & strArgsList & ")"

            insertCommand &= (strColsList & " VALUES " & strArgsList)

            Return insertCommand
        End Function


        Private Shared Function BuildDeleteCommandString(ByVal dt As DataTable) As String

            ' Example: columns A and B give DELETE FROM [T] WHERE ((([A]=?) OR ([A] IS NULL)) AND
            ' (([B]=?) OR ([B] IS NULL))). That is one ? per column, matching the one parameter
            ' per column that SubmitDelete adds.
            Dim DeleteCommand As String = "DELETE FROM [" & dt.TableName & "] WHERE ("
            Dim strColsAndParamsList As String = ""
            Dim strArgsList As String = ""
            Dim counter, colCount As Integer

            counter = 0

            colCount = dt.Columns.Count

            ' Every column also matches when the stored value is NULL.
            For Each col As DataColumn In dt.Columns
                If (counter = (colCount - 1)) Then
                    strColsAndParamsList &= "(([" & col.ColumnName & "]=?) OR ([" & col.ColumnName & "] IS NULL))"
                Else
                    strColsAndParamsList &= "(([" & col.ColumnName & "]=?) OR ([" & col.ColumnName & "] IS NULL)) AND "
                End If
                counter += 1
            Next

            DeleteCommand &= strColsAndParamsList & ")"

            Return DeleteCommand
        End Function


        Private Shared Function BuildSelectCommandString(ByVal dt As DataTable) As String
            ' Example: columns A and B give SELECT * FROM [T] WHERE (([A]= ?) AND ([B]= ?)).
            ' Unlike the delete text, a NULL value here only matches through = ?.
            Dim SelectCommand As String = "SELECT * FROM [" & dt.TableName & "] WHERE ("
            Dim strColsAndParamsList As String = ""
            Dim strArgsList As String = ""
            Dim counter, colCount As Integer

            counter = 0

            colCount = dt.Columns.Count

            For Each col As DataColumn In dt.Columns
                If (counter = (colCount - 1)) Then
                    strColsAndParamsList &= "([" & col.ColumnName & "]= ?)"
                Else
                    strColsAndParamsList &= "([" & col.ColumnName & "]= ?) AND "
                End If
                counter += 1
            Next


            SelectCommand &= strColsAndParamsList & ")"

            Return SelectCommand
        End Function

        Private Shared Function BuildUpdateCommandString(ByVal dt As DataTable) As String

            ' The SET list skips the table's ID and Rk columns, which are looked up in
            ' SettingsReader's hashtables by table name. The WHERE part puts two ? per column over
            ' all columns, matching SubmitUpdate's parameters.
            Dim updateCommand As String = "UPDATE [" & dt.TableName & "] SET "
            Dim strColsList As String = ""
            Dim strColsandParam As String = ""
            Dim counter, colCount As Integer
            counter = 0

            colCount = dt.Columns.Count



            Dim IDs As Hashtable = SettingsReader.InitIDHashtable
            Dim Rk As Hashtable = SettingsReader.InitRKHashtable

            For Each col As DataColumn In dt.Columns
                ' counter goes up for skipped columns too, so the comma depends on position among
                ' all columns. If the last column is skipped, the list ends in ", ", which is
                ' trimmed below. Example: Name, Value, ID with ID skipped gives "[Name] = ?,
                ' [Value] = ?, ".
                If (col.ColumnName <> IDs(dt.TableName)) And (col.ColumnName <> Rk(dt.TableName)) Then
                    If (counter < (colCount - 1)) Then
                        strColsList &= "[" & col.ColumnName & "] = ?, "
                    Else
                        strColsList &= "[" & col.ColumnName & "] = ?"
                    End If
                    counter += 1
                Else
                    counter += 1
                End If
            Next

            counter = 0
            For Each col As DataColumn In dt.Columns
                If counter = 0 Then
                    ' The first column puts [col] = ? before ? IS NULL, while the later ones
                    ' reverse that order. SubmitUpdate binds the same original value to both ?, so
                    ' the order does not change the result.
                    strColsandParam &= "([" & col.ColumnName & "] = ? OR (([" & col.ColumnName & "] IS NULL ) AND (? IS NULL )))"
                Else

                    strColsandParam = strColsandParam & " AND " & "(((? IS NULL )AND ( [" & col.ColumnName & "] IS NULL)) OR ([" & col.ColumnName & "]= ?))"

                End If
                counter += 1
            Next

            ' Removes the trailing separator left when the final column was one of the skipped key
            ' columns.
            If strColsList.EndsWith(", ") Then strColsList = strColsList.Substring(0, strColsList.Length - 2)
            updateCommand &= strColsList & " WHERE " & strColsandParam


            Return updateCommand

        End Function


        ''' <summary>
        ''' A row counts as valid only when its value in the ID column, found in the
        ''' InitIDHashtable2 lookup for this table name, is not DBNull. UpdateDatabase never inserts
        ''' an added row that fails this test.
        ''' </summary>
        Public Shared Function CheckRowValidity(ByVal dtsource As DataTable, ByVal dr As DataRow) As Boolean

            Dim IDs As Hashtable = SettingsReader.InitIDHashtable2()
            If dr.Item(IDs(dtsource.TableName)) Is DBNull.Value Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Writes every added, deleted and modified row of dtSource through the shared conn, one
        ''' command per row. Rows that succeed are accepted; the rest keep their pending state and
        ''' get a RowError.
        ''' </summary>
        Public Shared Function UpdateDatabase(ByVal dtSource As DataTable) As Hashtable

            Dim colCount As Integer = dtSource.Columns.Count


            'Declare the hashtable returned to the caller
            Dim ht As New Hashtable

            ' An exception stops the loop and is shown to the user. Rows handled before it are
            ' already written and accepted, and the rest keep their pending changes.
            Try

                ' The four commands are rebuilt on each call from dtSource's current columns, so
                ' their ? counts always match what the Submit methods bind.
                Dim da As New OleDb.OleDbDataAdapter
                'Set the generated Commands
                da.SelectCommand = CreateDataAdapterSelectCommand(dtSource, conn)
                da.UpdateCommand = CreateDataAdapterUpdateCommand(dtSource, conn)
                da.DeleteCommand = CreateDataAdapterDeleteCommand(dtSource, conn)
                da.InsertCommand = CreateDataAdapterInsertCommand(dtSource, conn)

                'Get Deleted and Added rows
                Dim modFlags As DataViewRowState = DataViewRowState.Added _
                Or DataViewRowState.Deleted _
                Or DataViewRowState.ModifiedOriginal

                'Select modified rows
                Dim updCount As Integer = dtSource.Select("", "", modFlags).Length

                Dim updateCount As Integer

                ' Select returns an array, so AcceptChanges inside the loop, which removes deleted
                ' rows from the table, does not disturb the iteration. The ModifiedOriginal flag
                ' is what brings in the modified rows.
                For Each row As DataRow In dtSource.Select("", "", modFlags)
                    ' Reset for each row, so a row that runs no command keeps 0 and is marked as
                    ' failed.
                    updateCount = 0
                    Select Case row.RowState
                        Case DataRowState.Added
                            If CheckRowValidity(dtSource, row) = True Then
                                ' A row whose first column holds the blank placeholder text is not
                                ' inserted. It keeps updateCount 0, so it also gets the RowError
                                ' and stays Added.
                                If Not row(row.Table.Columns(0).ColumnName).ToString = "[----- blank -----]" Then
                                    updateCount = SubmitInsert(dtSource, row, da.InsertCommand)
                                End If
                            Else
                                updateCount = 0
                            End If

                        Case DataRowState.Deleted
                            updateCount = SubmitDelete(dtSource, row, da.DeleteCommand)
                        Case DataRowState.Modified
                            updateCount = SubmitUpdate(dtSource, row, da.UpdateCommand)
                    End Select
                    ' Exactly one affected row counts as success. Zero (the WHERE matched nothing)
                    ' or more than one (several matching rows) sets RowError and keeps the change
                    ' pending. AcceptChanges on a deleted row removes it from the table.
                    If (updateCount <> 1) Then
                        row.RowError = "Update attempt failed"
                    Else
                        row.AcceptChanges()
                    End If


                Next

            Catch ex As Exception
                MessageBox.Show(ex.Message, mGlobalRes.SeylSpecRes("EdmGenericDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            Return ht     'return hashtable

        End Function

        Public Shared Function SubmitUpdate(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDb.OleDbCommand) As Integer

            ' Uses the same hashtables as BuildUpdateCommandString, so both skip the same columns
            ' and the number of SET parameters matches the SET ? count.
            Dim IDs As Hashtable = SettingsReader.InitIDHashtable()
            Dim Rk As Hashtable = SettingsReader.InitRKHashtable()
            'Get Parameters
            cmd.Parameters.Clear()

            'Get Parameters
            Dim parmCollection As OleDb.OleDbParameterCollection = cmd.Parameters

            ' First the current values for the SET list, in column order, skipping the ID and Rk
            ' columns just as the builder does.
            For Each col As DataColumn In dt.Columns
                If (col.ColumnName <> IDs(dt.TableName)) And (col.ColumnName <> Rk(dt.TableName)) Then
                    parmCollection.AddWithValue(col.ColumnName & "_New", row(col.ColumnName, DataRowVersion.Current))
                End If

            Next
            ' Then two copies of each original value, one for each ? that the WHERE text gives
            ' that column. Example: three columns add six parameters here.
            For Each col As DataColumn In dt.Columns
                parmCollection.AddWithValue(col.ColumnName & "_Orig1", row(col.ColumnName, DataRowVersion.Original))
                parmCollection.AddWithValue(col.ColumnName & "_Orig2", row(col.ColumnName, DataRowVersion.Original))
            Next

            Return cmd.ExecuteNonQuery()

        End Function

        ''' <summary>
        ''' Binds the current value of every column, the ID included, in column order, matching the
        ''' column list and the ? list of the insert text.
        ''' </summary>
        Public Shared Function SubmitInsert(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDb.OleDbCommand) As Integer


            'Clears the command fields
            cmd.Parameters.Clear()

            'Get Parameters
            Dim parmCollection As OleDb.OleDbParameterCollection = cmd.Parameters

            For Each col As DataColumn In dt.Columns
                parmCollection.AddWithValue(col.ColumnName, row(col.ColumnName))
            Next
            Return cmd.ExecuteNonQuery()

        End Function

        ''' <summary>
        ''' A deleted row has no current version, so only DataRowVersion.Original can be read. One
        ''' value is bound per column, matching the one ? per column in the delete text.
        ''' </summary>
        Public Shared Function SubmitDelete(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDb.OleDbCommand) As Integer


            cmd.Parameters.Clear()


            'Get Parameters
            Dim parmCollection As OleDb.OleDbParameterCollection = cmd.Parameters

            For Each col As DataColumn In dt.Columns
                parmCollection.AddWithValue(col.ColumnName, row(col.ColumnName, DataRowVersion.Original))
            Next


            Return cmd.ExecuteNonQuery()

        End Function

    End Class

End Namespace
