' Turns parsed records of an import file into a tree of linked DataTables and writes them into a
' Jet database file. ProcessFileOutput must run first: it reads the machine id and version from
' the first record and turns every later record of KEY=VALUE tokens into a DataEntity with its cut
' parameters and cut list. ImportToDatabase then calls FillMainDatasetWithImportedData, which
' rebuilds MainDataset through CreateMainDataset and walks each entity down a chain of levels from
' workpiece material to cuts, reusing a row whenever the same path was seen before. The
' class-level Hashtables hold, per level, each path string and the GUID of its row, and are shared
' by all entities of one fill. The finished dataset is written to the database after an optional
' overwrite of a machine with the same name, and the file is then compacted.
Imports System.IO
Imports System.Windows.Forms
Imports BRIVORIO.TALRINIX.mGlobalRes
Imports System.Data.OleDb

Imports BRIVORIO.TALRINIX.Methods
Namespace Methods
    ''' <summary>
    ''' Holds the state of one import: the header values and entities parsed by ProcessFileOutput,
    ''' and the dataset and key tables built from them. An instance can be reused, since each fill
    ''' starts by resetting the dataset and the key tables.
    ''' </summary>
    Public Class ImportExportEntities
        Public Shared mainDS As New DataSet
        ''' <summary>
        ''' Supplies the lookup tables (machinesHT, workpieceMaterialHT, WireTypesHT and the others)
        ''' that turn codes from the file into descriptions; created in the constructor, and read by
        ''' the MachineName setter and by both import steps.
        ''' </summary>
        Private _dataMapper As FileDataMapper
        ''' <summary>
        ''' Second token of the first record, taken whole without splitting on '='; copied into the
        ''' Version column of the Machines row.
        ''' </summary>
        Private _version As String
        ''' <summary>
        ''' Set from machinesHT during parsing, or to "UNKNOWN" when the id is not found there.
        ''' </summary>
        Private _machineName As String  'this can be changed by the user
        ''' <summary>
        ''' True when any parsed entity has _VARIO equal to "0"; FillMainDatasetWithImportedData
        ''' then adds 1 to every _VARIO code before looking it up in variocutHT.
        ''' </summary>
        Private updateVariocutValue As Boolean
#Region "Properties"
        ''' <summary>
        ''' Machine id as text, the value after '=' in the first token of the first record; empty
        ''' until ProcessFileOutput runs.
        ''' </summary>
        Private _machineId As String = String.Empty
        ''' <summary>
        ''' One entry per data record of the file, built by ProcessFileOutput and read by
        ''' FillMainDatasetWithImportedData; replaced by a new list on each non-empty parse.
        ''' </summary>
        Private _dataEntityList As List(Of DataEntity)

        ''' <summary>
        ''' Each of these Hashtables maps a path string (the parent's path plus this level's value,
        ''' joined by '_') to the GUID of the row created for it, so an identical path in a later
        ''' record reuses that row instead of adding a duplicate. All are cleared by
        ''' CreateMainDataset.
        ''' </summary>
        Private WorkpieceMaterialKey As New Hashtable
        Private WireMaterialKey As New Hashtable
        Private WireDiameterKey As New Hashtable
        Private HeightKey As New Hashtable
        Private NozzleTypeKey As New Hashtable
        Private VariocutKey As New Hashtable
        Private TechnologyPriorityKey As New Hashtable
        Private SandBlastKey As New Hashtable
        Private TaperAngleKey As New Hashtable
        Private raKey As New Hashtable
        Private FormToleranceKey As New Hashtable
        Private CutParamsKey As New Hashtable
        ''' <summary>
        ''' Dataset of in-memory tables built by FillMainDatasetWithImportedData and written out by
        ''' ImportToDatabase; replaced by a new instance on each fill.
        ''' </summary>
        Private MainDataset As DataSet
#End Region


        Public ReadOnly Property Version As String
            Get
                Return _version
            End Get
        End Property
        ''' <summary>
        ''' Name used for the imported machine; reading it before ProcessFileOutput gives Nothing.
        ''' </summary>
        Public Property MachineName As String
            Get
                Return _machineName
            End Get
            Set(value As String)
                _machineName = value
                ' Writes the name back into machinesHT under the text _machineId key, the same key
                ' FillMainDatasetWithImportedData reads for the Machines Description, so a name
                ' set after parsing becomes the Description used both in the new row and in the
                ' overwrite check. Set before parsing, the key is still the empty string.
                _dataMapper.machinesHT(_machineId) = value
            End Set
        End Property
