' Loads and saves tables of an .mdb database through the Jet OLE DB provider. The constructors
' find the master and user database folders, copy the master file to the user folder the first
' time, and point a connection at one of the two files. The load methods fill DataTables and keep
' them in public fields, either in the shared mainDs or in new DataSets. The save methods build
' SQL with positional placeholders from a DataTable's columns and send each pending row through
' the shared conn. Both mainDs and conn are Shared, so every instance and every Shared method uses
' whichever connection and tables were set last.
Imports BRIVORIO.MiteTor.IxriRia
Imports System.Data
Imports System.Data.OleDb
Imports BRIVORIO.MiteTor.DordatraEnums
Imports System.Resources
Imports System.IO

Namespace Methods
Public Class Operations
    Implements IDisposable
    ''' <summary>
    ''' Only the Unit/DatabaseType constructor sets this. It is the string behind the shared conn.
    ''' </summary>
    Public DB_CONN_STRING As String = ""
    Public User_DB_CONN_STRING As String = ""
    ''' <summary>
    ''' One DataSet shared by every instance. Each constructor calls InitDataset, which clears it,
    ''' so making a new Operations drops the tables that earlier instances loaded through
    ''' LoadAllByName.
    ''' </summary>
    Public Shared mainDs As New DataSet("Dordatra_Database")
    ''' <summary>
    ''' Every load and save method runs on this shared connection, including the Shared ones. The
    ''' constructor called last decides which file they read and write.
    ''' </summary>
    Public Shared conn As OleDbConnection
    ''' <summary>
    ''' Only the SavingProcess constructor sets this. No method in this class reads it.
    ''' </summary>
    Public UserConn As OleDbConnection
    ''' <summary>
    ''' LoadAllByName points these fields at tables inside mainDs. LoadById and LoadByIds replace
    ''' them with tables from their own new DataSets.
    ''' </summary>
    Public ControlTypeKey As DataTable = Nothing
    Public MachineKey As DataTable = Nothing
    Public MachiningFluidKey As DataTable = Nothing
    Public WireDiameterKey As DataTable = Nothing
    Public WireKey As DataTable = Nothing
    Public ThicknessKey As DataTable = Nothing
    Public WorkpieceKey As DataTable = Nothing
    Public MachiningTypeKey As DataTable = Nothing
    Public SurfaceFinishKey As DataTable = Nothing
    Public NozzlePositionKey As DataTable = Nothing
    Public CutsKey As DataTable = Nothing
    ''' <summary>
    ''' CutsKeyFeedrate and CutsKeyData are made with DataTable.Copy. That copies schema and rows,
    ''' so editing one leaves CutsKey and the other copy unchanged.
    ''' </summary>
    Public CutsKeyFeedrate As DataTable = Nothing
    Public CutsKeyData As DataTable = Nothing
    Public CutsKey2 As DataTable = Nothing
    Public AicKey As DataTable = Nothing
    Public CutSettingsKey As DataTable = Nothing
    ''' <summary>
    ''' The table that LoadAllByName filled last. LoadByParam returns its view.
    ''' </summary>
    Public myKey As DataTable = Nothing
    ''' <summary>
    ''' The table that LoadByName filled last.
    ''' </summary>
    Public myKeyG As DataTable = Nothing

    ''' <summary>
    ''' These hold the distinct-value tables from LoadByName. They are kept apart from the full-row
    ''' tables in the non-G fields.
    ''' </summary>
    Public ControlTypeKeyG As DataTable = Nothing
    Public MachineKeyG As DataTable = Nothing
    Public MachiningFluidKeyG As DataTable = Nothing
    Public WireDiameterKeyG As DataTable = Nothing
    Public WireKeyG As DataTable = Nothing
    Public ThicknessKeyG As DataTable = Nothing
    Public WorkpieceKeyG As DataTable = Nothing
    Public MachiningTypeKeyG As DataTable = Nothing
    Public SurfaceFinishKeyG As DataTable = Nothing
    Public NozzlePositionKeyG As DataTable = Nothing
    Public CutsKeyG As DataTable = Nothing
    Public CutsKey2G As DataTable = Nothing
    Private sTempWireTable As DataTable
    Private sTempMachineTable As DataTable
    Private sTempMaterialTable As DataTable
    Private sTempProcessTable As DataTable
    Private sTempTaperTable As DataTable
    Private sTempThicknessTable As DataTable
    Private sTempToleranceTable As DataTable
    Private sTempCutsTable As DataTable
    ''' <summary>
    ''' Names of the tables whose distinct lists also carry the DataIndex column. Only the
    ''' Unit/DatabaseType constructor fills this, so LoadByName needs an instance built that way.
    ''' </summary>
    Private IndexedTables As List(Of String)
    Public DatabaseExists As Boolean = True
    Private disposedValue As Boolean = False        ' To detect redundant calls

    Private htCr, htRk, htCd, htId As Hashtable
    Private docUnit As DordatraEnums.Unit = DordatraEnums.Unit.Inch
    Private UserDatabasePath As String = ""
    Private MasterDatabasePath As String = ""

    Public UserDatabaseDirectory As String = ""
    Public MasterDatabaseDirectory As String = ""
    ''' <summary>
    ''' Opens the SettingsReader form modally and returns when it closes.
    ''' </summary>
    Public Sub Main()
        Dim SettingsReaderDialog As New SettingsReader
        SettingsReaderDialog.ShowDialog()
    End Sub
    ''' <summary>
    ''' Closes and drops the shared connection for all instances. conn must not be Nothing when this
    ''' runs. Afterwards no load or save works until a Unit/DatabaseType constructor sets conn
    ''' again.
    ''' </summary>
    Public Sub ResetConnection()
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        conn = Nothing
    End Sub
    ''' <summary>
    ''' Creates the folder only if it is missing. Directory.CreateDirectory also creates any missing
    ''' parent folders.
    ''' </summary>
    Private Sub UpdateUserDirectoryStructure(ByVal DirectoryPathName As String)
        Dim dirInfo As New DirectoryInfo(DirectoryPathName)
        If dirInfo.Exists = False Then
            System.IO.Directory.CreateDirectory(dirInfo.FullName)
        End If
    End Sub
#Region "Misc. Database operations "
    ''' <summary>
    ''' Sets only UserConn and leaves the shared conn alone. If the user copy of the database does
    ''' not exist yet, it is first copied from the master file. Every failure shows a message box
    ''' instead of throwing, so the object is always built, but its connection strings may be empty.
    ''' SavingProcess is not read.
    ''' </summary>
    Sub New(ByVal SavingProcess As Boolean)
        InitDataset()
        Try
            ' Both paths start empty, so the EspritInfo lookups always run. They share one Try, so
            ' if the first lookup throws, the second is skipped and its path stays empty.
            If UserDatabasePath = "" Then
                UserDatabasePath = EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.UserDatabases)
            End If
            If MasterDatabasePath = "" Then
                MasterDatabasePath = EspritInfo.GetAppDataPath(EspritInfo.ESPRITDataPaths.TechnologyFolder)
            End If
        Catch
            MessageBox.Show(My.Resources.ReadingOperationMess3, My.Resources.DordatraDatabaseMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try
            ' An empty master path means the lookup failed or returned nothing. Without it neither
            ' file can be located, so only ReadingOperationMess1 is shown.
            If MasterDatabasePath <> "" Then
                ' For a technology folder T, this gives T\Dordatra\CYBERIO. The master file
                ' NDordatra-EDM_Metric.mdb is expected there.
                MasterDatabaseDirectory = MasterDatabasePath + "\Dordatra\CYBERIO"
                UserDatabaseDirectory = UserDatabasePath
                ' Once the user copy exists it is reused as is. Edits made through it persist
                ' across runs and never reach the master file.
                If File.Exists(UserDatabaseDirectory + "\UDordatra-EDM_Metric.mdb") Then
                    User_DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + UserDatabaseDirectory + "\UDordatra-EDM_Metric.mdb"
                    UserConn = New OleDbConnection(User_DB_CONN_STRING)
                Else
                    If UserDatabasePath <> "" Then
                        UpdateUserDirectoryStructure(UserDatabaseDirectory)
                        ' File.Copy does not overwrite, and it runs only when the target is
                        ' missing. A missing master file throws here, and the Catch below shows
                        ' ReadingOperationMess2.
                        File.Copy(MasterDatabaseDirectory + "\NDordatra-EDM_Metric.mdb", UserDatabaseDirectory + "\UDordatra-EDM_Metric.mdb")
                        User_DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + UserDatabaseDirectory + "\UDordatra-EDM_Metric.mdb"
                        UserConn = New OleDbConnection(User_DB_CONN_STRING)
                    Else
                        MessageBox.Show(My.Resources.ReadingOperationMess5, My.Resources.DordatraDatabaseMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            Else
                MessageBox.Show(My.Resources.ReadingOperationMess1, My.Resources.DordatraDatabaseMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(My.Resources.ReadingOperationMess2, My.Resources.DordatraDatabaseMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the database for the shared conn. DordatraDefaultDatabase opens the master file
    ''' directly; any other type uses the user copy, creating it from the master if needed. The
    ''' connection is only created, not opened. Fill opens and closes a closed connection by itself,
    ''' but ExecuteNonQuery in the Submit methods needs conn already open.
    ''' </summary>
    Sub New(ByVal str As Unit, ByVal DbType As DatabaseType)
        InitDataset()
        ' Only this constructor builds IndexedTables, which LoadByName depends on.
        InitIndexedTables()
        Try
            If UserDatabasePath = "" Then
                UserDatabasePath = EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.UserDatabases)
            End If
            If MasterDatabasePath = "" Then
                MasterDatabasePath = EspritInfo.GetAppDataPath(EspritInfo.ESPRITDataPaths.TechnologyFolder)
            End If
        Catch
            MessageBox.Show(My.Resources.ReadingOperationMess3, My.Resources.DordatraDatabaseMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Try
            If MasterDatabasePath <> "" Then
                MasterDatabaseDirectory = MasterDatabasePath + "\Dordatra\CYBERIO"
                UserDatabaseDirectory = UserDatabasePath
                ' With the default type, saves made through UpdateDatabase go straight into the
                ' master file.
                If DbType = DordatraEnums.DatabaseType.DordatraDefaultDatabase Then
                    DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + MasterDatabaseDirectory + "\NDordatra-EDM_Metric.mdb"
                    conn = New OleDbConnection(DB_CONN_STRING)
                Else
                    If File.Exists(UserDatabaseDirectory + "\UDordatra-EDM_Metric.mdb") Then
                        DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + UserDatabaseDirectory + "\UDordatra-EDM_Metric.mdb"
                        conn = New OleDbConnection(DB_CONN_STRING)
                    ElseIf UserDatabasePath <> "" Then
                        UpdateUserDirectoryStructure(UserDatabaseDirectory)
                        File.Copy(MasterDatabaseDirectory + "\NDordatra-EDM_Metric.mdb", UserDatabaseDirectory + "\UDordatra-EDM_Metric.mdb")
                        DB_CONN_STRING = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + UserDatabaseDirectory + "\UDordatra-EDM_Metric.mdb"
                        conn = New OleDbConnection(DB_CONN_STRING)
                    Else
                        MessageBox.Show(My.Resources.ReadingOperationMess5, My.Resources.DordatraDatabaseMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            Else
                MessageBox.Show(My.Resources.ReadingOperationMess1, My.Resources.DordatraDatabaseMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(My.Resources.ReadingOperationMess2, My.Resources.DordatraDatabaseMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' LoadByName selects DataIndex together with the description column for each of these four
    ''' tables.
    ''' </summary>
    Private Sub InitIndexedTables()
        IndexedTables = New List(Of String)
        IndexedTables.Add("MachiningFluid")
        IndexedTables.Add("WireDiameter")
        IndexedTables.Add("Workpiece")
        IndexedTables.Add("Thickness")
    End Sub

    ''' <summary>
    ''' Fills a table in the shared mainDs with every row and column of the database table of the
    ''' same name. It stores the table in the matching field and in myKey. The name must be one of
    ''' the thirteen that InitDataset adds; any other name makes mainDs.Tables return Nothing, Reset
    ''' throws, and Nothing is returned. The view returned sits over the shared table, so edits
    ''' through it change mainDs.
    ''' </summary>
    Public Function LoadAllByName(ByVal MainTableName As String) As DataView
        Try
            ' Reset removes the table's columns, rows and constraints. The following Fill then
            ' rebuilds the schema from the query instead of adding rows on top of an old load.
            mainDs.Tables(MainTableName).Reset()
            Dim dopAdapter As New OleDbDataAdapter
            dopAdapter.SelectCommand = New OleDbCommand("SELECT * FROM [" + MainTableName + "]", conn)
            dopAdapter.Fill(mainDs, MainTableName)
            Dim strName As String = ""
            Select Case MainTableName
                Case "Control"
                    ControlTypeKey = mainDs.Tables(MainTableName)
                    myKey = ControlTypeKey
                Case "Machine"
                    MachineKey = mainDs.Tables(MainTableName)
                    myKey = MachineKey
                Case "MachiningFluid"
                    MachiningFluidKey = mainDs.Tables(MainTableName)
                    myKey = MachiningFluidKey
                Case "Wire"
                    WireKey = mainDs.Tables(MainTableName)
                    myKey = WireKey
                Case "WireDiameter"
                    WireDiameterKey = mainDs.Tables(MainTableName)
                    myKey = WireDiameterKey
                Case "MachiningType"
                    MachiningTypeKey = mainDs.Tables(MainTableName)
                    myKey = MachiningTypeKey
                Case "NozzlePosition"
                    NozzlePositionKey = mainDs.Tables(MainTableName)
                    myKey = NozzlePositionKey
                Case "Thickness"
                    ThicknessKey = mainDs.Tables(MainTableName)
                    myKey = ThicknessKey
                Case "Workpiece"
                    WorkpieceKey = mainDs.Tables(MainTableName)
                    myKey = WorkpieceKey
                Case "SurfaceFinish"
                    SurfaceFinishKey = mainDs.Tables(MainTableName)
                    myKey = SurfaceFinishKey
                Case "Cuts"
                    CutsKey = mainDs.Tables(MainTableName)
                    CutsKeyFeedrate = mainDs.Tables(MainTableName).Copy
                    CutsKeyData = mainDs.Tables(MainTableName).Copy
                    myKey = CutsKey
                ' Aic and CutSettings land here. They set only myKey, not AicKey or
                ' CutSettingsKey.
                Case Else
                    myKey = mainDs.Tables(MainTableName)
            End Select
        Catch
            Return Nothing
        End Try
        ' Errors are swallowed. On failure the function returns Nothing.
        Return myKey.DefaultView
    End Function


    ''' <summary>
    ''' Reads every row into a new DataSet and changes no field and nothing in mainDs, so any table
    ''' name works. Returns Nothing on failure.
    ''' </summary>
    Public Function LoadAllByNameEdit(ByVal MainTableName As String) As DataView
        Try
            Dim ds As New DataSet(MainTableName)
            Dim dopAdapter As New OleDbDataAdapter
            dopAdapter.SelectCommand = New OleDbCommand("SELECT * FROM [" + MainTableName + "]", conn)
            dopAdapter.Fill(ds, MainTableName)
            Return ds.Tables(MainTableName).DefaultView
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the distinct values of one column. Each name is also stored in its G field and in
    ''' myKeyG. For tables in IndexedTables, DataIndex is selected too, so distinctness is by pair:
    ''' a description stored with DataIndex 1 and 2 gives two rows.
    ''' </summary>
    Public Function LoadByName(ByVal MainTableName As String, ByVal DescColomnName As String) As DataView
        Try
            Dim ds As New DataSet(MainTableName)
            Dim dopAdapter As New OleDbDataAdapter
            If IndexedTables.Contains(MainTableName) = False Then
                dopAdapter.SelectCommand = New OleDbCommand("SELECT DISTINCT [" + DescColomnName + "] FROM [" + MainTableName + "]", conn)
            Else
                dopAdapter.SelectCommand = New OleDbCommand("SELECT DISTINCT [" + DescColomnName + "], [DataIndex] FROM [" + MainTableName + "]", conn)
            End If

            dopAdapter.Fill(ds, MainTableName)
            Select Case MainTableName
                Case "Control"
                    ControlTypeKeyG = ds.Tables(MainTableName)
                    myKeyG = ControlTypeKeyG
                Case "Machine"
                    MachineKeyG = ds.Tables(MainTableName)
                    myKeyG = MachineKeyG
                Case "MachiningFluid"
                    MachiningFluidKeyG = ds.Tables(MainTableName)
                    myKeyG = MachiningFluidKeyG
                Case "WireDiameter"
                    WireDiameterKeyG = ds.Tables(MainTableName)
                    myKeyG = WireDiameterKeyG
                Case "Wire"
                    WireKeyG = ds.Tables(MainTableName)
                    myKeyG = WireKeyG
                Case "MachiningType"
                    MachiningTypeKeyG = ds.Tables(MainTableName)
                    myKeyG = MachiningTypeKeyG
                Case "NozzlePosition"
                    NozzlePositionKeyG = ds.Tables(MainTableName)
                    myKeyG = NozzlePositionKeyG
                Case "Thickness"
                    ThicknessKeyG = ds.Tables(MainTableName)
                    myKeyG = ThicknessKeyG
                Case "Workpiece"
                    WorkpieceKeyG = ds.Tables(MainTableName)
                    myKeyG = WorkpieceKeyG
                Case "SurfaceFinish"
                    SurfaceFinishKeyG = ds.Tables(MainTableName)
                    myKeyG = SurfaceFinishKeyG
                Case "Cuts"
                    CutsKeyG = ds.Tables(MainTableName)
                    myKeyG = CutsKeyG
                Case Else
                    myKeyG = ds.Tables(MainTableName)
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
    ''' Always selects DataIndex with the column, so a table without that column makes Fill throw,
    ''' and Nothing is returned. Shared, so it uses whichever conn the last Unit/DatabaseType
    ''' constructor set.
    ''' </summary>
    Public Shared Function LoadIndexDataByName(ByVal MainTableName As String, ByVal DescColomnName As String) As DataView
        Try
            Dim ds As New DataSet(MainTableName)
            Dim dopAdapter As New OleDbDataAdapter
            dopAdapter.SelectCommand = New OleDbCommand("SELECT DISTINCT [" + DescColomnName + "], [DataIndex] FROM [" + MainTableName + "]", conn)
            dopAdapter.Fill(ds, MainTableName)
            Return ds.Tables(MainTableName).DefaultView
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Shared form of the plain distinct-column query. It stores nothing in the instance fields.
    ''' </summary>
    Public Shared Function LoadTableByName(ByVal MainTableName As String, ByVal DescColomnName As String) As DataView
        Try
            Dim ds As New DataSet(MainTableName)
            Dim dopAdapter As New OleDbDataAdapter
            dopAdapter.SelectCommand = New OleDbCommand("SELECT DISTINCT [" + DescColomnName + "] FROM [" + MainTableName + "]", conn)
            dopAdapter.Fill(ds, MainTableName)
            Return ds.Tables(MainTableName).DefaultView
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Throws NullReferenceException if LoadAllByName has not yet succeeded on this instance,
    ''' because myKey is still Nothing.
    ''' </summary>
    Public Function LoadByParam() As DataView
        Return myKey.DefaultView
    End Function

    ''' <summary>
    ''' Rebuilds the thirteen table names in the shared DataSet, with no columns or rows yet.
    ''' LoadAllByName looks these names up and fills them. Because mainDs is Shared, this wipes
    ''' tables loaded by any other instance.
    ''' </summary>
    Private Sub InitDataset()
        mainDs.Tables.Clear()
        mainDs.Tables.Add("Control")
        mainDs.Tables.Add("Machine")
        mainDs.Tables.Add("MachiningFluid")
        mainDs.Tables.Add("WireDiameter")
        mainDs.Tables.Add("Wire")
        mainDs.Tables.Add("Workpiece")
        mainDs.Tables.Add("Thickness")
        mainDs.Tables.Add("MachiningType")
        mainDs.Tables.Add("NozzlePosition")
        mainDs.Tables.Add("SurfaceFinish")
        mainDs.Tables.Add("Aic")
        mainDs.Tables.Add("CutSettings")
        mainDs.Tables.Add("Cuts")
        For Each dt As DataTable In mainDs.Tables
            dt.PrimaryKey = New DataColumn() {dt.Columns("Id")}
        Next
    End Sub
#End Region


    ''' <summary>
    ''' Loads the rows whose given column equals IDValue into a new DataSet and stores that table in
    ''' the matching field; Aic and CutSettings are handled here too. Returns True if at least one
    ''' row came back. False means either no match or an exception, and the two cannot be told
    ''' apart.
    ''' </summary>
    Public Function LoadById(ByVal TableName As String, ByVal ParentIDColumnName As String, ByVal IDValue As String) As Boolean
        Try
            Dim ds As New DataSet(TableName)
            Dim dopAdapter As New OleDbDataAdapter
            dopAdapter.SelectCommand = New OleDbCommand("SELECT * FROM [" + TableName + "] WHERE [" + ParentIDColumnName + "]=?", conn)
            ' OleDb binds ? placeholders by position, not by name, so the parameter name here is
            ' only a label. A Nothing IDValue is sent as an empty string, so it matches rows whose
            ' column is empty, not rows where it is null.
            dopAdapter.SelectCommand.Parameters.AddWithValue(ParentIDColumnName, If(IDValue, ""))
            dopAdapter.Fill(ds, TableName)
            Dim strName As String = ""
            Select Case TableName
                Case "Control"
                    ControlTypeKey = ds.Tables(TableName)
                Case "Machine"
                    MachineKey = ds.Tables(TableName)
                Case "MachiningFluid"
                    MachiningFluidKey = ds.Tables(TableName)
                Case "WireDiameter"
                    WireDiameterKey = ds.Tables(TableName)
                Case "Wire"
                    WireKey = ds.Tables(TableName)
                Case "MachiningType"
                    MachiningTypeKey = ds.Tables(TableName)
                Case "NozzlePosition"
                    NozzlePositionKey = ds.Tables(TableName)
                Case "Thickness"
                    ThicknessKey = ds.Tables(TableName)
                Case "Workpiece"
                    WorkpieceKey = ds.Tables(TableName)
                Case "SurfaceFinish"
                    SurfaceFinishKey = ds.Tables(TableName)
                Case "Cuts"
                    CutsKey = ds.Tables(TableName)
                    CutsKeyFeedrate = ds.Tables(TableName).Copy
                    CutsKeyData = ds.Tables(TableName).Copy
                Case "Aic"
                    AicKey = ds.Tables(TableName)
                Case "CutSettings"
                    CutSettingsKey = ds.Tables(TableName)
                Case Else
            End Select
            If ds.Tables(TableName).Rows.Count = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Like LoadById, but matches any of several values with an IN list. It returns True when any
    ''' row matches and False on no match or error.
    ''' </summary>
    Public Function LoadByIds(ByVal TableName As String, ByVal ParentIDColumnName As String, ByVal IDValue As List(Of String)) As Boolean
        Try
            Dim ds As New DataSet(TableName)
            Dim dopAdapter As New OleDbDataAdapter
            Dim aggregateString As String = ""
            Dim counter As Integer = 0
            For Each barId As String In IDValue
                ' Writes one placeholder per id, with a comma after all but the last. Three ids
                ' give "?, ?, ?".
                If counter <> IDValue.Count - 1 Then
                    aggregateString = aggregateString + "?, "
                Else
                    aggregateString = aggregateString + "?"
                End If
                counter = counter + 1
            Next
            ' With an empty list, IN ('') keeps the SQL valid. It then matches only rows whose
            ' column holds an empty string.
            If aggregateString = "" Then aggregateString = "''"
            dopAdapter.SelectCommand = New OleDbCommand("SELECT * FROM [" + TableName + "] WHERE [" + ParentIDColumnName + "] IN (" + aggregateString + ")", conn)
            ' Values are added in list order, so they line up with the placeholders. A Nothing
            ' entry is sent as an empty string.
            For Each barId As String In IDValue
                dopAdapter.SelectCommand.Parameters.AddWithValue(ParentIDColumnName, If(barId, ""))
            Next
            dopAdapter.Fill(ds, TableName)
            Dim strName As String = ""
            Select Case TableName
                Case "Control"
                    ControlTypeKey = ds.Tables(TableName)
                Case "Machine"
                    MachineKey = ds.Tables(TableName)
                Case "MachiningFluid"
                    MachiningFluidKey = ds.Tables(TableName)
                Case "WireDiameter"
                    WireDiameterKey = ds.Tables(TableName)
                Case "Wire"
                    WireKey = ds.Tables(TableName)
                Case "MachiningType"
                    MachiningTypeKey = ds.Tables(TableName)
                Case "NozzlePosition"
                    NozzlePositionKey = ds.Tables(TableName)
                Case "Thickness"
                    ThicknessKey = ds.Tables(TableName)
                Case "Workpiece"
                    WorkpieceKey = ds.Tables(TableName)
                Case "SurfaceFinish"
                    SurfaceFinishKey = ds.Tables(TableName)
                Case "Cuts"
                    CutsKey = ds.Tables(TableName)
                    CutsKeyFeedrate = ds.Tables(TableName).Copy
                    CutsKeyData = ds.Tables(TableName).Copy
                Case "Aic"
                    AicKey = ds.Tables(TableName)
                Case "CutSettings"
                    CutSettingsKey = ds.Tables(TableName)
                Case Else
            End Select
            If ds.Tables(TableName).Rows.Count = 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns a view over a new DataSet and changes no fields. In VB, Nothing = "" is True, so an
    ''' IDValue of Nothing also loads the whole table instead of filtering.
    ''' </summary>
    Public Function LoadRefreshById(ByVal TableName As String, ByVal ParentIDColumnName As String, ByVal IDValue As String) As DataView
        Try
            Dim ds As New DataSet(TableName)
            Dim dopAdapter As New OleDbDataAdapter
            If IDValue = "" Then
                dopAdapter.SelectCommand = New OleDbCommand("SELECT * FROM [" + TableName + "]", conn)
                dopAdapter.Fill(ds, TableName)
            Else
                dopAdapter.SelectCommand = New OleDbCommand("SELECT * FROM [" + TableName + "] WHERE [" + ParentIDColumnName + "]=?", conn)
                dopAdapter.SelectCommand.Parameters.AddWithValue(ParentIDColumnName, IDValue)
                dopAdapter.Fill(ds, TableName)
            End If
            Return ds.Tables(TableName).DefaultView
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


#Region "Database populating methods"
    ''' <summary>
    ''' These four wrappers only pair the built SQL text with a connection. The Submit methods add
    ''' the parameter values just before each row is run.
    ''' </summary>
    Public Shared Function CreateDataAdapterSelectCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
        Dim sqlString As String = BuildSelectCommandString(dt)
        Return New OleDbCommand(sqlString, MyConn)
    End Function

    Public Shared Function CreateDataAdapterUpdateCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
        Dim sqlString As String = BuildUpdateCommandString(dt)
        Return New OleDbCommand(sqlString, MyConn)
    End Function

    Public Shared Function CreateDataAdapterDeleteCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
        Dim sqlString As String = BuildDeleteCommandString(dt)
        Return New OleDbCommand(sqlString, MyConn)
    End Function

    Public Shared Function CreateDataAdapterInsertCommand(ByVal dt As DataTable, ByVal MyConn As OleDbConnection) As OleDbCommand
        Dim sqlString As String = BuildInsertCommandString(dt)
        Return New OleDbCommand(sqlString, MyConn)
    End Function

    ''' <summary>
    ''' Lists every column, in column order, with one placeholder each; SubmitInsert adds values in
    ''' the same order. With columns Id and Name the result is INSERT INTO [T] ([Id], [Name]) VALUES
    ''' (?, ?).
    ''' </summary>
    Private Shared Function BuildInsertCommandString(ByVal dt As DataTable) As String
        Dim ins As String = "INSERT INTO [" + dt.TableName + "] "
        Dim colNames As String = ""
        Dim colVals As String = ""
        Dim i As Integer = 0
        Dim idxCtr As Integer = dt.Columns.Count
        For Each col As DataColumn In dt.Columns
            If i < idxCtr - 1 Then
                colNames += "[" + col.ColumnName + "], "
            Else
                colNames += "[" + col.ColumnName + "]"
            End If
            i = i + 1
        Next
        i = 0
        For Each col As DataColumn In dt.Columns
            If i < idxCtr - 1 Then
                colVals += "?, "
            Else
                colVals += "?"
            End If
            i = i + 1
        Next
        colNames = "(" + colNames + ")"
        colVals = "(" + colVals + ")"
        ins = ins + colNames + " VALUES " + colVals
        Return ins
    End Function

    ''' <summary>
    ''' The first column must match exactly, unless it is also the last. Every other column also
    ''' matches when the stored value is null. There is one placeholder per column, so SubmitDelete supplies one value each.
    ''' </summary>
    Private Shared Function BuildDeleteCommandString(ByVal dt As DataTable) As String
        Dim del As String = "DELETE FROM [" + dt.TableName + "] WHERE ("
        Dim colNames As String = ""
        Dim colVals As String = ""
        Dim i As Integer = 0
        Dim idxCtr As Integer = dt.Columns.Count
        ' With columns Id, Name and Qty, this builds ([Id]= ?) AND((([Name]=?) OR ([Name] IS
        ' NULL)) AND (([Qty]=?) OR ([Qty] IS NULL))). A stored null in any column but the first
        ' passes that column's test whatever value is sent.
        For Each col As DataColumn In dt.Columns
            If i = idxCtr - 1 Then
                colNames += "(([" + col.ColumnName + "]=?) OR ([" + col.ColumnName + "] IS NULL))"
            ElseIf i = 0 Then
                colNames += "([" + col.ColumnName + "]= ?) AND"
            Else
                colNames += "(([" + col.ColumnName + "]=?) OR ([" + col.ColumnName + "] IS NULL)) AND "
            End If
            i = i + 1
        Next
        del = del + colNames + ")"
        Return del
    End Function

    ''' <summary>
    ''' Requires every column to equal its placeholder, with no handling for null. With columns Id
    ''' and Name it builds SELECT * FROM [T] WHERE (([Id]= ?) AND ([Name]= ?)).
    ''' </summary>
    Private Shared Function BuildSelectCommandString(ByVal dt As DataTable) As String
        Dim sel As String = "SELECT * FROM [" + dt.TableName + "] WHERE ("
        Dim colNames As String = ""
        Dim colVals As String = ""
        Dim i As Integer = 0
        Dim idxCtr As Integer = dt.Columns.Count
        For Each col As DataColumn In dt.Columns
            If i = idxCtr - 1 Then
                colNames += "([" + col.ColumnName + "]= ?)"
            Else
                colNames += "([" + col.ColumnName + "]= ?) AND "
            End If
            i = i + 1
        Next
        sel = sel + colNames + ")"
        Return sel
    End Function

    ''' <summary>
    ''' The SET list skips Id and the column that the SettingsReader.InitRKHashtable entry names for
    ''' this table. The WHERE part checks every column against its original value, with two
    ''' placeholders per column. SubmitUpdate adds parameters in exactly this order: the SET values
    ''' first, then two per column for the WHERE part.
    ''' </summary>
    Private Shared Function BuildUpdateCommandString(ByVal dt As DataTable) As String
        Dim upd As String = "UPDATE [" + dt.TableName + "] SET "
        Dim colNames As String = ""
        Dim colVals As String = ""
        Dim i As Integer = 0
        Dim idxCtr As Integer = dt.Columns.Count
        Dim rkTable As Hashtable = SettingsReader.InitRKHashtable()
        For Each col As DataColumn In dt.Columns
            ' i counts column positions in both branches. This lets the last column be recognized
            ' and left without a trailing comma.
            If col.ColumnName <> "Id" And col.ColumnName <> rkTable(dt.TableName) Then
                If i < idxCtr - 1 Then
                    colNames += "[" + col.ColumnName + "] = ?, "
                Else
                    colNames += "[" + col.ColumnName + "] = ?"
                End If
                i = i + 1
            Else
                i = i + 1
            End If
        Next
        i = 0
        For Each col As DataColumn In dt.Columns
            ' The first column's clause puts the value placeholder before the null test, and later
            ' clauses put it after. SubmitUpdate passes the same original value for both
            ' placeholders of a column, so this order difference has no effect.
            If i = 0 Then
                colVals += "([" + col.ColumnName + "] = ? OR (([" + col.ColumnName + "] IS NULL ) AND (? IS NULL )))"
            Else
                colVals += " AND (((? IS NULL )AND ( [" + col.ColumnName + "] IS NULL)) OR ([" + col.ColumnName + "]= ?))"
            End If

            i = i + 1
        Next
        upd = upd + colNames + " WHERE " + colVals
        Return upd
    End Function

    ''' <summary>
    ''' Returns False when the row's Id is DBNull. When dr is Nothing, the function ends without a
    ''' Return, so VB returns the default False. dtsource is not read.
    ''' </summary>
    Public Shared Function CheckRowValidity(ByVal dtsource As DataTable, ByVal dr As DataRow) As Boolean
        If Not dr Is Nothing Then
            If dr("Id") Is DBNull.Value Then
                Return False
            End If
            Return True 'only if you want to set the default value to false when dr is nothing
        End If
    End Function

    ''' <summary>
    ''' Sends each added, deleted or modified row of dtSource to the database through the shared
    ''' conn, one command at a time. A row is accepted only when exactly one database row was
    ''' affected. Deleted rows have no current version, so they are matched and deleted by their
    ''' original values. conn must already be open for ExecuteNonQuery.
    ''' </summary>
    Public Shared Function UpdateDatabase(ByVal dtSource As DataTable) As Hashtable
        Dim idx As Integer = dtSource.Columns.Count
        Dim rescode As New Hashtable
        ' An exception ends the loop. Rows already processed keep their accepted state and the
        ' rest stay pending. The caller gets the exception.
        Try
            Dim dopAdapter As New OleDbDataAdapter
            dopAdapter.SelectCommand = CreateDataAdapterSelectCommand(dtSource, Operations.conn)
            dopAdapter.UpdateCommand = CreateDataAdapterUpdateCommand(dtSource, Operations.conn)
            dopAdapter.DeleteCommand = CreateDataAdapterDeleteCommand(dtSource, Operations.conn)
            dopAdapter.InsertCommand = CreateDataAdapterInsertCommand(dtSource, Operations.conn)

            ' This code help to track the changes being saved

            Dim RowState As DataViewRowState = DataViewRowState.Added Or DataViewRowState.Deleted _
                   Or DataViewRowState.ModifiedOriginal
            Dim RowCt As Integer = dtSource.Select("", "", RowState).Length
            Dim retCode As Integer
            ' Select returns an array snapshot, so calling AcceptChanges inside the loop does not
            ' change what is being looped over. ModifiedOriginal picks modified rows by their
            ' original version, and Deleted is needed because deleted rows are otherwise left out.
            For Each dr As DataRow In dtSource.Select("", "", RowState)
                Select Case dr.RowState
                    Case DataRowState.Added
                        If Operations.CheckRowValidity(dtSource, dr) Then
                            ' An added row whose first column reads "[----- blank -----]" is not
                            ' inserted.
                            If dr(dr.Table.Columns(0).ColumnName).ToString() <> "[----- blank -----]" Then
                                retCode = Operations.SubmitInsert(dtSource, dr, dopAdapter.InsertCommand)
                            End If

                        Else
                            retCode = 0
                        End If
                    Case DataRowState.Deleted
                        retCode = Operations.SubmitDelete(dtSource, dr, dopAdapter.DeleteCommand)
                    Case DataRowState.Modified
                        retCode = Operations.SubmitUpdate(dtSource, dr, dopAdapter.UpdateCommand)
                End Select
                ' Only exactly one affected row counts as success. A delete that matches two
                ' identical database rows returns 2, so the row stays pending with a RowError
                ' while the database rows are already gone. AcceptChanges on a deleted row removes
                ' it from the table.
                If retCode = 1 Then dr.AcceptChanges() Else dr.RowError = "Update attempt failed"
            Next
        Catch ex As Exception
            Throw
        Finally
        End Try
        Return rescode
    End Function

    ''' <summary>
    ''' Copies the Description of uTable's first row into the first row of defaultTable and takes
    ''' that row's Id. uTable is written to the database only when defaultTable has no rows or that
    ''' Id is empty or DBNull. The return value is always uTable's first-row Id, so uTable needs at
    ''' least one row.
    ''' </summary>
    Public Shared Function SaveUserTable(ByVal uTable As DataTable, ByVal defaultTable As DataTable) As String
        Dim UserTableId As String = ""
        For Each row As DataRow In defaultTable.Rows
            row("Description") = uTable.Rows(0)("Description")
            UserTableId = row("Id").ToString()
            ' Only the first row of defaultTable is used.
            Exit For
        Next
        If String.IsNullOrEmpty(UserTableId) Then
            Operations.UpdateDatabase(uTable)
        End If
        UserTableId = uTable.Rows(0)("Id")
        Return UserTableId
    End Function

    ''' <summary>
    ''' Works like UpdateDatabase, with one difference: an added row that has a DBNull Id or the
    ''' blank marker gets a return code of 0 here. So it is marked with a RowError and stays
    ''' pending.
    ''' </summary>
    Public Shared Function SaveUserModificationsToDatabase(ByVal dtSource As DataTable) As Hashtable
        Dim idx As Integer = dtSource.Columns.Count
        Dim rescode As New Hashtable
        Try
            Dim dopAdapter As New OleDbDataAdapter
            dopAdapter.SelectCommand = CreateDataAdapterSelectCommand(dtSource, Operations.conn)
            dopAdapter.UpdateCommand = CreateDataAdapterUpdateCommand(dtSource, Operations.conn)
            dopAdapter.DeleteCommand = CreateDataAdapterDeleteCommand(dtSource, Operations.conn)
            dopAdapter.InsertCommand = CreateDataAdapterInsertCommand(dtSource, Operations.conn)

            ' This code help to track the changes being saved

            Dim RowState As DataViewRowState = DataViewRowState.Added Or DataViewRowState.Deleted _
                   Or DataViewRowState.ModifiedOriginal
            Dim RowCt As Integer = dtSource.Select("", "", RowState).Length
            Dim retCode As Integer
            For Each dr As DataRow In dtSource.Select("", "", RowState)
                Select Case dr.RowState
                    Case DataRowState.Added
                        ' AndAlso stops at the Id test, so the first column is read only for rows
                        ' that passed it.
                        If Operations.CheckRowValidity(dtSource, dr) AndAlso dr(dr.Table.Columns(0).ColumnName).ToString() <> "[----- blank -----]" Then
                            retCode = Operations.SubmitInsert(dtSource, dr, dopAdapter.InsertCommand)

                        Else
                            retCode = 0
                        End If
                    Case DataRowState.Deleted
                        retCode = Operations.SubmitDelete(dtSource, dr, dopAdapter.DeleteCommand)

                    Case DataRowState.Modified
                        retCode = Operations.SubmitUpdate(dtSource, dr, dopAdapter.UpdateCommand)

                End Select
                If retCode = 1 Then dr.AcceptChanges() Else dr.RowError = "Update attempt failed"
            Next
        Catch ex As Exception
            Throw
        Finally
        End Try
        Return rescode
    End Function

    ''' <summary>
    ''' Clears and refills the parameters because the same command is reused for every row. For
    ''' columns Id, Name and Qty, with no key column for the table, it adds Name_New and Qty_New,
    ''' then two original values for each of Id, Name and Qty. That is eight values for the two SET
    ''' and six WHERE placeholders.
    ''' </summary>
    Public Shared Function SubmitUpdate(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDbCommand) As Integer
        Dim rkTable As Hashtable = SettingsReader.InitRKHashtable()
        cmd.Parameters.Clear()
        With cmd.Parameters
            For Each col As DataColumn In dt.Columns
                If col.ColumnName <> "Id" And col.ColumnName <> rkTable(dt.TableName) Then
                    .AddWithValue(col.ColumnName + "_New", row(col.ColumnName, DataRowVersion.Current))
                End If
            Next
            For Each col As DataColumn In dt.Columns
                ' Reading the Original version requires a row that has one, which holds for
                ' modified rows. An added row has no original version and throws here.
                .AddWithValue(col.ColumnName + "_Orig1", row(col.ColumnName, DataRowVersion.Original))
                .AddWithValue(col.ColumnName + "_Orig2", row(col.ColumnName, DataRowVersion.Original))
            Next
        End With
        ' ExecuteNonQuery returns the count of affected rows, which UpdateDatabase compares with
        ' 1.
        Return cmd.ExecuteNonQuery()
    End Function

    ''' <summary>
    ''' Adds one value per column, in column order, to match BuildInsertCommandString. For an added
    ''' row the default version read here is the current one.
    ''' </summary>
    Public Shared Function SubmitInsert(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDbCommand) As Integer
        cmd.Parameters.Clear()
        With cmd.Parameters
            For Each col As DataColumn In dt.Columns
                .AddWithValue(col.ColumnName, row(col.ColumnName))
            Next
        End With
        Return cmd.ExecuteNonQuery()
    End Function

    ''' <summary>
    ''' Uses the Original version because a deleted row's current values cannot be read. Values
    ''' follow column order, one for each placeholder of BuildDeleteCommandString.
    ''' </summary>
    Public Shared Function SubmitDelete(ByVal dt As DataTable, ByVal row As DataRow, ByVal cmd As OleDbCommand) As Integer
        cmd.Parameters.Clear()
        With cmd.Parameters
            For Each col As DataColumn In dt.Columns
                .AddWithValue(col.ColumnName, row(col.ColumnName, DataRowVersion.Original))
            Next
        End With
        Return cmd.ExecuteNonQuery()
    End Function
#End Region

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Disposes the tables held in this instance's fields, then the shared mainDs and conn.
        ' Because those two are Shared, this also reaches every other instance and every Shared
        ' method that relies on them.
        If Not Me.disposedValue Then
            If disposing Then
                If ControlTypeKey IsNot Nothing Then
                    ControlTypeKey.Dispose()
                End If
                If MachineKey IsNot Nothing Then
                    MachineKey.Dispose()
                End If
                If MachiningFluidKey IsNot Nothing Then
                    MachiningFluidKey.Dispose()
                End If
                If WireDiameterKey IsNot Nothing Then
                    WireDiameterKey.Dispose()
                End If
                If WireKey IsNot Nothing Then
                    WireKey.Dispose()
                End If
                If ThicknessKey IsNot Nothing Then
                    ThicknessKey.Dispose()
                End If
                If WorkpieceKey IsNot Nothing Then
                    WorkpieceKey.Dispose()
                End If
                If MachiningTypeKey IsNot Nothing Then
                    MachiningTypeKey.Dispose()
                End If
                If NozzlePositionKey IsNot Nothing Then
                    NozzlePositionKey.Dispose()
                End If
                If CutsKey IsNot Nothing Then
                    CutsKey.Dispose()
                End If
                If CutsKeyFeedrate IsNot Nothing Then
                    CutsKeyFeedrate.Dispose()
                End If
                If CutsKeyData IsNot Nothing Then
                    CutsKeyData.Dispose()
                End If
                If AicKey IsNot Nothing Then
                    AicKey.Dispose()
                End If
                If CutSettingsKey IsNot Nothing Then
                    CutSettingsKey.Dispose()
                End If
                mainDs.Dispose()
            End If
            ' conn is disposed even when disposing is False.
            If conn IsNot Nothing Then conn.Dispose()
        End If
        ' Set once the body has run, so any later call skips all disposal.
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ''' <summary>
    ''' Runs Dispose(disposing) directly. Unlike Dispose(), it does not call GC.SuppressFinalize.
    ''' </summary>
    Public Sub DisposeOperationsEntity(ByVal disposing As Boolean)
        Dispose(disposing)
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
End Namespace
