' Opens a Jet OLE DB connection to a metric or inch database file and moves its tables between
' that file and ADO.NET DataTables. The unit-taking constructor rebuilds the six named tables of
' the shared mainDs. It then points the shared conn at either the master file or a per-user copy,
' copying the master into the user folder the first time. The Load functions fill tables or views
' from conn, either into mainDs and the Key fields or into fresh datasets. UpdateDatabase writes a
' table's pending rows back through positional-parameter INSERT, UPDATE and DELETE commands built
' from its column list. Because conn and mainDs are Shared, every instance and the Shared
' functions work on whichever file the most recently constructed instance opened, so that
' construction must come before any load or save.
Imports System.Data.OleDb
Imports System.IO
Imports BRIVORIO.Fanuc_Pages.IxriRia
Namespace Fanuc_Pages.Methods
''' <summary>
''' Instance members hold the results of this object's loads. Shared members work only through conn
''' and mainDs, so they can run without an instance once some instance has set conn.
''' </summary>
Public Class Operations



    ''' <summary>
    ''' Replaced by the unit-taking constructor. The parameterless constructor keeps this value but
    ''' creates no connection from it.
    ''' </summary>
    Public DB_CONN_STRING As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\NFanuc-EDM_Metric.mdb"
    ''' <summary>
    ''' Shared by every instance and every Shared function. Each unit-taking constructor replaces
    ''' it, so the last instance built decides which file all of them read and write.
    ''' </summary>
    Public Shared conn As OleDbConnection
    Public DBConn As OleDbConnection
    ''' <summary>
    ''' The fields without a G suffix point at tables inside the shared mainDs, filled by
    ''' LoadAllByName and LoadById. The G fields point at tables in the separate datasets that
    ''' LoadByName creates on each call.
    ''' </summary>
    Public WireKey As DataTable = Nothing
    Public MaterialThicknessKey As DataTable = Nothing
    Public WorkpieceKey As DataTable = Nothing
    Public NumberOfCutsKey As DataTable = Nothing
    Public CutsKey As DataTable = Nothing
    Public CutsKey2 As DataTable = Nothing
    ''' <summary>
    ''' Set by LoadAllByName to the table it just loaded. LoadByParam returns this table's view, so
    ''' it stays Nothing until a LoadAllByName call succeeds.
    ''' </summary>
    Public myKey As DataTable = Nothing
    Public WireKeyG As DataTable = Nothing
    Public MaterialThicknessKeyG As DataTable = Nothing
    Public WoKeyG As DataTable = Nothing
    Public WorkpieceKeyG As DataTable = Nothing
    Public NumberOfCutsKeyG As DataTable = Nothing
    Public CutsKeyG As DataTable = Nothing
    Public CutsKey2G As DataTable = Nothing
    Public CuttingConditionsKey As DataTable = Nothing
    Public CuttingConditionsKeyG As DataTable = Nothing
    Public myKeyG As DataTable = Nothing
    Public DatabaseExists As Boolean = True
    ''' <summary>
    ''' InitDataset empties this dataset and recreates its six named tables. LoadAllByName and
    ''' LoadById then refill those tables in place, so a view taken earlier from one of them sees
    ''' the new rows.
    ''' </summary>
    Public Shared mainDs As New DataSet("Fanuc_Database")
    Public sParamUnit As String
    Public sParamWire As String
    Public sParamMaterial As String
    Public sParamMaterialThickness As String
    Public sParamCuttingConditions As String
    Dim paramaters(6)() As String
    Dim htCr, htRk, htCd, htId As Hashtable
    ''' <summary>
    ''' Both start empty for each new instance, so the constructor always asks for the data paths.
    ''' </summary>
    Private UserDatabasePath As String = ""
    Private MasterDatabasePath As String = ""
    ''' <summary>
    ''' Set by the constructor to the folders the master and user files are read from. They stay
    ''' empty when the master path is not found.
    ''' </summary>
    Public UserDatabaseDirectory As String = ""
    Public MasterDatabaseDirectory As String = ""

    ''' <summary>
    ''' Shows SettingsReader modally and returns only when that dialog closes.
    ''' </summary>
    Public Sub Main()
        Dim f As New SettingsReader
        f.ShowDialog()

    End Sub

    ''' <summary>
    ''' Requires conn to have been created by a constructor, because conn.State is read before any
    ''' null check. Afterwards conn is Nothing for every instance, and calls that use it fail until
    ''' another unit-taking constructor runs.
    ''' </summary>
    Public Sub ResetConnection()

        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        conn = Nothing

    End Sub
    ''' <summary>
    ''' Touches neither mainDs nor conn. An instance built this way uses whatever connection another
    ''' instance last set.
    ''' </summary>
    Public Sub New()

    End Sub

    'En caso de que no exista el directorio, lo crea
    Private Sub UpdateUserDirectoryStructure(ByVal DirectoryPathName As String)

        ' CreateDirectory also creates any missing parent folders, so a deep user path works on
        ' first use.
        Dim Folders As New DirectoryInfo(DirectoryPathName)
        If Not Folders.Exists Then
            Directory.CreateDirectory(Folders.FullName)

        End If

    End Sub
    'Constructor al que se le manda un parametro y carga el mdb dependiendo de la unidad (inch o metric)
    Public Sub New(ByVal str As FanucEnums.Unit, ByVal DbType As FanucEnums.DatabaseType)
        ' Runs first and clears the shared mainDs. Building any instance therefore discards rows
        ' loaded through every other instance.
        InitDataset()
        'Database Location (User, Default)
        Try
            If UserDatabasePath = "" Then
                UserDatabasePath = EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.UserDatabases)
            End If
            If MasterDatabasePath = "" Then
                MasterDatabasePath = EspritInfo.GetAppDataPath(EspritInfo.ESPRITDataPaths.TechnologyFolder)
            End If
        Catch
            ' When the path lookup throws, only this message is shown and construction continues.
            ' MasterDatabasePath may then still be empty, which leads to the second message below.
            MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess3"), mGlobalRes.SeylSpecRes("FanucDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        Try
            If MasterDatabasePath <> "" Then 'If Statement must be True and the Execution will continue
                ' Master databases sit in the Fanuc\CYBERIO subfolder of the technology folder; user
                ' copies sit directly in the user database folder.
                MasterDatabaseDirectory = MasterDatabasePath & "\Fanuc\CYBERIO"
                UserDatabaseDirectory = UserDatabasePath
                ' A unit value other than Inch or Metric matches no branch and leaves conn
                ' unchanged.
                Select Case str
                    Case FanucEnums.Unit.Inch

                        ' The default type opens the master file itself, so later saves through
                        ' UpdateDatabase change that file directly.
                        If DbType = FanucEnums.DatabaseType.FanucDefaultDatabase Then 'Creating Conection to Database from the Master Database Directory
                            DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & MasterDatabaseDirectory & "\NFanuc-EDM_Inch.mdb"
                            conn = New OleDbConnection(DB_CONN_STRING)
                        Else
                            ' Any other database type prefers the per-user copy and uses it as it
                            ' is when it already exists.
                            If File.Exists(UserDatabaseDirectory & "\UFanuc-EDM_Inch.mdb") Then
                                DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & UserDatabaseDirectory & "\UFanuc-EDM_Inch.mdb"
                                conn = New OleDbConnection(DB_CONN_STRING)

                            ElseIf UserDatabasePath <> "" Then

                                UpdateUserDirectoryStructure(UserDatabaseDirectory)
                                ' Runs only when the user copy is missing, so it never overwrites
                                ' user edits. A missing master file makes File.Copy throw, which
                                ' ends in the message at the Catch with conn left unchanged.
                                File.Copy(MasterDatabaseDirectory & "\NFanuc-EDM_Inch.mdb", UserDatabaseDirectory & "\UFanuc-EDM_Inch.mdb")

                                DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & UserDatabaseDirectory & "\UFanuc-EDM_Inch.mdb"
                                conn = New OleDbConnection(DB_CONN_STRING)

                            Else
                                ' Reached when the user data path is empty, so no copy can be made
                                ' and conn is not replaced.
                                MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess5"), mGlobalRes.SeylSpecRes("FanucDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If

                        End If


                    ' Mirrors the inch branch, using the metric file names.
                    Case FanucEnums.Unit.Metric

                        If DbType = FanucEnums.DatabaseType.FanucDefaultDatabase Then 'Creating Conection to Database from the Master Database Directory
                            DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & MasterDatabaseDirectory & "\NFanuc-EDM_Metric.mdb"
                            conn = New OleDbConnection(DB_CONN_STRING)
                        Else
                            If File.Exists(UserDatabaseDirectory & "\UFanuc-EDM_Metric.mdb") Then
                                DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & UserDatabaseDirectory & "\UFanuc-EDM_Metric.mdb"
                                conn = New OleDbConnection(DB_CONN_STRING)
                            ElseIf UserDatabasePath <> "" Then

                                UpdateUserDirectoryStructure(UserDatabaseDirectory)

                                File.Copy(MasterDatabaseDirectory & "\NFanuc-EDM_Metric.mdb", UserDatabaseDirectory & "\UFanuc-EDM_Metric.mdb")

                                DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & UserDatabaseDirectory & "\UFanuc-EDM_Metric.mdb"
                                conn = New OleDbConnection(DB_CONN_STRING)
                            Else
                                MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess5"), mGlobalRes.SeylSpecRes("FanucDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        End If

                End Select
            Else 'MasterDatabasePath = "" (If the Brivorio database is not create the conection is not create)
                MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess1"), mGlobalRes.SeylSpecRes("FanucDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            ' Any failure in this block leaves conn holding its earlier value, which is Nothing or
            ' the connection of a previously constructed instance.
            MessageBox.Show(mGlobalRes.SeylSpecRes("ReadingOperationMess2"), mGlobalRes.SeylSpecRes("FanucDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Stores each string as the first entry of a new four-slot array in myParameters. myParameters
    ''' has seven slots (0 to 6), so an eighth string throws IndexOutOfRangeException.
    ''' </summary>
    Private Sub SetParameters(ByVal parameters As String())
        Dim i As Integer = 0
        For Each sParam As String In parameters
            myParameters(i) = New String(3) {}
            myParameters(i)(0) = sParam
            ' Only the increment matters here, and the Min result is discarded, so i advances by
            ' exactly one per string.
            System.Math.Min(System.Threading.Interlocked.Increment(i), i - 1)

        Next
    End Sub

#Region "Public Methods"
#Region "Load"
    'routines to load data to the controls.
    'This data constitutes the basic entry points to the hierarchy data
    Dim myParameters(6)() As String
#Region "Load Data Tables"
    ''' <summary>
    ''' Refills the mainDs table of the given name with every row and column from the database table
    ''' of the same name. It returns that table's DefaultView, or Nothing on any failure.
    ''' </summary>
    Public Function LoadAllByName(ByVal MainTableName As String) As DataView
        Try
            ' Reset removes the table's rows and columns, so Fill rebuilds the schema from the
            ' database. A name outside the six InitDataset tables makes Tables() return Nothing,
            ' so this line throws and the method returns Nothing.
            mainDs.Tables(MainTableName).Reset()
            'create a data adapter object and use it to fill the new 
            'WireTypes DataTable with the contents of the database
            Dim oAdapter As New OleDbDataAdapter
            ' The table name is bracketed because names such as "Wire Types" contain spaces. Fill
            ' opens a closed conn itself and closes it again afterwards.
            oAdapter.SelectCommand = New OleDbCommand("SELECT * FROM [" & MainTableName & "]", conn)
            oAdapter.Fill(mainDs, MainTableName)

            Dim mSelect As String = ""
            ' Records the refilled table in its field and in myKey, which LoadByParam returns
            ' later.
            Select Case MainTableName
                Case "Wire Types"
                    WireKey = mainDs.Tables(MainTableName)
                    myKey = WireKey
                Case "Material Thickness"
                    MaterialThicknessKey = mainDs.Tables(MainTableName)
                    myKey = MaterialThicknessKey
                Case "Material Type"
                    WorkpieceKey = mainDs.Tables(MainTableName)
                    myKey = WorkpieceKey
                Case "Number Of Cuts"
                    NumberOfCutsKey = mainDs.Tables(MainTableName)
                    myKey = NumberOfCutsKey
                Case "Cutting Conditions"
                    CuttingConditionsKeyG = mainDs.Tables(MainTableName)
                    myKey = CuttingConditionsKeyG
                Case "Standard Cuts"
                    CutsKey = mainDs.Tables(MainTableName)
                    myKey = CutsKey

            End Select
        Catch ex As System.Exception
            Return Nothing
        End Try
        ' A failed load returns Nothing above.
        Return myKey.DefaultView

    End Function
    ''' <summary>
    ''' Loads the whole table into a new dataset that belongs to this call only. Edits to the
    ''' returned view do not touch mainDs or any Key field, and any failure returns Nothing.
    ''' </summary>
    Public Function LoadAllByNameEdit(ByVal MainTableName As String) As DataView

        Try
            Dim ds As New DataSet(MainTableName)
            'create a data adapter object and use it to fill the new 
            'WireTypes DataTable with the contents of the database
            Dim oAdapter As New OleDbDataAdapter
            oAdapter.SelectCommand = New OleDbCommand("SELECT * FROM [" & MainTableName & "]", conn)
            oAdapter.Fill(ds, MainTableName)
            Dim dvEdit As DataView = ds.Tables(MainTableName).DefaultView
            Return dvEdit
        Catch ex As Exception

            Return Nothing
        End Try

    End Function

    'Creates a new Guid -- Not used --
    Public Sub GuidGenerator(ByVal ID As String)
        Try
            Dim newId As New System.Guid(Guid.NewGuid.ToString())
        Catch ex As Exception
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Returns the distinct values of one column, for example the list of wire names. For "Cutting
    ''' Conditions" with a non-empty mParam, only rows whose CutsCount equals that number are
    ''' included. For example, mParam "3" keeps the rows with CutsCount 3.0.
    ''' </summary>
    Public Function LoadByName(ByVal MainTableName As String, ByVal DescColomnName As String, ByVal mParam As String) As DataView
        Try
            Dim ds As New DataSet(MainTableName)
            'create a data adapter object and use it to fill the new 
            'WireTypes DataTable with the contents of the database
            Dim a As String
            Dim oAdapter As New OleDbDataAdapter
            If MainTableName = "Cutting Conditions" Then

                ' An empty mParam means no CutsCount filter. For other tables mParam is ignored.
                If Not mParam = "" Then
                    a = "CutsCount"
                    oAdapter.SelectCommand = New OleDbCommand("SELECT DISTINCT [" & DescColomnName & "] FROM [" & MainTableName & "]" & "WHERE [" & a & "]=?", conn)
                    ' Parsed with InvariantCulture, so "2.5" reads the same on any system locale.
                    ' Text that is not a number throws, and the Catch returns Nothing.
                    oAdapter.SelectCommand.Parameters.AddWithValue(a, Double.Parse(mParam, Globalization.CultureInfo.InvariantCulture))

                Else
                    oAdapter.SelectCommand = New OleDbCommand("SELECT DISTINCT [" & DescColomnName & "] FROM [" & MainTableName & "]", conn)

                End If
            Else
                oAdapter.SelectCommand = New OleDbCommand("SELECT DISTINCT [" & DescColomnName & "] FROM [" & MainTableName & "]", conn)

            End If
            ' Each call fills a new dataset, so earlier views returned by this method keep their
            ' own rows.
            oAdapter.Fill(ds, MainTableName)
            Dim mSelect As String = ""
            ' The query has already run when an unlisted table name reaches Case Else and returns
            ' Nothing. The G field and myKeyG then keep their values from earlier calls.
            Select Case MainTableName
                Case "Wire Types"
                    WireKeyG = ds.Tables(MainTableName)
                    myKeyG = WireKeyG
                Case "Material Thickness"
                    MaterialThicknessKeyG = ds.Tables(MainTableName)
                    myKeyG = MaterialThicknessKeyG
                Case "Number Of Cuts"
                    NumberOfCutsKeyG = ds.Tables(MainTableName)
                    myKeyG = NumberOfCutsKeyG
                Case "Material Type"
                    WorkpieceKeyG = ds.Tables(MainTableName)
                    myKeyG = WorkpieceKeyG
                Case "Cutting Conditions"
                    CuttingConditionsKeyG = ds.Tables(MainTableName)
                    myKeyG = CuttingConditionsKeyG
                Case "Standard Cuts"
                    CutsKeyG = ds.Tables(MainTableName)
                    myKeyG = CutsKeyG
                Case Else
                    Return Nothing
            End Select
        Catch ex As System.Exception
            Return Nothing
        End Try
        ' A failed load or an unlisted table name returns Nothing above.
        If Not myKeyG Is Nothing Then Return myKeyG.DefaultView Else Return Nothing

    End Function

    ''' <summary>
    ''' Runs the same queries as LoadByName but stores nothing in any field. This lets it work
    ''' without an instance, using the Shared conn. Unlisted table names and any failure return
    ''' Nothing.
    ''' </summary>
    Public Shared Function LoadTableByName(ByVal MainTableName As String, ByVal DescColomnName As String, ByVal mParam As String) As DataView
        Try
            Dim ds As New DataSet(MainTableName)
            'create a data adapter object and use it to fill the new 
            'WireTypes DataTable with the contents of the database
            Dim a As String
            Dim oAdapter As New OleDbDataAdapter
            If MainTableName = "Cutting Conditions" Then

                If Not mParam = "" Then
                    a = "CutsCount"
                    oAdapter.SelectCommand = New OleDbCommand("SELECT DISTINCT [" & DescColomnName & "] FROM [" & MainTableName & "]" & "WHERE [" & a & "]=?", conn)
                    oAdapter.SelectCommand.Parameters.AddWithValue(a, Double.Parse(mParam, Globalization.CultureInfo.InvariantCulture))

                Else
                    oAdapter.SelectCommand = New OleDbCommand("SELECT DISTINCT [" & DescColomnName & "] FROM [" & MainTableName & "]", conn)

                End If
            Else
                oAdapter.SelectCommand = New OleDbCommand("SELECT DISTINCT [" & DescColomnName & "] FROM [" & MainTableName & "]", conn)

            End If
            oAdapter.Fill(ds, MainTableName)
            Dim mSelect As String = ""
            Select Case MainTableName
                Case "Wire Types"
                    Return ds.Tables(MainTableName).DefaultView
                Case "Material Thickness"
                    Return ds.Tables(MainTableName).DefaultView
                Case "Number Of Cuts"
                    Return ds.Tables(MainTableName).DefaultView
                Case "Material Type"
                    Return ds.Tables(MainTableName).DefaultView
                Case "Cutting Conditions"
                    Return ds.Tables(MainTableName).DefaultView

                Case "Standard Cuts"
                    Return ds.Tables(MainTableName).DefaultView
                Case Else
                    Return Nothing
            End Select
        Catch ex As System.Exception
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' Needs a prior successful LoadAllByName. Otherwise myKey is Nothing and this line throws,
    ''' with no Catch here.
    ''' </summary>
    Public Function LoadByParam() As DataView
        Return myKey.DefaultView
    End Function

    ''' <summary>
    ''' Creates the tables empty and without columns. LoadAllByName and LoadById rely on these exact
    ''' names being present, and Fill adds the columns.
    ''' </summary>
    Private Sub InitDataset()
        mainDs.Tables.Clear()
        mainDs.Tables.Add("Wire Types")
        mainDs.Tables.Add("Material Type")
        mainDs.Tables.Add("Material Thickness")
        mainDs.Tables.Add("Number Of Cuts")
        mainDs.Tables.Add("Cutting Conditions")
        mainDs.Tables.Add("Standard Cuts")
    End Sub

    ''' <summary>
    ''' Replaces the named mainDs table with the rows whose parent column equals IDValue. It returns
    ''' True when at least one row came back, and False for no rows, an unknown table name or any
    ''' database error.
    ''' </summary>
    Public Function LoadById(ByVal TableName As String, ByVal ParentIDColumnName As String, ByVal IDValue As String) As Boolean
        Try
            'clear the existing dataset table
            mainDs.Tables(TableName).Reset()

            Dim adapter As New OleDbDataAdapter
            'create a data adapter object and use it to fill the new  table with the contents of the database
            adapter.SelectCommand = New OleDbCommand("SELECT * FROM [" & TableName & "] WHERE [" & ParentIDColumnName & "]" & "=?", conn)
            ' OLE DB placeholders are positional, so the parameter name is only a label and this
            ' single value fills the single "?". IDValue is passed as text.
            adapter.SelectCommand.Parameters.AddWithValue(ParentIDColumnName, IDValue)
            adapter.Fill(mainDs, TableName)

            Select Case TableName
                Case "Wire Types"
                    WireKey = mainDs.Tables(TableName)
                Case "Material Thickness"
                    MaterialThicknessKey = mainDs.Tables(TableName)
                Case "Number Of Cuts"
                    NumberOfCutsKey = mainDs.Tables(TableName)
                Case "Material Type"
                    WorkpieceKey = mainDs.Tables(TableName)
                Case "Cutting Conditions"
                    CuttingConditionsKey = mainDs.Tables(TableName)
                Case "Standard Cuts"
                    CutsKey = mainDs.Tables(TableName)
            End Select

            ' An empty result still leaves the reset table in place, with the schema from Fill and
            ' no rows.
            If mainDs.Tables(TableName).Rows.Count.Equals(0) Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Loads into a new dataset owned by this call, so mainDs and the Key fields stay untouched. An
    ''' empty IDValue returns every row of the table, and any error returns Nothing.
    ''' </summary>
    Public Function LoadRefreshById(ByVal TableName As String, ByVal ParentIDColumnName As String, ByVal IDValue As String) _
    As DataView

        Try

            Dim ds As New DataSet(TableName)
            'create a data adapter object and use it to fill the new WireTypes DataTable 
            'with the contents of the database
            Dim oAdapter As New OleDbDataAdapter
            If IDValue = "" Then
                oAdapter.SelectCommand = New OleDbCommand("SELECT * FROM [" & TableName & "]", conn)
                oAdapter.Fill(ds, TableName)
            Else
                oAdapter.SelectCommand = New OleDbCommand("SELECT * FROM [" & TableName & "] WHERE [" & ParentIDColumnName & "]" & "=?", conn)
                oAdapter.SelectCommand.Parameters.AddWithValue(ParentIDColumnName, IDValue)
                oAdapter.Fill(ds, TableName)

            End If
            Return ds.Tables(TableName).DefaultView

        Catch ex As Exception
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' ExecuteScalar yields the first column of the first matching row, that is, the table's first
    ''' column because of SELECT *. Convert.ToString turns no row and a DBNull value into an empty
    ''' string, and failures also return an empty string, so callers cannot tell these cases apart.
    ''' </summary>
    Public Function LoadSparamById(ByVal TableName As String, ByVal DescrName As String, ByVal ParentIDColumnName As String, ByVal IDValue As String, ByVal sparam As String) As String

        Try
            ' Unlike Fill, ExecuteScalar does not open the connection, so conn must already be
            ' open. Otherwise the call throws and the Catch returns an empty string.
            Dim command As System.Data.OleDb.OleDbCommand = conn.CreateCommand()
            command.CommandText = "SELECT * FROM [" & TableName & "] WHERE [" & ParentIDColumnName & "]" & "=? AND [" & DescrName & "]" & "=?"
            command.Parameters.AddWithValue(ParentIDColumnName, IDValue)
            command.Parameters.AddWithValue(DescrName, sparam)
            Dim myScalar As String = Convert.ToString(command.ExecuteScalar())
            Return myScalar
        Catch ex As Exception
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Same lookup filtered on the description column alone. It gives the first column of the first
    ''' row whose DescrName equals sparam.
    ''' </summary>
    Public Function LoadSparamById(ByVal TableName As String, ByVal DescrName As String, ByVal sparam As String) As String
        Try
            Dim command As System.Data.OleDb.OleDbCommand = conn.CreateCommand()
            command.CommandText = "SELECT * FROM [" & TableName & "] WHERE [" & DescrName & "]" & "=?"
            command.Parameters.AddWithValue(DescrName, sparam)
            Dim myScalar As String = Convert.ToString(command.ExecuteScalar())
            Return myScalar
        Catch ex As Exception
            Return ""
        End Try

    End Function
#End Region

#Region "Create Commands"
    ' After the data has been selected and loaded into a table, ANy changes
    ' to the table by the user need to be written to the data base.
    ' The commands that will be used  for updating the database are created below.


    Public Shared Function CreateDataAdapterSelectCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
        ' The Create functions only pair a built SQL string with a connection and attach no
        ' parameters. SubmitInsert, SubmitUpdate and SubmitDelete clear and refill the parameters
        ' for each row, in the order these strings expect.
        Dim cmd As String = BuildSelectCommandString(dt)
        Return New OleDbCommand(cmd, MyConn)
    End Function
    '--Update command -- sets any updated fields and adds WHERE clause
    Public Shared Function CreateDataAdapterUpdateCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
        Dim cmd As String = BuildUpdateCommandString(dt)
        Return New OleDbCommand(cmd, MyConn)
    End Function

    '--Command for deleting records
    Public Shared Function CreateDataAdapterDeleteCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
        Dim cmd As String = BuildDeleteCommandString(dt)
        Return New OleDbCommand(cmd, MyConn)
    End Function

    '--Command for inserting new records
    Public Shared Function CreateDataAdapterInsertCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
        Dim cmd As String = BuildInsertCommandString(dt)
        Return New OleDbCommand(cmd, MyConn)
    End Function

    ''' <summary>
    ''' Builds one column list and one equal-length placeholder list in column order. For example,
    ''' columns ID and Name on table T give INSERT INTO [T] ([ID], [Name]) VALUES (?, ?).
    ''' </summary>
    Private Shared Function BuildInsertCommandString(ByVal dt As DataTable) As String

        Dim s As String = "INSERT INTO [" & dt.TableName & "] "
        Dim colstring As String = ""
        Dim paramstring As String = ""
        Dim count As Integer = 0
        Dim maxcols As Integer = dt.Columns.Count
        For Each col As DataColumn In dt.Columns
            Select Case count
                Case Is < maxcols - 1
                    colstring += "[" & col.ColumnName & "], "
                Case Else
                    colstring += "[" & col.ColumnName & "]"
            End Select
            ' Only the increment matters, and the Min result is discarded, so count tracks the
            ' column index to find the last column.
            System.Math.Min(System.Threading.Interlocked.Increment(count), count - 1)

        Next

        ' The second pass produces exactly one placeholder per column, matching the column list
        ' built above.
        count = 0
        For Each col As DataColumn In dt.Columns
            Select Case count
                Case Is < maxcols - 1
                    paramstring += "?, "
                Case Else
                    paramstring += "?"
            End Select
            System.Math.Min(System.Threading.Interlocked.Increment(count), count - 1)

        Next

        colstring = "(" & colstring & ")"
        paramstring = "(" & paramstring & ")"
        s += colstring & " VALUES " & paramstring
        Return s
    End Function

    Private Shared Function BuildDeleteCommandString(ByVal dt As DataTable) As String
        ' For example, columns A and B on table T give DELETE FROM [T] WHERE ((([A]=?) OR ([A] IS
        ' NULL)) AND (([B]=?) OR ([B] IS NULL))).
        Dim s As String = "DELETE FROM [" & dt.TableName & "] WHERE ("
        Dim whereclause As String = ""
        Dim paramstring As String = ""
        Dim count As Integer = 0
        Dim maxcols As Integer = dt.Columns.Count

        For Each col As DataColumn In dt.Columns

            If count = maxcols - 1 Then
                whereclause += "((" & "[" & col.ColumnName & "]=?)" & " OR (" & "[" & col.ColumnName & "]" & " IS NULL))"
            Else
                ' Every column also matches when the stored value is null, whatever value is
                ' passed. Each column takes one placeholder, so SubmitDelete supplies exactly
                ' dt.Columns.Count values.
                whereclause += "((" & "[" & col.ColumnName & "]=?)" & " OR (" & "[" & col.ColumnName & "]" & " IS NULL))" & " AND "
            End If

            System.Math.Min(System.Threading.Interlocked.Increment(count), count - 1)

        Next
        s += whereclause & ")"

        Return s
    End Function

    Private Shared Function BuildSelectCommandString(ByVal dt As DataTable) As String

        ' Requires every column to equal its placeholder, so a row holding a null in any column is
        ' never matched. For example, columns A and B give SELECT * FROM [T] WHERE (([A]= ?) AND
        ' ([B]= ?)).
        Dim s As String = "SELECT * FROM [" & dt.TableName & "] WHERE ("
        Dim whereclause As String = ""
        Dim paramstring As String = ""
        Dim count As Integer = 0
        Dim maxcols As Integer = dt.Columns.Count


        For Each col As DataColumn In dt.Columns

            If count = maxcols - 1 Then
                whereclause += "([" & col.ColumnName & "]= ?)"
            Else
                whereclause += "([" & col.ColumnName & "]= ?) AND "
            End If

            System.Math.Min(System.Threading.Interlocked.Increment(count), count - 1)

        Next
        s += whereclause & ")"
        Return s

    End Function

    ''' <summary>
    ''' The SET part lists every column except the table's ID and RK columns, looked up by table
    ''' name in the SettingsReader hashtables. The WHERE part checks every column against its
    ''' original value with two placeholders each. A table with n columns and two key columns
    ''' therefore takes n-2 plus 2n parameters.
    ''' </summary>
    Private Shared Function BuildUpdateCommandString(ByVal dt As DataTable) As String
        Dim s As String = "UPDATE [" & dt.TableName & "] SET "
        Dim wherepart As String = ""
        Dim setpart As String = ""
        Dim count As Integer = 0
        Dim maxcols As Integer = dt.Columns.Count
        Dim ID, RK As Hashtable
        ID = SettingsReader.InitIDHashtable()
        RK = SettingsReader.InitRKHashtable

        For Each col As DataColumn In dt.Columns
            Select Case [col].ColumnName <> ID(dt.TableName) And [col].ColumnName <> RK(dt.TableName)
                Case (True)
                    Select Case count
                        Case Is < maxcols - 1
                            setpart += "[" & col.ColumnName & "] = ?, "
                        Case Else
                            setpart += "[" & col.ColumnName & "] = ?"
                    End Select
                    ' count advances for skipped key columns too, so it stays equal to the column
                    ' index. It is the last column by index that gets no trailing comma.
                    count += 1
                Case Else
                    count += 1

            End Select


        Next

        ' Strips the ", " left behind when the last column is a key column and was skipped. For
        ' example, columns A, B and ID produce "[A] = ?, [B] = ?, " before trimming.
        setpart = setpart.TrimEnd(" "c, ","c)

        count = 0
        For Each col As DataColumn In dt.Columns

            ' Each column takes two placeholders, one for the equality test and one for the null
            ' test. SubmitUpdate passes the same original value for both, so the order of the pair
            ' within a column does not matter.
            If count = 0 Then
                wherepart += "([" & col.ColumnName & "] = ? OR (([" & col.ColumnName & "] IS NULL ) AND (? IS NULL )))"
            Else
                wherepart += " AND (((? IS NULL )AND ( [" & col.ColumnName & "] IS NULL)) OR ([" & col.ColumnName & "]= ?))"

            End If
            count += 1

        Next
        s += setpart & " WHERE " & wherepart

        Return s
    End Function
#End Region

#Region "SubmitChanges"
    'These functions allow to know if a row has a valid Id, in order to avoid insertion problems when saving data to the DB.
    Public Shared Function CheckRowValidity(ByVal dtsource As DataTable, ByVal dr As DataRow) As Boolean
        ' The ID column is looked up by table name in the hashtable from InitIDHashtable2. A row
        ' whose ID cell is DBNull is reported as invalid, and the caller then skips its insert.
        Dim IDval As Hashtable
        IDval = SettingsReader.InitIDHashtable2()
        If dr.Item(IDval.Item(dtsource.TableName)) Is DBNull.Value Then
            Return False
        Else
            Return True
        End If
    End Function


    ''' <summary>
    ''' Writes each added, deleted or modified row of dtSource to the database one at a time. It
    ''' marks a row accepted when exactly one database row changed, and otherwise sets its RowError.
    ''' </summary>
    Public Shared Function UpdateDatabase(ByVal dtSource As DataTable) As Hashtable

        Dim ColCount As Integer = dtSource.Columns.Count
        Dim NewKeyHash As New Hashtable


        Dim myAdapter As OleDbDataAdapter

        ' Any exception ends the loop and is shown to the user. Rows not yet reached keep their
        ' pending state.
        Try


            myAdapter = New OleDbDataAdapter
            ' The commands are bound to the Shared conn. ExecuteNonQuery does not open a
            ' connection, so conn must already be open before this is called.
            myAdapter.SelectCommand = CreateDataAdapterSelectCommand(dtSource, conn)
            myAdapter.UpdateCommand = CreateDataAdapterUpdateCommand(dtSource, conn)
            myAdapter.DeleteCommand = CreateDataAdapterDeleteCommand(dtSource, conn)
            myAdapter.InsertCommand = CreateDataAdapterInsertCommand(dtSource, conn)

            ' ModifiedOriginal selects the modified rows, and their RowState is still Modified, so
            ' the Case below catches them.
            Dim SaveMode As DataViewRowState = DataViewRowState.Added Or DataViewRowState.Deleted Or DataViewRowState.ModifiedOriginal
            Dim RowsToSave As Integer = dtSource.Select("", "", SaveMode).Length
            Dim DBAction As Integer
            ' Select returns an array, so AcceptChanges on a deleted row, which removes that row
            ' from dtSource, does not disturb the loop.
            For Each row As DataRow In dtSource.Select("", "", SaveMode)
                '-- Check the rowstate and cast row version appropriately

                DBAction = 0
                Select Case row.RowState
                    Case DataRowState.Added
                        ' An added row with no ID, or whose first column holds the blank marker
                        ' text, keeps DBAction at 0. It is therefore not inserted and gets the
                        ' RowError below.
                        If CheckRowValidity(dtSource, row) Then
                            'Do the insertion only if the first column is not empty
                            If row(row.Table.Columns(0).ColumnName).ToString <> "[----- blank -----]" Then
                                DBAction = SubmitInsert(dtSource, row, myAdapter.InsertCommand)
                            End If
                        Else
                            DBAction = 0
                        End If

                    Case DataRowState.Deleted
                        DBAction = SubmitDelete(dtSource, row, myAdapter.DeleteCommand)
                    Case DataRowState.Modified
                        DBAction = SubmitUpdate(dtSource, row, myAdapter.UpdateCommand)
                End Select

                ' Only exactly one affected row counts as success. Zero rows, for example a row
                ' already changed in the database, or several matched rows both leave the row
                ' pending with RowError set.
                If DBAction = 1 Then
                    row.AcceptChanges()
                Else
                    row.RowError = "Update attempt failed"
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, mGlobalRes.SeylSpecRes("FanucDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return NewKeyHash
    End Function

    '-- Submits an update. Returns a status variable
    Public Shared Function SubmitUpdate(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDbCommand) As Integer
        ' Fills the parameters in the exact order of BuildUpdateCommandString. The current values
        ' of the non-key columns come first for SET, then two copies of each column's original
        ' value for WHERE.
        Dim ID, RK As Hashtable
        ID = SettingsReader.InitIDHashtable()
        RK = SettingsReader.InitRKHashtable()
        '-- Clear all parameters
        cmd.Parameters.Clear()
        '-- Get parameter collection for easier addressing
        With cmd.Parameters
            For Each col As DataColumn In dt.Columns

                Select Case [col].ColumnName <> ID(dt.TableName) And [col].ColumnName <> RK(dt.TableName)
                    '-- Make sure we only add parameters for updateable fields
                    Case (True)
                        ' Key columns are skipped here just as in the SET string, so the count of
                        ' new values matches the SET placeholders.
                        .AddWithValue(col.ColumnName & "_New", row(col.ColumnName, DataRowVersion.Current))
                End Select
            Next
            '-- Loop through all columns twice in order to match the sequence number
            '-- of parameters to their respective WHERE clause elements.
            '-- There should be one _Orig per field to check.
            For Each col As DataColumn In dt.Columns
                ' Passing the same original value twice fills both placeholders of the column's
                ' WHERE pair. If the value is null, the "? IS NULL" test matches a null stored
                ' value.
                .AddWithValue(col.ColumnName & "_Orig1", row(col.ColumnName, DataRowVersion.Original))
                .AddWithValue(col.ColumnName & "_Orig2", row(col.ColumnName, DataRowVersion.Original))
            Next
        End With
        ' Returns the number of affected rows, which UpdateDatabase compares with 1.
        Return cmd.ExecuteNonQuery
    End Function
    '-- Insert function. Returns status
    Public Shared Function SubmitInsert(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDbCommand) As Integer
        '-- Clear existing parameters collection
        cmd.Parameters.Clear()
        ' Supplies the current value of each column in column order, matching the column list of
        ' the INSERT string. Key columns are included, so the row's own ID is written.
        With cmd.Parameters
            For Each col As DataColumn In dt.Columns
                .AddWithValue(col.ColumnName, row(col.ColumnName))
            Next
        End With
        Return cmd.ExecuteNonQuery
    End Function

    '-- Delete function
    Public Shared Function SubmitDelete(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDbCommand) As Integer
        'Clear current parameters
        cmd.Parameters.Clear()
        ' Supplies one original value per column, matching the one placeholder per column of the
        ' DELETE string.
        With cmd.Parameters
            For Each col As DataColumn In dt.Columns
                ' A deleted row has no Current version, so reading its values needs
                ' DataRowVersion.Original.
                .AddWithValue(col.ColumnName, row(col.ColumnName, DataRowVersion.Original))
            Next
        End With
        Return cmd.ExecuteNonQuery
    End Function


#End Region

#End Region
#Region "Variables"
    Dim sTempWireTable As DataTable
    Dim sTempMaterialTable As DataTable
    Dim sTempThicknessTable As DataTable
    Dim sTempCuttingConditionsTable As DataTable
    Dim sTempCutsTable As DataTable
    Public QueryAnswer As Boolean = False
#End Region
End Class
End Namespace
