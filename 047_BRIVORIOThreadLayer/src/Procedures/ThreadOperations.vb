Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports BRIVORIO.ThreadLayer.Data
Imports BRIVORIO.ThreadLayer.Data.ThreadEnums
Imports BRIVORIO.ThreadLayer.Managers
Imports BRIVORIO.ThreadLayer.IxriRia

Namespace Procedures
    Public Class ThreadOperations
        Public Event ReloadRequired(ByVal sender As Object, ByVal e As EventArgs)
        ''' <summary>
        ''' Replaced as a whole by GetSelectedDatabase, so any handlers bound through WithEvents
        ''' move to the newly loaded set.
        ''' </summary>
        Public WithEvents DsThreads As New DataSet("Threadtables")
        Public WithEvents DsAllowances As New DataSet("Allowancetables")

        ''' <summary>
        ''' Chooses the source GetSelectedDatabase loads from: mDefault reads the master files with
        ''' BinaryFormatter, and mCustom reads the user XML copies.
        ''' </summary>
        Public DatabaseType As DatabaseType = DatabaseType.mDefault
        Public UnitType As Unit = Unit.Inch
        ''' <summary>
        ''' Unit recorded by SetUserData for the edit copy; UpdateDatabases reloads the live data
        ''' only when this equals UnitType.
        ''' </summary>
        Public edUnitType As Unit = Unit.Inch
        Public edBaseDatabaseType As DatabaseType = DatabaseType.mDefault

        ''' <summary>
        ''' Begins with a backslash and is joined after another one in InitDatabaseFiles. With a
        ''' master path "M", the threads file becomes "M\\SolidTurn - Thread
        ''' Database\ThreadTables.xml".
        ''' </summary>
        Public FilesRootPath As String = "\SolidTurn - Thread Database\"

        Public ThreadsFilePathDefault As String = "ThreadTables.xml"
        Public ThreadsFilePathCustom As String = "UThreadTables.xml"

        Public AllowancesFilePathDefault As String = "AllowanceTables.xml"
        Public AllowancesFilePathCustom As String = "UAllowanceTables.xml"

        ''' <summary>
        ''' Filled by InitDatabaseFiles. Until then these stay empty, so File.Exists on them is
        ''' False.
        ''' </summary>
        Public ThreadsFilePath As String = ""
        Public ThreadsFilePathC As String = ""

        Public AllowancesFilePath As String = ""
        Public AllowancesFilePathC As String = ""
        Public CurrentThreadsFileName As String = ""
        Public CurrentAllowancesFileName As String = ""

        Public ThreadsList As New ThreadingBindingList(Of DataTable)
        Public AllowancesList As New ThreadingBindingList(Of DataTable)

        ''' <summary>
        ''' Working copy of the custom tables, separate from DsThreads, so that edits can be saved
        ''' or thrown away without touching the data in use.
        ''' </summary>
        Public edsThreads As New DataSet
        Public edsAllowances As New DataSet

        Public edThreadsList As New ThreadingBindingList(Of DataTable)
        Public edAllowancesList As New ThreadingBindingList(Of DataTable)

        Public ToW As TypeOfWork = TypeOfWork.OD

        Private DefaultDataLoaded As Boolean = False
        Private CustomDataLoaded As Boolean = False

        Private UserDatabasePath As String = ""
        Private MasterDatabasePath As String = ""

        Public UserDatabaseDirectory As String = ""
        Public MasterDatabaseDirectory As String = ""

        ''' <summary>
        ''' Maps column names to their .NET type; SetDataType fills it with Double for every
        ''' diameter and lead column.
        ''' </summary>
        Public DataHT As New Hashtable()


        ''' <summary>
        ''' Calls SetDataType last, so DataHT is filled as soon as the object exists.
        ''' </summary>
        Public Sub New(ByVal mDType As DatabaseType, ByVal mUType As Unit, ByVal tow As TypeOfWork)
            DatabaseType = mDType
            UnitType = mUType
            Me.ToW = tow
            SetDataType()
        End Sub

        ''' <summary>
        ''' Leaves ToW at its field default of OD.
        ''' </summary>
        Public Sub New(ByVal mUType As Unit)
            DatabaseType = DatabaseType.mDefault
            UnitType = mUType
            SetDataType()
        End Sub

        ''' <summary>
        ''' Directory.CreateDirectory also creates any missing parent folders, and nothing is done
        ''' when the folder already exists.
        ''' </summary>
        Private Sub UpdateUserDirectoryStructure(ByVal DirectoryPathName As String)
            Dim UThreadDirectoryPath As New DirectoryInfo(DirectoryPathName)
            If Not UThreadDirectoryPath.Exists Then
                Directory.CreateDirectory(UThreadDirectoryPath.FullName)
            End If
        End Sub

        ''' <summary>
        ''' Rebuilds the list from scratch with the current DsThreads tables, so it has to be called
        ''' again after DsThreads is replaced. The list holds references to those tables, not
        ''' copies.
        ''' </summary>
        Public Sub CreateThreadList()
            ThreadsList.Clear()
            Dim mDataTable As DataTable
            For Each mDataTable In DsThreads.Tables

                ThreadsList.Add(mDataTable)

            Next
            ThreadsList.Sort("TableName", ListSortDirection.Ascending)
        End Sub

        ''' <summary>
        ''' With resetFirst False the existing entries are only sorted again, which keeps references
        ''' to tables that may no longer be in edsThreads.
        ''' </summary>
        Public Sub CreateEdThreadList(ByVal resetFirst As Boolean)
            Dim mDataTable As DataTable
            If resetFirst Then
                edThreadsList.Clear()
                For Each mDataTable In edsThreads.Tables
                    edThreadsList.Add(mDataTable)
                Next
            End If

            edThreadsList.Sort("TableName", ListSortDirection.Ascending)
        End Sub

        ''' <summary>
        ''' Only the exact, case-sensitive text "ID" maps to ID. Anything else, including "", "id"
        ''' or "OD", maps to OD.
        ''' </summary>
        Public Function GetTypeOfWork(ByVal tVal As String) As TypeOfWork
            If tVal = "ID" Then
                Return TypeOfWork.ID
            Else
                Return TypeOfWork.OD
            End If
        End Function
        ''' <summary>
        ''' Keeps only tables whose first row has a TypeOfWork matching ToW. For example, with ToW =
        ''' ID, a table whose row 0 holds "OD" is left out. Empty tables are always skipped, because
        ''' Rows(0) is read only when Count &gt; 0.
        ''' </summary>
        Public Sub CreateAllowanceList()
            AllowancesList.Clear()
            Dim mDataTable As DataTable
            For Each mDataTable In DsAllowances.Tables

                If mDataTable.Rows.Count > 0 AndAlso GetTypeOfWork(mDataTable.Rows(0)("TypeOfWork").ToString()) = ToW Then
                    AllowancesList.Add(mDataTable)
                End If
            Next
            AllowancesList.Sort("TableName", ListSortDirection.Ascending)
        End Sub
        Public Sub CreateEdAllowanceList(ByVal resetFirst As Boolean)
            Dim mDataTable As DataTable
            If resetFirst Then
                edAllowancesList.Clear()
                For Each mDataTable In edsAllowances.Tables

                    edAllowancesList.Add(mDataTable)
                Next
            End If

            edAllowancesList.Sort("TableName", ListSortDirection.Ascending)
        End Sub

        Public Sub SetDataType()
            ' Hashtable.Add throws on a duplicate key, so the table is cleared before it is filled
            ' again.
            DataHT.Clear()
            DataHT.Add("LeadInch", GetType(Double))
            DataHT.Add("LeadMetric", GetType(Double))
            DataHT.Add("NominalDiameterInch", GetType(Double))
            DataHT.Add("NominalDiameterMetric", GetType(Double))
            DataHT.Add("ETMajorDiameterInch", GetType(Double))
            DataHT.Add("ETMajorDiameterMetric", GetType(Double))
            DataHT.Add("ETMinorDiameterInch", GetType(Double))
            DataHT.Add("ETMinorDiameterMetric", GetType(Double))
            DataHT.Add("ITMajorDiameterInch", GetType(Double))
            DataHT.Add("ITMajorDiameterMetric", GetType(Double))
            DataHT.Add("ITMinorDiameterInch", GetType(Double))
            DataHT.Add("ITMinorDiameterMetric", GetType(Double))
            DataHT.Add("MajorDiameterInch", GetType(Double))
            DataHT.Add("MajorDiameterMetric", GetType(Double))
            DataHT.Add("MinorDiameterInch", GetType(Double))
            DataHT.Add("MinorDiameterMetric", GetType(Double))
        End Sub

        ''' <summary>
        ''' Each base path is looked up only while it is still empty, so later calls keep the first
        ''' result. The file paths are rebuilt only when their base path is known.
        ''' </summary>
        Public Sub InitDatabaseFiles()

            If UserDatabasePath = "" Then
                UserDatabasePath = EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.UserDatabases)
            End If
            If MasterDatabasePath = "" Then
                MasterDatabasePath = EspritInfo.GetAppDataPath(EspritInfo.ESPRITDataPaths.TechnologyFolder)
            End If

            If MasterDatabasePath <> "" Then
                ThreadsFilePath = (MasterDatabasePath + "\" + FilesRootPath + ThreadsFilePathDefault)
                AllowancesFilePath = (MasterDatabasePath + "\" + FilesRootPath + AllowancesFilePathDefault)
            End If

            If UserDatabasePath <> "" Then
                ' The custom files sit directly in the user database folder, without the
                ' FilesRootPath subfolder used for the master files.
                ThreadsFilePathC = (UserDatabasePath + "\" + ThreadsFilePathCustom)
                AllowancesFilePathC = (UserDatabasePath + "\" + AllowancesFilePathCustom)
            End If

        End Sub
        ''' <summary>
        ''' Returns the table names in the order of the DataSet's Tables collection, unsorted. An
        ''' empty DataSet gives an empty list.
        ''' </summary>
        Public Function getAllItemsNames(ByVal tDs As DataSet) As List(Of String)
            Dim nStrings As New List(Of String)
            Dim eTable As DataTable
            For Each eTable In tDs.Tables
                nStrings.Add(eTable.TableName)

            Next
            Return nStrings
        End Function

        ''' <summary>
        ''' Reads the DataSet that BinaryFormatter wrote to the file, which is closed also when
        ''' reading fails.
        ''' </summary>
        Private Shared Function ReadBinaryDataSet(ByVal FilePath As String) As DataSet
            Dim myBinaryFormatter As New BinaryFormatter()
            Using fsOldXMLFile As New FileStream(FilePath, FileMode.Open)
                Return DirectCast(myBinaryFormatter.Deserialize(fsOldXMLFile), DataSet)
            End Using
        End Function

        ''' <summary>
        ''' Same as getBAllowanceTable: both read a binary-serialized DataSet from the given path,
        ''' whatever its extension.
        ''' </summary>
        Public Function getBThreadTable(ByVal ThreadFilePath As String) As DataSet

            Return ReadBinaryDataSet(ThreadFilePath)

        End Function

        Public Function getBAllowanceTable(ByVal ThreadFilePath As String) As DataSet
            Return ReadBinaryDataSet(ThreadFilePath)
        End Function
        ''' <summary>
        ''' ReadSchema takes the column types from the inline schema written with WriteSchema, so
        ''' numeric columns come back typed and not as strings.
        ''' </summary>
        Public Function getSThreadTable(ByVal ThreadFilePath As String) As DataSet

            Dim nDataSet As New DataSet("Threadtables")
            nDataSet.ReadXml(ThreadFilePath, XmlReadMode.ReadSchema)
            Return nDataSet
        End Function
        Public Function getSAllowanceTable(ByVal ThreadFilePath As String) As DataSet
            Dim nDataSet As New DataSet("Allowancetables")
            nDataSet.ReadXml(ThreadFilePath, XmlReadMode.ReadSchema)
            Return nDataSet
        End Function
        ''' <summary>
        ''' A Nothing DataSet is skipped silently. Write errors are caught and only reported in a
        ''' message box, so the caller cannot tell that the save failed.
        ''' </summary>
        Public Sub WriteDataXml(ByVal mDs As DataSet, ByVal mFileName As String)
            Try
                If mDs IsNot Nothing Then
                    mDs.WriteXml(mFileName, XmlWriteMode.WriteSchema)
                End If
            Catch ex As Exception
                MessageBox.Show("DatabaseUpdateError", mGlobalThreadRes.SeylSpecRes("ThreadDatabaseErrorMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        ''' <summary>
        ''' On success it reloads both data sets, rebuilds ThreadsList and AllowancesList, and
        ''' raises ReloadRequired, in that order. The master-file check fails early and returns
        ''' before the lists or the event are touched.
        ''' </summary>
        Public Function GetSelectedDatabase() As OperationResult
            Select Case DatabaseType
                Case Data.ThreadEnums.DatabaseType.mDefault
                    ' Both master files must exist; `And` here evaluates both checks.
                    If (File.Exists(ThreadsFilePath) And File.Exists(AllowancesFilePath)) = True Then
                        DsThreads = getBThreadTable(ThreadsFilePath)
                        ' AcceptChanges marks the loaded rows as unchanged, so a later GetChanges
                        ' sees only edits made after this load.
                        DsThreads.AcceptChanges()
                        DsAllowances = getBAllowanceTable(AllowancesFilePath)
                        DsAllowances.AcceptChanges()
                    Else
                        MessageBox.Show(mGlobalThreadRes.SeylSpecRes("MissingDatabaseFiles"), mGlobalThreadRes.SeylSpecRes("ThreadDatabaseErrorMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return Data.ThreadEnums.OperationResult.failed
                    End If
                Case Data.ThreadEnums.DatabaseType.mCustom
                    ' A missing custom file is first created from the binary master file, so the
                    ' first custom load starts as a copy of the defaults.
                    If Not File.Exists(ThreadsFilePathC) Then
                        CreateCustomFile(ThreadsFilePath, ThreadsFilePathC)

                    End If
                    If Not File.Exists(AllowancesFilePathC) Then
                        CreateCustomFile(AllowancesFilePath, AllowancesFilePathC)
                    End If

                    ' Only the custom branch records the current file names; in the mDefault
                    ' branch they keep their earlier values.
                    CurrentThreadsFileName = ThreadsFilePathC
                    CurrentAllowancesFileName = AllowancesFilePathC

                    DsThreads = getSThreadTable(ThreadsFilePathC)
                    DsThreads.AcceptChanges()
                    DsAllowances = getSAllowanceTable(AllowancesFilePathC)
                    DsAllowances.AcceptChanges()

            End Select

            CreateThreadList()
            CreateAllowanceList()



            RaiseEvent ReloadRequired(New Object, New EventArgs)
            Return Data.ThreadEnums.OperationResult.Succeeded
        End Function

        ''' <summary>
        ''' Loads the custom XML files into the edit copies and rebuilds both edit lists from
        ''' scratch. It needs ThreadsFilePathC and the master paths from InitDatabaseFiles, because
        ''' missing custom files are copied from the master files.
        ''' </summary>
        Public Function SetUserData(ByVal mmUnit As Unit) As OperationResult

            edUnitType = mmUnit
            If Not File.Exists(ThreadsFilePathC) Then
                CreateCustomFile(ThreadsFilePath, ThreadsFilePathC)
            End If
            If Not File.Exists(AllowancesFilePathC) Then
                CreateCustomFile(AllowancesFilePath, AllowancesFilePathC)
            End If

            edsThreads = getSThreadTable(ThreadsFilePathC)
            edsThreads.AcceptChanges()
            edsAllowances = getSAllowanceTable(AllowancesFilePathC)
            edsAllowances.AcceptChanges()

            CreateEdThreadList(True)
            CreateEdAllowanceList(True)
            Return Data.ThreadEnums.OperationResult.Succeeded
        End Function

        ''' <summary>
        ''' Converts a binary master DataSet into an XML file with an inline schema, overwriting
        ''' fDest.
        ''' </summary>
        Public Sub CreateCustomFile(ByVal fSource As String, ByVal fDest As String)
            ReadBinaryDataSet(fSource).WriteXml(fDest, XmlWriteMode.WriteSchema)
        End Sub

        ''' <summary>
        ''' Replaces the custom threads file with a new copy of the master file. When no custom file
        ''' exists nothing happens; GetSelectedDatabase or SetUserData will create one when it is
        ''' next needed.
        ''' </summary>
        Private Sub ResetThreadInch()
            If File.Exists(ThreadsFilePathC) Then

                File.Delete(ThreadsFilePathC)

                CreateCustomFile(ThreadsFilePath, ThreadsFilePathC)
            End If

        End Sub

        Private Sub ResetAllowanceInch()
            If File.Exists(AllowancesFilePathC) Then

                File.Delete(AllowancesFilePathC)
                CreateCustomFile(AllowancesFilePath, AllowancesFilePathC)
            End If

        End Sub

        ''' <summary>
        ''' After resetting, the active data is always reloaded, whichever case ran; the
        ''' OperationResult of that reload is not checked.
        ''' </summary>
        Public Sub ResetDatabases(ByVal rtData As ResetData)
            Select Case rtData
                Case ResetData.ThreadsReset
                    ResetThreadInch()
                Case ResetData.AllowancesReset
                    ResetAllowanceInch()
                Case ResetData.BothReset
                    ResetThreadInch()
                    ResetAllowanceInch()

            End Select
            GetSelectedDatabase()



        End Sub

        ''' <summary>
        ''' ur True saves the edit copy to the custom file; ur False throws the edits away by
        ''' reading the file again through SetUserData.
        ''' </summary>
        Public Sub UpdateDatabases(ByVal ur As Boolean, ByVal dt As Entity)

            Select Case dt
                Case Entity.ThreadEntity
                    If ur Then
                        Dim tDS As DataSet = edsThreads.GetChanges
                        WriteDataXml(edsThreads, ThreadsFilePathC)

                        ' The live data is reloaded only when it comes from the custom files and
                        ' uses the same unit as the edit copy, because only then do the two show
                        ' the same file.
                        If DatabaseType = Data.ThreadEnums.DatabaseType.mCustom And UnitType = edUnitType Then
                            GetSelectedDatabase()
                        End If

                    Else
                        SetUserData(edUnitType)
                    End If
                Case Entity.AllowanceEntity
                    If ur Then
                        Dim tDS As DataSet = edsAllowances.GetChanges
                        WriteDataXml(edsAllowances, AllowancesFilePathC)
                        If DatabaseType = Data.ThreadEnums.DatabaseType.mCustom And UnitType = edUnitType Then
                            GetSelectedDatabase()
                        End If

                    Else
                        SetUserData(edUnitType)
                    End If

            End Select

        End Sub
        ''' <summary>
        ''' Sorts on column 2 for inch and column 3 for metric; each call on the same column
        ''' switches between ascending and descending.
        ''' </summary>
        Public Sub SortDataGrid(ByVal mDg As DataGridView)
            Dim direction As System.ComponentModel.ListSortDirection
            Dim idx As Integer = -1

            Select Case UnitType
                Case Unit.Inch
                    idx = 2
                Case Unit.Metric
                    idx = 3
            End Select

            '  Get the column to be sorted and the currently sorted column.
            Dim newColumn As DataGridViewColumn = mDg.Columns(idx)
            Dim oldColumn As DataGridViewColumn = mDg.SortedColumn

            If Not (oldColumn Is Nothing) Then


                '  Sort the same column again, reversing the SortOrder.
                If oldColumn Is newColumn AndAlso mDg.SortOrder = System.Windows.Forms.SortOrder.Ascending Then
                    direction = System.ComponentModel.ListSortDirection.Descending
                Else
                    '  Sort a new column And remove the old SortGlyph.
                    direction = System.ComponentModel.ListSortDirection.Ascending
                    oldColumn.HeaderCell.SortGlyphDirection = System.Windows.Forms.SortOrder.None

                End If
            Else
                direction = System.ComponentModel.ListSortDirection.Ascending
            End If

            '  If there's a SortGlyph, set the direction.
            If newColumn Is Nothing Then
            Else


                '  Sort the newColumn using the direction set above.
                mDg.Sort(newColumn, direction)
                If direction = System.ComponentModel.ListSortDirection.Ascending Then
                    newColumn.HeaderCell.SortGlyphDirection = System.Windows.Forms.SortOrder.Ascending
                Else
                    newColumn.HeaderCell.SortGlyphDirection = System.Windows.Forms.SortOrder.Descending
                End If

            End If
        End Sub

        ''' <summary>
        ''' Finds the rows closest to iVal in the ParamThreadFilter column: the largest value below
        ''' iVal and the smallest value at or above it. For example, with rows a=0.25, b=0.5 and
        ''' c=0.75 and iVal 0.6, it returns {"b","c"}. With iVal 0.2 only the upper side is found,
        ''' and it returns {"", "0.25"}, the value rather than the ID. With no rows it returns {"",
        ''' "-1"}.
        ''' </summary>
        Public Function GetThreadBoundaryValues(ByVal mDg As DataGridView, ByVal iVal As Double) As String()
            Dim ValueBoundaries() As String = {"", ""}
            Dim pVal, nVal As Double
            ' -1 marks "not found yet", so a cell whose value is exactly -1 counts as not yet
            ' found.
            pVal = -1
            nVal = -1
            Dim xThreadfilter As String = ParamThreadFilter()
            For Each Myrow As DataGridViewRow In mDg.Rows
                Dim nmin As Double = Myrow.Cells(xThreadfilter).Value

                ' A value equal to iVal falls on the upper side.
                If nmin < iVal Then
                    If pVal <> -1 Then
                        If nmin > pVal Then
                            pVal = nmin
                            ValueBoundaries(0) = Myrow.Cells("ID").Value
                        End If
                    Else
                        pVal = nmin
                        ValueBoundaries(0) = Myrow.Cells("ID").Value
                    End If
                Else

                    If nVal <> -1 Then
                        If nmin < nVal Then
                            nVal = nmin
                            ValueBoundaries(1) = Myrow.Cells("ID").Value
                        End If
                    Else
                        nVal = nmin
                        ValueBoundaries(1) = Myrow.Cells("ID").Value
                    End If
                End If
            Next

            ' Row IDs are returned only when both neighbours were found; otherwise the one value
            ' found is returned as text.
            If (pVal <> -1) And (nVal <> -1) Then
                Return ValueBoundaries
            Else
                If pVal <> -1 Then
                    ValueBoundaries(0) = pVal.ToString
                    ValueBoundaries(1) = ""
                    Return ValueBoundaries
                Else
                    ValueBoundaries(0) = ""
                    ValueBoundaries(1) = nVal.ToString
                    Return ValueBoundaries
                End If
            End If
        End Function
        ''' <summary>
        ''' Same search as GetThreadBoundaryValues, but over the column chosen by
        ''' ParamAllowanceFilter: nominal diameter when bVal is True, lead when it is False.
        ''' </summary>
        Public Function GetAllowanceBoundaryValues(ByVal bVal As Boolean, ByVal mDg As DataGridView, ByVal iVal As Double) As String()
            Dim ValueBoundaries() As String = {"", ""}
            Dim pVal, nVal As Double
            pVal = -1
            nVal = -1
            Dim xAllowancefilter As String = ParamAllowanceFilter(bVal)
            For Each Myrow As DataGridViewRow In mDg.Rows
                Dim nmin As Double = Myrow.Cells(xAllowancefilter).Value

                If nmin < iVal Then
                    If pVal <> -1 Then
                        If nmin > pVal Then
                            pVal = nmin
                            ValueBoundaries(0) = Myrow.Cells("ID").Value
                        End If
                    Else
                        pVal = nmin
                        ValueBoundaries(0) = Myrow.Cells("ID").Value
                    End If
                Else

                    If nVal <> -1 Then
                        If nmin < nVal Then
                            nVal = nmin
                            ValueBoundaries(1) = Myrow.Cells("ID").Value
                        End If
                    Else
                        nVal = nmin
                        ValueBoundaries(1) = Myrow.Cells("ID").Value
                    End If
                End If
            Next

            If (pVal <> -1) And (nVal <> -1) Then
                Return ValueBoundaries
            Else
                If pVal <> -1 Then
                    ValueBoundaries(0) = pVal.ToString
                    ValueBoundaries(1) = ""
                    Return ValueBoundaries
                Else
                    ValueBoundaries(0) = ""
                    ValueBoundaries(1) = nVal.ToString
                    Return ValueBoundaries
                End If
            End If
        End Function

        ''' <summary>
        ''' OD work searches the external major diameter and ID work the internal minor diameter, in
        ''' the current unit. If no case matches, it returns "", which is not a column name.
        ''' </summary>
        Public Function ParamThreadFilter() As String
            Dim tv As String = ""
            Select Case UnitType
                Case Unit.Inch
                    Select Case ToW
                        Case TypeOfWork.OD
                            tv = "ETMajorDiameterInch"
                        Case TypeOfWork.ID

                            tv = "ITMinorDiameterInch"
                    End Select
                Case Unit.Metric
                    Select Case ToW
                        Case TypeOfWork.OD
                            tv = "ETMajorDiameterMetric"
                        Case TypeOfWork.ID

                            tv = "ITMinorDiameterMetric"
                    End Select

            End Select
            Return tv
        End Function
        ''' <summary>
        ''' Uses only UnitType; ToW is not used here.
        ''' </summary>
        Public Function ParamAllowanceFilter(ByVal bv As Boolean) As String
            Dim tv As String = ""
            If bv Then

                Select Case UnitType
                    Case Unit.Inch
                        tv = "NominalDiameterInch"
                    Case Unit.Metric
                        tv = "NominalDiameterMetric"
                End Select
            Else
                Select Case UnitType
                    Case Unit.Inch
                        tv = "LeadInch"
                    Case Unit.Metric
                        tv = "LeadMetric"
                End Select
            End If
            Return tv
        End Function

        ''' <summary>
        ''' Returns four names in a fixed order: nominal diameter, lead, major diameter and minor
        ''' diameter. For example, inch with a thread table and ID work gives NominalDiameterInch,
        ''' LeadInch, ITMajorDiameterInch and ITMinorDiameterInch.
        ''' </summary>
        Public Function EntityColumnName(ByVal eT As Entity) As String()
            ' mv(3) declares four elements, indices 0 to 3. Any element that no case below sets
            ' stays Nothing.
            Dim mv(3) As String
            Select Case UnitType
                Case Unit.Inch
                    mv(0) = "NominalDiameterInch"
                    mv(1) = "LeadInch"
                    Select Case eT
                        Case Entity.ThreadEntity  ' InchThreadTable
                            Select Case ToW
                                Case TypeOfWork.OD
                                    mv(2) = "ETMajorDiameterInch"
                                    mv(3) = "ETMinorDiameterInch"

                                Case TypeOfWork.ID
                                    mv(2) = "ITMajorDiameterInch"
                                    mv(3) = "ITMinorDiameterInch"
                            End Select

                        ' Allowance tables have no ET/IT split, so ToW does not affect these
                        ' names.
                        Case Entity.AllowanceEntity 'InchAllowanceTable
                            mv(2) = "MajorDiameterInch"
                            mv(3) = "MinorDiameterInch"
                    End Select

                Case Unit.Metric
                    mv(0) = "NominalDiameterMetric"
                    mv(1) = "LeadMetric"
                    Select Case eT
                        Case Entity.ThreadEntity 'MetricThreadTable
                            Select Case ToW
                                Case TypeOfWork.OD
                                    mv(2) = "ETMajorDiameterMetric"
                                    mv(3) = "ETMinorDiameterMetric"
                                Case TypeOfWork.ID

                                    mv(2) = "ITMajorDiameterMetric"
                                    mv(3) = "ITMinorDiameterMetric"


                            End Select
                        Case Entity.AllowanceEntity 'MetricAllowanceTable
                            mv(2) = "MajorDiameterMetric"
                            mv(3) = "MinorDiameterMetric"
                    End Select

            End Select
            Return mv
        End Function

    End Class

End Namespace