#Region "Methods / Functions"
        ''' <summary>
        ''' Creates the mapper up front, since every other member reads its tables.
        ''' </summary>
        Public Sub New()
            Me._dataMapper = New FileDataMapper
        End Sub
        ''' <summary>
        ''' Returns the text between the first and second '=' of a KEY=VALUE token, e.g. "MAT=12"
        ''' gives "12" and "A=b=c" gives "b". Null or empty input gives an empty string; a non-empty
        ''' token without '=' throws IndexOutOfRangeException.
        ''' </summary>
        Private Function ExtractDataFromString(ByVal input As String) As String
            If String.IsNullOrEmpty(input) Then Return String.Empty
            Return input.Split("=")(1)
        End Function

        ''' <summary>
        ''' Parses the split import file: sttList(0) is the header and every later array is one data
        ''' record of KEY=VALUE tokens. Fields are taken by index, not by key, so only the key at
        ''' index 2 picks the layout. Any malformed record (too few tokens, a token without '=', a
        ''' non-numeric count) throws, and the catch shows a processing error and returns False with
        ''' _dataEntityList partly filled. On success it also sets updateVariocutValue.
        ''' </summary>
        Public Function ProcessFileOutput(ByVal worker As ITaskNotify, ByVal sttList As List(Of String())) As Boolean
            Dim success As Boolean = False
            Try
                Dim err As String = String.Empty

                ' With an empty sttList nothing is parsed: header fields and the entity list keep
                ' the values from an earlier call, and on a fresh instance the list is Nothing, so
                ' the query below throws and the method returns False.
                If sttList.Count <> 0 Then
                    'first we get the Machine number 
                    _machineId = sttList(0)(0).Split("=")(1)
                    _version = sttList(0)(1)
                    ' The lookup here and the add below use the id converted to Integer, so a
                    ' non-numeric id makes CInt throw and ends the parse. An id not yet in
                    ' machinesHT is added with the name "UNKNOWN", which also becomes
                    ' _machineName.
                    If Not _dataMapper.machinesHT.ContainsKey(CInt(_machineId)) Then

                        _dataMapper.machinesHT.Add(CInt(_machineId), "UNKNOWN")
                        _machineName = "UNKNOWN"


                    Else
                        _machineName = _dataMapper.machinesHT(CInt(_machineId))

                    End If
                    _dataEntityList = New List(Of DataEntity)
                    ' Records start at index 1 because index 0 is the header.
                    For i As Integer = 1 To sttList.Count - 1
                        Dim StringArray As String() = sttList(i)
                        ' A "MAF1" key at index 2 marks the two-wire layout: indices 2 to 5 hold
                        ' MAF1, DIF1, MAF2 and DIF2, then 6 to 12 the entity fields, 13 to 20 the
                        ' cut parameters and 21 onward the cut data. Any other key there selects
                        ' the shorter layout further down, shifted two places.
                        If StringArray(2).Split("=")(0) = "MAF1" Then
                            ' A value of "$" at index 4 means no second wire; that branch skips
                            ' indices 4 and 5 and leaves _MAF2 and _DIF2 unset, which later keeps
                            ' the second wire out of the wire path.
                            If StringArray(4).Split("=")(1) <> "$" Then
                                Dim newEntity As DataEntity = New DataEntity
                                Dim dataEntity2 As DataEntity = New DataEntity

                                ' Every entity carries the machine id from the header.
                                newEntity._MACH = _machineId
                                newEntity._MAT = ExtractDataFromString(StringArray(0))
                                newEntity._HEI = ExtractDataFromString(StringArray(1))
                                newEntity._MAF1 = ExtractDataFromString(StringArray(2))
                                newEntity._DIF1 = ExtractDataFromString(StringArray(3))
                                newEntity._MAF2 = ExtractDataFromString(StringArray(4))
                                newEntity._DIF2 = ExtractDataFromString(StringArray(5))
                                newEntity._RUG_RA = ExtractDataFromString(StringArray(6))
                                newEntity._TF = ExtractDataFromString(StringArray(7))
                                newEntity._PRIOR = ExtractDataFromString(StringArray(8))
                                newEntity._CONIC = ExtractDataFromString(StringArray(9))
                                newEntity._VARIO = ExtractDataFromString(StringArray(10))
                                newEntity._PALL = ExtractDataFromString(StringArray(11))
                                newEntity._HEAD = ExtractDataFromString(StringArray(12))

                                ' Indices 13 to 20 fill the cut parameters; _NBS goes through
                                ' CInt, so a non-numeric value aborts the whole parse.
                                newEntity.CutParams = New cutParameters
                                newEntity.CutParams._NBS = CInt(StringArray(13).Split("=")(1))
                                newEntity.CutParams._RUG_RA = StringArray(14).Split("=")(1)
                                newEntity.CutParams._TF = StringArray(15).Split("=")(1)
                                newEntity.CutParams._TKM = StringArray(16).Split("=")(1)
                                newEntity.CutParams._SPD = StringArray(17).Split("=")(1)
                                newEntity.CutParams._PALL = StringArray(18).Split("=")(1)
                                newEntity.CutParams._OPTION = StringArray(19).Split("=")(1)
                                newEntity.CutParams._TINFO = StringArray(20).Split("=")(1)


                                ' Each token from index 21 onward is one cut, split on ';' into
                                ' four KEY=VALUE parts read by position as _NS, _TOOL, _SPD_ALL
                                ' and _OFS. With exactly 22 tokens there is one cut, at index 21.
                                If StringArray.Length > (21 + 1) Then

                                    'probably have more than one set of cut data
                                    Dim cutDataArray As String()
                                    ' j runs 0 to Length - 22, so indices 21 to Length - 1 are
                                    ' read; e.g. 24 tokens give j = 0, 1, 2 and three cuts from
                                    ' indices 21, 22 and 23.
                                    For j As Integer = 0 To (StringArray.Length - (21 + 1))
                                        cutDataArray = StringArray(21 + j).Split(";")
                                        Dim tmpCutData As New cutData
                                        tmpCutData._NS = cutDataArray(0).Split("=")(1)
                                        tmpCutData._TOOL = cutDataArray(1).Split("=")(1)
                                        tmpCutData._SPD_ALL = cutDataArray(2).Split("=")(1)
                                        tmpCutData._OFS = cutDataArray(3).Split("=")(1)


                                        ' Cuts keep file order, which later becomes their
                                        ' CutNumber.
                                        newEntity.cutList.Add(tmpCutData)

                                    Next

                                Else
                                    'single set of cut date
                                    Dim cutDataArray As String() = StringArray(21).Split(";")
                                    ' Reached when the record has at most 22 tokens; with fewer
                                    ' than 22 the read of index 21 has already thrown and ended
                                    ' the parse.
                                    Dim tmpCutData As New cutData
                                    tmpCutData._NS = cutDataArray(0).Split("=")(1)
                                    tmpCutData._TOOL = cutDataArray(1).Split("=")(1)
                                    tmpCutData._SPD_ALL = cutDataArray(2).Split("=")(1)
                                    tmpCutData._OFS = cutDataArray(3).Split("=")(1)

                                    newEntity.cutList.Add(tmpCutData)

                                End If

                                _dataEntityList.Add(newEntity)



                            Else
                                ' Same positions as the branch above but read without
                                ' ExtractDataFromString, so each token must contain '='; indices 4
                                ' and 5 are not read at all.
                                Dim newEntity As DataEntity = New DataEntity


                                newEntity._MACH = _machineId
                                newEntity._MAT = StringArray(0).Split("=")(1)
                                newEntity._HEI = StringArray(1).Split("=")(1)
                                newEntity._MAF1 = StringArray(2).Split("=")(1)
                                newEntity._DIF1 = StringArray(3).Split("=")(1)
                                newEntity._RUG_RA = StringArray(6).Split("=")(1)
                                newEntity._TF = StringArray(7).Split("=")(1)
                                newEntity._PRIOR = StringArray(8).Split("=")(1)
                                newEntity._CONIC = StringArray(9).Split("=")(1)
                                newEntity._VARIO = StringArray(10).Split("=")(1)
                                newEntity._PALL = StringArray(11).Split("=")(1)
                                newEntity._HEAD = StringArray(12).Split("=")(1)

                                newEntity.CutParams = New cutParameters
                                newEntity.CutParams._NBS = CInt(StringArray(13).Split("=")(1))
                                newEntity.CutParams._RUG_RA = StringArray(14).Split("=")(1)
                                newEntity.CutParams._TF = StringArray(15).Split("=")(1)
                                newEntity.CutParams._TKM = StringArray(16).Split("=")(1)
                                newEntity.CutParams._SPD = StringArray(17).Split("=")(1)
                                newEntity.CutParams._PALL = StringArray(18).Split("=")(1)
                                newEntity.CutParams._OPTION = StringArray(19).Split("=")(1)
                                newEntity.CutParams._TINFO = StringArray(20).Split("=")(1)


                                If StringArray.Length > 22 Then

                                    'probably have more than one set of cut data
                                    Dim cutDataArray As String()
                                    ' Same cut reading as in the first branch: indices 21 to
                                    ' Length - 1, one cut each.
                                    For j As Integer = 0 To (StringArray.Length - 22)

                                        cutDataArray = StringArray(21 + j).Split(";")
                                        Dim tmpCutData As New cutData
                                        tmpCutData._NS = cutDataArray(0).Split("=")(1)
                                        tmpCutData._TOOL = cutDataArray(1).Split("=")(1)
                                        tmpCutData._SPD_ALL = cutDataArray(2).Split("=")(1)
                                        tmpCutData._OFS = cutDataArray(3).Split("=")(1)

                                        newEntity.cutList.Add(tmpCutData)


                                    Next

                                Else
                                    'single set of cut date
                                    Dim cutDataArray As String() = StringArray(21).Split(";")
                                    Dim tmpCutData As New cutData
                                    tmpCutData._NS = cutDataArray(0).Split("=")(1)
                                    tmpCutData._TOOL = cutDataArray(1).Split("=")(1)
                                    tmpCutData._SPD_ALL = cutDataArray(2).Split("=")(1)
                                    tmpCutData._OFS = cutDataArray(3).Split("=")(1)

                                    newEntity.cutList.Add(tmpCutData)
                                End If

                                _dataEntityList.Add(newEntity)

                            End If

                        Else
                            'single wire entry without a second wire material
                            Dim newEntity As DataEntity = New DataEntity

                            ' Shorter layout: indices 2 and 3 still fill _MAF1 and _DIF1, the
                            ' entity fields come from 4 to 10, the cut parameters from 11 to 18
                            ' and the cut data from index 19 onward. _MAF2 and _DIF2 stay unset.
                            newEntity._MACH = _machineId
                            newEntity._MAT = StringArray(0).Split("=")(1)
                            newEntity._HEI = StringArray(1).Split("=")(1)
                            newEntity._MAF1 = StringArray(2).Split("=")(1)
                            newEntity._DIF1 = StringArray(3).Split("=")(1)
                            newEntity._RUG_RA = StringArray(4).Split("=")(1)
                            newEntity._TF = StringArray(5).Split("=")(1)
                            newEntity._PRIOR = StringArray(6).Split("=")(1)
                            newEntity._CONIC = StringArray(7).Split("=")(1)
                            newEntity._VARIO = StringArray(8).Split("=")(1)
                            newEntity._PALL = StringArray(9).Split("=")(1)
                            newEntity._HEAD = StringArray(10).Split("=")(1)

                            newEntity.CutParams = New cutParameters
                            newEntity.CutParams._NBS = CInt(StringArray(11).Split("=")(1))
                            newEntity.CutParams._RUG_RA = StringArray(12).Split("=")(1)
                            newEntity.CutParams._TF = StringArray(13).Split("=")(1)
                            newEntity.CutParams._TKM = StringArray(14).Split("=")(1)
                            newEntity.CutParams._SPD = StringArray(15).Split("=")(1)
                            newEntity.CutParams._PALL = StringArray(16).Split("=")(1)
                            newEntity.CutParams._OPTION = StringArray(17).Split("=")(1)
                            newEntity.CutParams._TINFO = StringArray(18).Split("=")(1)


                            If StringArray.Length > 20 Then

                                'probably have more than one set of cut data
                                Dim cutDataArray As String()
                                ' j runs 0 to Length - 20, reading indices 19 to Length - 1; e.g.
                                ' 21 tokens give two cuts from indices 19 and 20, while exactly 20
                                ' tokens take the single-cut branch.
                                For j As Integer = 0 To (StringArray.Length - 20)

                                    cutDataArray = StringArray(19 + j).Split(";")
                                    Dim tmpCutData As New cutData
                                    tmpCutData._NS = cutDataArray(0).Split("=")(1)
                                    tmpCutData._TOOL = cutDataArray(1).Split("=")(1)
                                    tmpCutData._SPD_ALL = cutDataArray(2).Split("=")(1)
                                    tmpCutData._OFS = cutDataArray(3).Split("=")(1)

                                    newEntity.cutList.Add(tmpCutData)

                                Next

                            Else
                                'single set of cut date
                                Dim cutDataArray As String() = StringArray(19).Split(";")
                                ' With fewer than 20 tokens the read of index 19 has already
                                ' thrown.
                                Dim tmpCutData As New cutData
                                tmpCutData._NS = cutDataArray(0).Split("=")(1)
                                tmpCutData._TOOL = cutDataArray(1).Split("=")(1)
                                tmpCutData._SPD_ALL = cutDataArray(2).Split("=")(1)
                                tmpCutData._OFS = cutDataArray(3).Split("=")(1)

                                newEntity.cutList.Add(tmpCutData)
                            End If

                            _dataEntityList.Add(newEntity)

                        End If


                    Next

                End If


                ' A single "0" anywhere switches every entity to the shifted variocut lookup, e.g.
                ' codes "0" and "2" are then looked up as 1 and 3.
                If (From p In _dataEntityList.AsQueryable() Where p._VARIO.Equals("0")).Count() > 0 Then
                    updateVariocutValue = True
                Else
                    updateVariocutValue = False

                End If

                ' Returning inside the Try means only a parse that reached this point reports
                ' True.
                success = True
                Return success
            Catch ex As Exception
                ' Errors are reported to the user here rather than rethrown; the caller only sees
                ' False.
                MessageBox.Show(My.Resources.ProcessingError, My.Resources.DalvoViaMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            Return success
        End Function

        ''' <summary>
        ''' Builds MainDataset from the parsed entities and writes it into the database file at the
        ''' user path. Order: fill the dataset, point the connection at that file, offer to
        ''' overwrite a machine of the same name, write the rows, close and compact. Every failure
        ''' closes the connection if open, shows an error box and returns False; only a completed
        ''' import returns True.
        ''' </summary>
        Public Function ImportToDatabase(ByVal notifier As ITaskNotify, ByVal connection As System.Data.OleDb.OleDbConnection) As Boolean
            Dim bSuccess As Boolean = False
            ' The user path serves both as the Jet data source and as the file compacted at the
            ' end.
            Dim appPath As String = DataHelpers.GetUserPath()
            Try

                Dim importSuccess As Boolean = False

                ' FillMainDatasetWithImportedData swallows its own errors, so a failed fill is
                ' caught here before any connection is touched.
                importSuccess = FillMainDatasetWithImportedData()

                If importSuccess = False Then
                    MessageBox.Show(My.Resources.DatabaseImportError, My.Resources.DalvoViaMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return bSuccess
                End If
                Dim connStringBuilder As New OleDbConnectionStringBuilder With {.Provider = "Microsoft.Jet.OLEDB.4.0", .DataSource = appPath}
                ' Mode=Share Deny None opens the file without locking out other readers or
                ' writers.
                Dim connectionString As String = connStringBuilder.ConnectionString + ";Mode=Share Deny None"

                ' An open connection is closed first so its ConnectionString can be replaced; a
                ' Nothing argument gets a new local connection, which the caller never receives
                ' because the parameter is ByVal.
                If Not connection Is Nothing Then
                    If connection.State = ConnectionState.Open Then
                        connection.Close()
                    End If
                Else
                    connection = New OleDbConnection()
                End If
                connection.ConnectionString = connectionString
                connection.Open()


                'check to see if the machine number we are importing is already in the destination database.
                'if so, confirm that we want to overwrite that machine
                Dim currentMachineIdList As List(Of String) = New List(Of String)
                ' Collects the Description of the machine row just built, i.e. the name from
                ' machinesHT, so the check below matches machines by name, not by id.
                For Each row As System.Data.DataRow In MainDataset.Tables("Machines").Rows
                    currentMachineIdList.Add(row.Item("Description"))
                Next

                If currentMachineIdList IsNot Nothing Then
                    ' Loads every machine already in the destination file to compare names.
                    Dim destinationMachineDataset As DataSet = AdoHelper.FillTable("Machines", connection, AdoHelper.SelectAll("Machines"))
                    Dim deleteThisMachine As Boolean = False
                    Dim existingMachineName As String = String.Empty

                    For Each row As DataRow In destinationMachineDataset.Tables("Machines").Rows

                        existingMachineName = row.Item("Description").ToString()
                        ' On the first match the user decides: Yes marks that row deleted and
                        ' stops scanning, so at most one existing row is removed; No closes the
                        ' connection and abandons the import with False.
                        If currentMachineIdList.Contains(existingMachineName) Then
                            Dim messageResult As DialogResult = MessageBox.Show(My.Resources.OverwiteMachineImport, My.Resources.DalvoViaMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                            If messageResult = DialogResult.Yes Then
                                row.Delete()
                                deleteThisMachine = True
                                Exit For
                            Else
                                If connection.State = ConnectionState.Open Then
                                    connection.Close()

                                End If
                                Return False
                            End If
                        End If

                    Next

                    ' The deletion is written before the import so the old machine row is gone
                    ' before the new rows arrive; no notifier is passed for this step.
                    If deleteThisMachine = True Then
                        DatabaseTools.UpdateDatabases(destinationMachineDataset, connection, Nothing, My.Resources.DeletingMachine, True)

                    End If
                End If

                ' Writes the rows of MainDataset through DatabaseTools, passing the caller's
                ' notifier along.
                DatabaseTools.UpdateDatabases(MainDataset, connection, notifier, My.Resources.ImportingData, True)

                connection.Close()

                ' Compaction runs after Close so this method no longer holds the file open.
                DatabaseTools.CompactDatabase(appPath)

                bSuccess = True
                MessageBox.Show(My.Resources.ImportComplete, My.Resources.DalvoViaMessage, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                ' Closes only if the failure left the connection open.
                If connection IsNot Nothing AndAlso connection.State = ConnectionState.Open Then
                    connection.Close()
                End If
                MessageBox.Show(My.Resources.DatabaseImportError, My.Resources.DalvoViaMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            Return bSuccess
        End Function

        ''' <summary>
        ''' Returns the name with the lowest free "_Vn" suffix, n starting at 2. The loop raises n
        ''' while "_Vn" appears anywhere in the name; then the name is cut just after the underscore
        ''' of its first "_V" and the suffix appended. E.g. "MILL" gives "MILL_V2", and "MILL_V2"
        ''' finds "_V3" free, cuts to "MILL_" and gives "MILL__V3".
        ''' </summary>
        Private Function GenrateNewMachineName(ByVal name As String) As String
            Dim result As String = String.Empty
            Dim count As Integer = 2
            Dim newName As String = "_V2"

            While name.Contains(newName)
                count = count + 1
                newName = String.Format("_V{0}", count)
            End While

            Dim baseName As Integer = name.IndexOf("_V")
            result = String.Empty
            If baseName <> -1 Then
                result = name.Substring(0, baseName + 1) + newName
            Else
                result += name + newName
            End If

            Return result
        End Function
        ''' <summary>
        ''' Rebuilds MainDataset from _dataEntityList: one Machines row, then for each entity a
        ''' chain of rows, each pointing at its parent by GUID: Workpiece, Wires, PieceHeight,
        ''' Tolerance, TechnologyPriority, TaperAngle, Variocut, SandBlast, NozzleType,
        ''' FormTolerance, CutSettings and Cuts. Needs ProcessFileOutput to have filled _machineId,
        ''' _version and the entity list. Any exception is swallowed and gives False, leaving the
        ''' dataset partly filled.
        ''' </summary>
        Public Function FillMainDatasetWithImportedData()
            Dim operationResult As Boolean = False
            Try
                ' Resets the dataset and every key Hashtable, so paths from an earlier import
                ' never point at GUIDs that are not in this dataset.
                CreateMainDataset()

                Dim machineRow As DataRow = MainDataset.Tables("Machines").NewRow()

                ' The machine gets a fresh GUID on every fill; it becomes the MachineId of each
                ' Workpiece row.
                Dim machineId As Guid = Guid.NewGuid()
                Dim machineKey As String = machineId.ToString()

                machineRow("Id") = machineKey
                ' Read with the text _machineId key, the same key the MachineName setter writes.
                Dim machineDescription As String = Me._dataMapper.machinesHT(_machineId)
                machineRow("Description") = machineDescription
                ' ItemValue keeps the machine id from the file as text.
                machineRow("ItemValue") = _machineId
                machineRow("DatasourceId") = 1
                machineRow("Version") = _version

                MainDataset.Tables("Machines").Rows.Add(machineRow)

                'For each entry in the import file
                For Each fileDataEntity As DataEntity In _dataEntityList

                    'get a database entity object
                    Dim dbEntity = New DatabaseEntity()

                    'get the text values
                    dbEntity.WorkpieceMaterial = Me._dataMapper.workpieceMaterialHT(fileDataEntity._MAT)
                    ' Path of the first level: machine name plus workpiece description, e.g. "M1"
                    ' and "A" give "M1_A". Every deeper path is built by appending to this one, so
                    ' a repeated value only shares a row when everything above it matches too.
                    Dim workpieceMaterialHash As String = machineDescription + "_" + dbEntity.WorkpieceMaterial

                    ' has the workpiece material already been created
                    If Me.WorkpieceMaterialKey.Contains(workpieceMaterialHash) Then

                        dbEntity.WorkpieceMaterialKey = Me.WorkpieceMaterialKey(workpieceMaterialHash)

                    Else
                        dbEntity.WorkpieceMaterialKey = Guid.NewGuid.ToString
                        Me.WorkpieceMaterialKey.Add(workpieceMaterialHash, dbEntity.WorkpieceMaterialKey)
                        'create the workpiece material and add it to the dataset

                        dbEntity.WorkpieceMaterialKey = Me.WorkpieceMaterialKey(workpieceMaterialHash)

                        Dim workpieceMaterialDataRow As DataRow = MainDataset.Tables("Workpiece").NewRow
                        workpieceMaterialDataRow.Item("Id") = dbEntity.WorkpieceMaterialKey
                        workpieceMaterialDataRow.Item("Description") = dbEntity.WorkpieceMaterial
                        ' ItemValue stores the raw _MAT code as an Integer, while Description
                        ' holds its looked-up text.
                        workpieceMaterialDataRow.Item("ItemValue") = CInt(fileDataEntity._MAT)
                        workpieceMaterialDataRow.Item("DatasourceId") = 1
                        workpieceMaterialDataRow.Item("MachineId") = machineKey
                        Me.MainDataset.Tables("Workpiece").Rows.Add(workpieceMaterialDataRow)

                    End If

                    dbEntity.WireMaterial1 = Me._dataMapper.WireTypesHT(fileDataEntity._MAF1)
                    ' The second wire is only looked up when _MAF2 was filled, i.e. for two-wire
                    ' records whose index 4 value was not "$".
                    If Not String.IsNullOrEmpty(fileDataEntity._MAF2) Then
                        dbEntity.WireMaterial2 = Me._dataMapper.WireTypesHT(fileDataEntity._MAF2)
                    End If

                    Dim wireMaterialHash As String = String.Empty
                    ' Wire path: workpiece path plus wire material and diameter, and the second
                    ' pair when present; e.g. "M1_A" with wire "W" and diameter "0.25" gives
                    ' "M1_A_W_0.25".
                    If Not String.IsNullOrEmpty(dbEntity.WireMaterial2) Then
                        wireMaterialHash = workpieceMaterialHash + String.Format("_{0}_{1}_{2}_{3}", dbEntity.WireMaterial1, fileDataEntity._DIF1, dbEntity.WireMaterial2, fileDataEntity._DIF2)
                    Else
                        wireMaterialHash = workpieceMaterialHash + String.Format("_{0}_{1}", dbEntity.WireMaterial1, fileDataEntity._DIF1)

                    End If

                    ' The Wires Hashtable key prefixes the workpiece path once more, giving
                    ' "M1_A_M1_A_W_0.25" in the example; it is used only for Wires, while the
                    ' levels below build on wireMaterialHash.
                    Dim workpieceMaterialKeyHash = workpieceMaterialHash + "_" + wireMaterialHash

                    'has the wire material already been created
                    If Me.WireMaterialKey.Contains(workpieceMaterialKeyHash) Then

                        dbEntity.WireMaterial1Key = Me.WireMaterialKey(workpieceMaterialKeyHash)

                    Else
                        dbEntity.WireMaterial1Key = Guid.NewGuid.ToString
                        Me.WireMaterialKey.Add(workpieceMaterialKeyHash, dbEntity.WireMaterial1Key)
                        Dim wireMaterialDataRow As DataRow = MainDataset.Tables("Wires").NewRow
                        wireMaterialDataRow.Item("Id") = dbEntity.WireMaterial1Key
                        wireMaterialDataRow.Item("WireMaterial1") = dbEntity.WireMaterial1
                        ' The diameters go through CType, which parses under the current culture,
                        ' unlike the mCi conversions used on later levels.
                        wireMaterialDataRow.Item("WireDiameter1") = CType(fileDataEntity._DIF1, Double)
                        wireMaterialDataRow.Item("WireMaterial2") = dbEntity.WireMaterial2
                        wireMaterialDataRow.Item("WireDiameter2") = CType(fileDataEntity._DIF2, Double)
                        ' Links the wire row to its workpiece by that row's GUID.
                        wireMaterialDataRow.Item("WorkpieceId") = dbEntity.WorkpieceMaterialKey

                        Me.MainDataset.Tables("Wires").Rows.Add(wireMaterialDataRow)
                    End If

                    dbEntity.Height = fileDataEntity._HEI  'need the value to cal the culture invariant value

                    ' Height path, e.g. "M1_A_W_0.25_50" for height "50".
                    Dim heightHash As String = wireMaterialHash + "_" + dbEntity.Height


                    ' has the height already been created
                    If Me.HeightKey.Contains(heightHash) Then

                        dbEntity.HeightKey = Me.HeightKey(heightHash)
                    Else
                        dbEntity.HeightKey = Guid.NewGuid.ToString
                        Me.HeightKey.Add(heightHash, dbEntity.HeightKey)


                        ' gotta go create a height entry
                        Dim heightRow As DataRow = MainDataset.Tables("PieceHeight").NewRow()
                        heightRow.Item("Id") = dbEntity.HeightKey
                        ' Description stores the height converted to a whole number by CType,
                        ' while ItemValue keeps the full value parsed with the mCi format
                        ' provider; e.g. "50" gives 50 and 50.0.
                        heightRow.Item("Description") = CType(dbEntity.Height, Integer)
                        heightRow.Item("DatasourceId") = 1
                        heightRow.Item("WireDiameterId") = dbEntity.WireDiameter1Key
                        ' Parent link: the height belongs to the wire row found or created above.
                        heightRow.Item("WireId") = dbEntity.WireMaterial1Key
                        heightRow.Item("ItemValue") = Convert.ToDouble(dbEntity.Height, mCi)
                        Me.MainDataset.Tables("PieceHeight").Rows.Add(heightRow)

                    End If
                    dbEntity.Ra = fileDataEntity._RUG_RA
                    ' Tolerance rows are shared only between records with the same Ra text under
                    ' the same height path.
                    Dim raHash As String = heightHash + "_" + dbEntity.Ra
                    'has the Ra already been created?
                    If Me.raKey.Contains(raHash) Then

                        dbEntity.RaKey = Me.raKey(raHash)

                    Else
                        dbEntity.RaKey = Guid.NewGuid.ToString
                        Me.raKey.Add(raHash, dbEntity.RaKey)
                        Dim raDataRow As DataRow = Me.MainDataset.Tables("Tolerance").NewRow()
                        raDataRow.Item("Id") = dbEntity.RaKey
                        ' Description and ItemValue both hold the Ra as a Double parsed with mCi;
                        ' Description trims the text first.
                        raDataRow.Item("Description") = Convert.ToDouble(dbEntity.Ra.Trim, mCi)
                        raDataRow.Item("DatasourceId") = 1
                        raDataRow.Item("ItemValue") = Convert.ToDouble(dbEntity.Ra, mCi)
                        raDataRow.Item("PieceHeightId") = dbEntity.HeightKey

                        Me.MainDataset.Tables("Tolerance").Rows.Add(raDataRow)
                    End If

                    ' The priority description comes from TechnologyPriorityHT by the _PRIOR code;
                    ' ItemValue below keeps the code itself as an Integer.
                    dbEntity.TechnologyPriority = Me._dataMapper.TechnologyPriorityHT(fileDataEntity._PRIOR)
                    Dim technologyPriorityHash As String = raHash + "_" + dbEntity.TechnologyPriority
                    'has the technology priority already been created?
                    If Me.TechnologyPriorityKey.Contains(technologyPriorityHash) Then

                        dbEntity.TechnologyPriorityKey = Me.TechnologyPriorityKey(technologyPriorityHash)

                    Else
                        'create the technology priority and add it to the dataset
                        dbEntity.TechnologyPriorityKey = Guid.NewGuid.ToString
                        Me.TechnologyPriorityKey.Add(technologyPriorityHash, dbEntity.TechnologyPriorityKey)



                        Dim technologyPriorityDatarow As DataRow = Me.MainDataset.Tables("TechnologyPriority").NewRow()
                        technologyPriorityDatarow.Item("Id") = dbEntity.TechnologyPriorityKey
                        technologyPriorityDatarow.Item("Description") = dbEntity.TechnologyPriority
                        technologyPriorityDatarow.Item("DatasourceId") = 1
                        technologyPriorityDatarow.Item("ItemValue") = CType(fileDataEntity._PRIOR, Integer)

                        ' Parent link to the Tolerance row of this record.
                        technologyPriorityDatarow.Item("ToleranceId") = dbEntity.RaKey
                        Me.MainDataset.Tables("TechnologyPriority").Rows.Add(technologyPriorityDatarow)

                    End If

                    dbEntity.TaperAngle = fileDataEntity._CONIC
                    ' Taper angle path; Description and ItemValue both get the angle converted to
                    ' Integer by CType, though the ItemValue column is typed Double.
                    Dim taperAngleHash As String = technologyPriorityHash + "_" + dbEntity.TaperAngle


                    ' has the taper angle already been created?
                    If Me.TaperAngleKey.Contains(taperAngleHash) Then

                        dbEntity.TaperAngleKey = Me.TaperAngleKey(taperAngleHash)

                    Else
                        'create the taper angle and add it to the dataset
                        dbEntity.TaperAngleKey = Guid.NewGuid.ToString
                        Me.TaperAngleKey.Add(taperAngleHash, dbEntity.TaperAngleKey)


                        Dim taperAngleRow As DataRow = Me.MainDataset.Tables("TaperAngle").NewRow()
                        taperAngleRow.Item("Id") = dbEntity.TaperAngleKey
                        taperAngleRow.Item("Description") = CType(dbEntity.TaperAngle, Integer)

                        taperAngleRow.Item("DatasourceId") = 1
                        taperAngleRow.Item("ItemValue") = CType(dbEntity.TaperAngle, Integer)

                        taperAngleRow.Item("TechnologyPriorityId") = dbEntity.TechnologyPriorityKey
                        Me.MainDataset.Tables("TaperAngle").Rows.Add(taperAngleRow)
                    End If
                    ' With updateVariocutValue set, every code is shifted up by one before the
                    ' lookup, e.g. "0" reads entry 1; otherwise the code is used as is. CInt
                    ' throws on a non-numeric _VARIO, which ends the fill.
                    If updateVariocutValue = True Then
                        dbEntity.Variocut = Me._dataMapper.variocutHT(CInt(fileDataEntity._VARIO) + 1)
                    Else
                        dbEntity.Variocut = Me._dataMapper.variocutHT(CInt(fileDataEntity._VARIO))
                    End If

                    Dim variocutHash As String = taperAngleHash + "_" + dbEntity.Variocut

                    'has the variocut already been created
                    If Me.VariocutKey.Contains(variocutHash) Then

                        dbEntity.VariocutKey = Me.VariocutKey(variocutHash)

                    Else
                        'create the variocut and add it to the dataset
                        dbEntity.VariocutKey = Guid.NewGuid.ToString
                        Me.VariocutKey.Add(variocutHash, dbEntity.VariocutKey)

                        Dim variocutRow As DataRow = Me.MainDataset.Tables("Variocut").NewRow()
                        variocutRow.Item("Id") = dbEntity.VariocutKey
                        variocutRow.Item("Description") = CType(dbEntity.Variocut, String)
                        variocutRow.Item("DatasourceId") = 1
                        ' ItemValue comes from the mapper's reverse lookup of the description
                        ' rather than from the file code, so it follows the shifted entry when the
                        ' shift applies.
                        variocutRow.Item("ItemValue") = Me._dataMapper.GetVariocutValueFromName(CType(dbEntity.Variocut, String))
                        variocutRow.Item("TaperAngleId") = dbEntity.TaperAngleKey
                        Me.MainDataset.Tables("Variocut").Rows.Add(variocutRow)
                    End If

                    ' _PALL is looked up in sandBlastHT for the description; ItemValue keeps the
                    ' code as an Integer.
                    dbEntity.SandBlast = Me._dataMapper.sandBlastHT(fileDataEntity._PALL)
                    Dim sandBlastHash As String = variocutHash + "_" + dbEntity.SandBlast

                    ' has the sand blast already been created
                    If Me.SandBlastKey.Contains(sandBlastHash) Then

                        dbEntity.SandBlastKey = Me.SandBlastKey(sandBlastHash)

                    Else
                        'create the sand blast and add it to the dataset
                        dbEntity.SandBlastKey = Guid.NewGuid.ToString
                        Me.SandBlastKey.Add(sandBlastHash, dbEntity.SandBlastKey)

                        Dim sandBlastRow As DataRow = Me.MainDataset.Tables("SandBlast").NewRow()
                        sandBlastRow.Item("Id") = dbEntity.SandBlastKey
                        sandBlastRow.Item("Description") = CType(dbEntity.SandBlast, String)
                        sandBlastRow.Item("DatasourceId") = 1
                        sandBlastRow.Item("ItemValue") = CType(fileDataEntity._PALL, Integer)
                        sandBlastRow.Item("VariocutId") = dbEntity.VariocutKey
                        Me.MainDataset.Tables("SandBlast").Rows.Add(sandBlastRow)
                    End If

                    ' Nozzle type description comes from nozzleTypeHT by _HEAD; ItemValue keeps
                    ' _HEAD as an Integer.
                    dbEntity.NozzleType = Me._dataMapper.nozzleTypeHT(fileDataEntity._HEAD)
                    Dim nozzleTypeHash As String = sandBlastHash + "_" + dbEntity.NozzleType


                    ' has the nozzle type already been created
                    If Me.NozzleTypeKey.Contains(nozzleTypeHash) Then

                        dbEntity.NozzleTypeKey = Me.NozzleTypeKey(nozzleTypeHash)

                    Else
                        'create the nozzle type and add it to the dataset
                        dbEntity.NozzleTypeKey = Guid.NewGuid.ToString
                        Me.NozzleTypeKey.Add(nozzleTypeHash, dbEntity.NozzleTypeKey)

                        Dim nozzleTypeRow As DataRow = Me.MainDataset.Tables("NozzleType").NewRow()
                        nozzleTypeRow.Item("Id") = dbEntity.NozzleTypeKey
                        nozzleTypeRow.Item("Description") = dbEntity.NozzleType
                        nozzleTypeRow.Item("DatasourceId") = 1
                        nozzleTypeRow.Item("ItemValue") = CType(fileDataEntity._HEAD, Integer)
                        nozzleTypeRow.Item("SandBlastId") = dbEntity.SandBlastKey
                        Me.MainDataset.Tables("NozzleType").Rows.Add(nozzleTypeRow)
                    End If

                    ' Form tolerance is the last level keyed by one text value; Description is the
                    ' _TF value as a Double via mCi, ItemValue the same text converted to Integer
                    ' by CType.
                    dbEntity.FormTolerance = fileDataEntity._TF
                    Dim formTolerancHash As String = nozzleTypeHash + "_" + dbEntity.FormTolerance

                    ' has the form tolerance already been created
                    If Me.FormToleranceKey.Contains(formTolerancHash) Then

                        dbEntity.FormToleranceKey = Me.FormToleranceKey(formTolerancHash)
                    Else
                        'create the form tolerance and add it to the dataset
                        dbEntity.FormToleranceKey = Guid.NewGuid.ToString
                        Me.FormToleranceKey.Add(formTolerancHash, dbEntity.FormToleranceKey)

                        Dim raDataRow As DataRow = Me.MainDataset.Tables("FormTolerance").NewRow()
                        raDataRow.Item("Id") = dbEntity.FormToleranceKey
                        raDataRow.Item("Description") = Convert.ToDouble(dbEntity.FormTolerance, mCi)
                        raDataRow.Item("DatasourceId") = 1
                        raDataRow.Item("ItemValue") = CType(fileDataEntity._TF, Integer)
                        raDataRow.Item("NozzleTypeId") = dbEntity.NozzleTypeKey
                        Me.MainDataset.Tables("FormTolerance").Rows.Add(raDataRow)
                    End If


                    ' A new GUID is made for every entity but only used if the cut settings path
                    ' below is new.
                    dbEntity.CutSettingsKey = Guid.NewGuid.ToString

                    ' The cut settings path adds only _RUG_RA, _PALL and _OPTION of the cut
                    ' parameters, so two records matching on those under the same form tolerance
                    ' share one CutSettings row even if _NBS, _TKM, _SPD or _TINFO differ.
                    Dim cutParametersHash As String = formTolerancHash + "_" + fileDataEntity.CutParams._RUG_RA + "_" + fileDataEntity.CutParams._PALL + "_" + fileDataEntity.CutParams._OPTION
                    ' have the cut settings already been created
                    If Not Me.CutParamsKey.Contains(cutParametersHash) Then

                        ' Reached only for a new path; for a repeated one nothing is added, so the
                        ' later record's cut parameters and its whole cut list are dropped and the
                        ' first record's rows stand.
                        Me.CutParamsKey.Add(cutParametersHash, dbEntity.CutSettingsKey)
                        Dim cutParametersDataRow As DataRow = MainDataset.Tables("CutSettings").NewRow
                        cutParametersDataRow.Item("Id") = dbEntity.CutSettingsKey
                        cutParametersDataRow.Item("NumberOfCut") = CType(fileDataEntity.CutParams._NBS, Integer)
                        ' Decimal fields are parsed with mCi, with _TKM and _SPD trimmed first;
                        ' Integer fields use CType.
                        cutParametersDataRow.Item("Ra") = Convert.ToDouble(fileDataEntity.CutParams._RUG_RA, mCi)

                        cutParametersDataRow.Item("FormTolerance") = Convert.ToDouble(fileDataEntity.CutParams._TF, mCi)
                        cutParametersDataRow.Item("Tkm") = Convert.ToDouble(fileDataEntity.CutParams._TKM.Trim, mCi)
                        cutParametersDataRow.Item("AverageSpeed") = Convert.ToDouble(fileDataEntity.CutParams._SPD.Trim, mCi)
                        cutParametersDataRow.Item("SandBlast") = CType(fileDataEntity.CutParams._PALL, Integer)
                        cutParametersDataRow.Item("OptionOut") = CType(fileDataEntity.CutParams._OPTION, Integer)
                        cutParametersDataRow.Item("TInfo") = CType(fileDataEntity.CutParams._TINFO, Integer)
                        cutParametersDataRow.Item("FormToleranceId") = dbEntity.FormToleranceKey
                        cutParametersDataRow.Item("DatasourceId") = 1
                        MainDataset.Tables("CutSettings").Rows.Add(cutParametersDataRow)

                        'added the cuts
                        'foreach cut
                        Dim cutCount As Integer = 0
                        ' Each cut becomes one Cuts row under this CutSettings row, numbered from
                        ' 0 in file order.
                        For Each cutEntity As cutData In fileDataEntity.cutList
                            Dim newCutRow As System.Data.DataRow = MainDataset.Tables("Cuts").NewRow

                            newCutRow.Item("Id") = Guid.NewGuid.ToString
                            newCutRow.Item("NameOfCut") = cutEntity._NS
                            newCutRow.Item("CutNumber") = cutCount
                            newCutRow.Item("SpoolNumber") = cutEntity._TOOL
                            newCutRow.Item("StepSpeed") = Convert.ToDouble(cutEntity._SPD_ALL, mCi)
                            ' Offset is the file value divided by 10000, e.g. "250" gives 0.025.
                            newCutRow.Item("Offset") = (Convert.ToDouble(cutEntity._OFS, mCi) / 10000)
                            newCutRow.Item("CutSettingsId") = dbEntity.CutSettingsKey
                            newCutRow.Item("DatasourceId") = 1
                            MainDataset.Tables("Cuts").Rows.Add(newCutRow)
                            cutCount = cutCount + 1
                        Next
                    End If


                Next

                operationResult = True
            Catch ex As Exception

            End Try

            Return operationResult
        End Function

        ''' <summary>
        ''' Replaces MainDataset with a fresh DataSet holding the thirteen empty tables the fill
        ''' writes to, and clears all twelve key Hashtables so no path from a previous run survives.
        ''' No primary keys, constraints or relations are defined; tables are linked only by the
        ''' GUID text in each child's parent-id column. A table or column name the fill uses but
        ''' this method does not create makes the fill throw and return False.
        ''' </summary>
        Public Sub CreateMainDataset()

            'clear the MainDataset of any residual data
            MainDataset = New DataSet
            MainDataset.Tables.Clear()
            WorkpieceMaterialKey.Clear()
            WireMaterialKey.Clear()
            WireDiameterKey.Clear()
            HeightKey.Clear()
            NozzleTypeKey.Clear()
            VariocutKey.Clear()
            TechnologyPriorityKey.Clear()
            SandBlastKey.Clear()
            TaperAngleKey.Clear()
            raKey.Clear()
            FormToleranceKey.Clear()
            CutParamsKey.Clear()

            'create a master table for the machine
            Dim machineTable As New DataTable("Machines")

            'create the columns
            machineTable.Columns.Add(New DataColumn("Id", GetType(String)))
            ' Description holds the machine name that ImportToDatabase compares against the
            ' destination file.
            machineTable.Columns.Add(New DataColumn("Description", GetType(String)))
            machineTable.Columns.Add(New DataColumn("ItemValue", GetType(String)))
            machineTable.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))
            machineTable.Columns.Add(New DataColumn("Version", GetType(String)))
            'add in the database table to the dataset
            MainDataset.Tables.Add(machineTable)

            'create a master table for the workpiece material
            Dim workpieceMaterialTable As New DataTable("Workpiece")

            'create the columns
            workpieceMaterialTable.Columns.Add(New DataColumn("Id", GetType(String)))
            workpieceMaterialTable.Columns.Add(New DataColumn("Description", GetType(String)))
            ' ItemValue is typed Integer, matching the CInt of _MAT written in the fill.
            workpieceMaterialTable.Columns.Add(New DataColumn("ItemValue", GetType(Integer)))
            workpieceMaterialTable.Columns.Add(New DataColumn("MachineId", GetType(String)))
            workpieceMaterialTable.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))

            'add in the database table to the dataset
            MainDataset.Tables.Add(workpieceMaterialTable)

            'create the Wires table
            Dim wireTable As New DataTable("Wires")

            'create the columns
            wireTable.Columns.Add(New DataColumn("Id", GetType(String)))
            wireTable.Columns.Add(New DataColumn("WireMaterial1", GetType(String)))
            wireTable.Columns.Add(New DataColumn("WireDiameter1", GetType(Double)))
            wireTable.Columns.Add(New DataColumn("WireMaterial2", GetType(String)))
            wireTable.Columns.Add(New DataColumn("WireDiameter2", GetType(Double)))
            wireTable.Columns.Add(New DataColumn("WorkpieceId", GetType(String)))

            'add in the database table to the dataset
            MainDataset.Tables.Add(wireTable)

            'create the height Table
            Dim heightTable As New DataTable("PieceHeight")

            'create the columns
            heightTable.Columns.Add(New DataColumn("Id", GetType(String)))
            ' Description is Integer and ItemValue Double, matching the whole-number and full
            ' height values written in the fill.
            heightTable.Columns.Add(New DataColumn("Description", GetType(Integer)))
            heightTable.Columns.Add(New DataColumn("ItemValue", GetType(Double)))

            heightTable.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))
            heightTable.Columns.Add(New DataColumn("WireDiameterId", GetType(String)))
            heightTable.Columns.Add(New DataColumn("WireId", GetType(String)))
            'add in the database table to the dataset
            MainDataset.Tables.Add(heightTable)

            'create a Ra Table
            Dim raTable As New DataTable("Tolerance")

            'create the columns
            raTable.Columns.Add(New DataColumn("Id", GetType(String)))
            ' Both columns are Double, filled from the same Ra text.
            raTable.Columns.Add(New DataColumn("Description", GetType(Double)))
            raTable.Columns.Add(New DataColumn("ItemValue", GetType(Double)))
            raTable.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))
            raTable.Columns.Add(New DataColumn("PieceHeightId", GetType(String)))
            'add in the database table to the dataset
            MainDataset.Tables.Add(raTable)

            'create a Technology Priority Table
            Dim technologyPriorityTable As New DataTable("TechnologyPriority")

            'create the columns
            technologyPriorityTable.Columns.Add(New DataColumn("Id", GetType(String)))
            technologyPriorityTable.Columns.Add(New DataColumn("Description", GetType(String)))
            technologyPriorityTable.Columns.Add(New DataColumn("ItemValue", GetType(Integer)))
            technologyPriorityTable.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))
            technologyPriorityTable.Columns.Add(New DataColumn("ToleranceId", GetType(String)))
            'add in the database table to the dataset
            MainDataset.Tables.Add(technologyPriorityTable)

            'create a TaperAngle Table
            Dim taperAngleTable As New DataTable("TaperAngle")

            'create the columns
            taperAngleTable.Columns.Add(New DataColumn("Id", GetType(String)))
            ' Description is Integer while ItemValue is Double; the fill writes the same Integer
            ' into both.
            taperAngleTable.Columns.Add(New DataColumn("Description", GetType(Integer)))
            taperAngleTable.Columns.Add(New DataColumn("ItemValue", GetType(Double)))
            taperAngleTable.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))
            taperAngleTable.Columns.Add(New DataColumn("TechnologyPriorityId", GetType(String)))
            'add in the database table to the dataset
            MainDataset.Tables.Add(taperAngleTable)

            'create a Variocut Table
            Dim variocutTable As New DataTable("Variocut")

            'create the columns
            variocutTable.Columns.Add(New DataColumn("Id", GetType(String)))
            variocutTable.Columns.Add(New DataColumn("Description", GetType(String)))
            variocutTable.Columns.Add(New DataColumn("TaperAngleId", GetType(String)))
            ' ItemValue holds whatever GetVariocutValueFromName returns for the description.
            variocutTable.Columns.Add(New DataColumn("ItemValue", GetType(Integer)))
            variocutTable.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))
            'add in the database table to the dataset
            MainDataset.Tables.Add(variocutTable)

            'create a SandBlast Table
            Dim sandBlastTable As New DataTable("SandBlast")

            'create the columns
            sandBlastTable.Columns.Add(New DataColumn("Id", GetType(String)))
            sandBlastTable.Columns.Add(New DataColumn("Description", GetType(String)))
            sandBlastTable.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))
            sandBlastTable.Columns.Add(New DataColumn("ItemValue", GetType(Integer)))
            sandBlastTable.Columns.Add(New DataColumn("VariocutId", GetType(String)))

            'add in the database table to the dataset
            MainDataset.Tables.Add(sandBlastTable)

            'create a NozzleType Table
            Dim nozzleTypeTable As New DataTable("NozzleType")

            'create the columns
            nozzleTypeTable.Columns.Add(New DataColumn("Id", GetType(String)))
            nozzleTypeTable.Columns.Add(New DataColumn("Description", GetType(String)))
            nozzleTypeTable.Columns.Add(New DataColumn("ItemValue", GetType(Integer)))
            nozzleTypeTable.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))
            nozzleTypeTable.Columns.Add(New DataColumn("SandBlastId", GetType(String)))
            'add in the database table to the dataset
            MainDataset.Tables.Add(nozzleTypeTable)

            'create a FormTolerance Table
            Dim formToleranceTable As New DataTable("FormTolerance")

            'create the columns
            formToleranceTable.Columns.Add(New DataColumn("Id", GetType(String)))
            ' Description is the Double form tolerance; ItemValue below is its Integer conversion.
            formToleranceTable.Columns.Add(New DataColumn("Description", GetType(Double)))

            formToleranceTable.Columns.Add(New DataColumn("ItemValue", GetType(Integer)))
            formToleranceTable.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))
            formToleranceTable.Columns.Add(New DataColumn("NozzleTypeId", GetType(String)))
            'add in the database table to the dataset
            MainDataset.Tables.Add(formToleranceTable)

            'create the Cutsettings table
            Dim cutSettingsTable As New DataTable("CutSettings")

            'create the columns
            cutSettingsTable.Columns.Add(New DataColumn("Id", GetType(String)))
            ' One row per distinct cut settings path; NumberOfCut comes from _NBS and is not
            ' compared with the number of Cuts rows written.
            cutSettingsTable.Columns.Add(New DataColumn("NumberOfCut", GetType(Integer)))
            cutSettingsTable.Columns.Add(New DataColumn("Ra", GetType(Double)))
            cutSettingsTable.Columns.Add(New DataColumn("FormTolerance", GetType(Double)))
            cutSettingsTable.Columns.Add(New DataColumn("Tkm", GetType(Double)))
            cutSettingsTable.Columns.Add(New DataColumn("AverageSpeed", GetType(Double)))
            cutSettingsTable.Columns.Add(New DataColumn("OptionOut", GetType(Integer)))
            cutSettingsTable.Columns.Add(New DataColumn("SandBlast", GetType(Integer)))
            cutSettingsTable.Columns.Add(New DataColumn("TInfo", GetType(Integer)))
            cutSettingsTable.Columns.Add(New DataColumn("FormToleranceId", GetType(String)))
            cutSettingsTable.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))

            MainDataset.Tables.Add(cutSettingsTable)


            'create the Cuts table
            Dim cutTable As New DataTable("Cuts")
            'create the columns
            cutTable.Columns.Add(New DataColumn("Id", GetType(String)))
            ' CutNumber is the 0-based position of the cut within its record; CutSettingsId links
            ' each cut to its CutSettings row.
            cutTable.Columns.Add(New DataColumn("CutNumber", GetType(Integer)))
            cutTable.Columns.Add(New DataColumn("NameOfCut", GetType(String)))
            cutTable.Columns.Add(New DataColumn("SpoolNumber", GetType(String)))
            cutTable.Columns.Add(New DataColumn("StepSpeed", GetType(Double)))
            cutTable.Columns.Add(New DataColumn("Offset", GetType(Double)))
            cutTable.Columns.Add(New DataColumn("CutSettingsId", GetType(String)))
            cutTable.Columns.Add(New DataColumn("DatasourceId", GetType(Integer)))

            MainDataset.Tables.Add(cutTable)

        End Sub

#End Region
    End Class
End Namespace
