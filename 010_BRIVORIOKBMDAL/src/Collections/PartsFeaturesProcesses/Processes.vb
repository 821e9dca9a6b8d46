' Keeps an in-memory list of Process records loaded from SQL Server, and writes changes back along
' with their links to feature cases. Each fill method first sets the private search state (feature
' type, value ids, feature case, unit filter, exact-match flag, item cap). It then passes a result
' table to FillFromTable, which runs Internal_FillFromTable on the calling thread or on a new one.
' Because the loader reads that shared state while it runs, WaitForFill is called before the state
' changes again. The match queries build SQL text to find feature cases for a feature type and set
' of value ids. Saving uses the same state to find or create the feature case that a new process
' is linked to.
#Region " Imports "

Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Text
Imports BRIVORIO.KBMDAL.Collections
Imports BRIVORIO.KBMDAL.Database

#End Region

Namespace Collections.PartsFeaturesProcesses
''' <summary>
''' Which processes the collection holds depends on which fill ran last, and each loaded item
''' carries the feature type, value ids, feature case and exact-match flag that were current when
''' its row was read.
''' </summary>
Public Class Processes
    Inherits DataObjectCollectionBase

#Region " Fields "

    ''' <summary>
    ''' Passed into every loaded Process, and used by GetExactFeatureCaseId to find or create a
    ''' feature case when saving.
    ''' </summary>
    Private m_FeatureTypeId As Guid
    ''' <summary>
    ''' Left as Nothing by the plain fills; GetExactFeatureCaseId then treats it as an empty list.
    ''' </summary>
    Private m_ValueIds As List(Of Guid)
    ''' <summary>
    ''' Stamped on each loaded Process. Only FillByFeatureCaseId sets a real id; the other fills
    ''' reset it to Guid.Empty.
    ''' </summary>
    Private m_FeatureCaseId As Guid
    ''' <summary>
    ''' The value -1 turns filtering off. When it is 70 or 71, the loader keeps only rows whose unit
    ''' equals it.
    ''' </summary>
    Private m_UnitFilter As Integer
    ''' <summary>
    ''' Copied onto each loaded Process as its FeatureCaseExactMatch flag.
    ''' </summary>
    Private m_AddAsExactMatch As Boolean
    ''' <summary>
    ''' Caps Count while loading, and -1 means no cap. The field starts at 0, which would stop the
    ''' loader at once, so every public fill sets it before loading.
    ''' </summary>
    Private m_MaximumItemCount As Integer

#End Region

#Region " New "

    ''' <summary>
    ''' Creates a new Processes object.
    ''' </summary>
    Public Sub New()
        ' Registers Process as the item type with the base collection.
        MyBase.New(GetType(Process))
        Me.Name = "Processes"
        Me.AddAsExactMatch = False
    End Sub

#End Region

#Region " Shared Functions "

    ''' <summary>
    ''' Returns whether license allows objects to be saved.
    ''' </summary>
    ''' <returns>Boolean</returns>
    Public Overrides Function CanSave() As Boolean
        ' Saving is allowed only when the license check for the knowledge base engine feature
        ' passes.
        Return Globals.ESPRITLicense.FeatureValid(KBMDAL.LicenseUtilities.ESPRITLicense.LicenseFeature.KnowledgeBase_Engine, True)
    End Function

#End Region

#Region " Fill "

    ''' <summary>
    ''' Fills the object based on the identifier given.
    ''' </summary>
    ''' <param name="ProcessId">Guid</param>
    Public Overloads Sub Fill(ByVal ProcessId As Guid)
        ' Waiting comes before Clear so that a loader still running from an earlier fill does not
        ' add rows to the list after it is cleared.
        WaitForFill()
        Clear()

        Dim sqlParams(0) As SqlParameter
        ' Matches on the process Id, so the result has at most the rows stored for that one id.
        sqlParams(0) = New SqlParameter("@Id", ProcessId)
        Dim Table As Object = DataBaseUtilities.ExecuteSql( _
           SQLProcedures.Process.GetByID, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, sqlParams)

        ' Resets the search state so the loader applies no cap or unit filter and stamps no
        ' feature case. Assigning Nothing to a Guid gives Guid.Empty.
        Me.AddAsExactMatch = False
        Me.FeatureTypeId = Guid.Empty
        Me.MaximumItemCount = -1
        Me.UnitFilter = -1
        ValueIds = Nothing
        Me.FeatureCaseId = Nothing
        FillFromTable(Table)
        ' Every fill path ends by sorting the list by process name.
        Sort("Name", ListSortDirection.Ascending)
    End Sub

    Public Overrides Sub Fill()
        WaitForFill()
        Clear()
        ' Loads every row returned by the get-all query, with no filtering on the client side.
        Dim Table As Object = DataBaseUtilities.ExecuteSql( _
            SQLProcedures.Process.GetAll, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery)

        Me.AddAsExactMatch = False
        Me.FeatureTypeId = Guid.Empty
        Me.MaximumItemCount = -1
        Me.UnitFilter = -1
        ValueIds = Nothing
        Me.FeatureCaseId = Nothing
        FillFromTable(Table)
        Sort("Name", ListSortDirection.Ascending)
    End Sub

    Public Sub FillByOrphans()
        WaitForFill()
        Clear()
        ' The rows come only from the orphans query; the client adds no filtering of its own.
        Dim Table As Object = DataBaseUtilities.ExecuteSql( _
            SQLProcedures.Process.GetAllOrphans, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery)

        Me.AddAsExactMatch = False
        Me.FeatureTypeId = Guid.Empty
        ValueIds = Nothing
        Me.FeatureCaseId = Nothing
        MaximumItemCount = -1
        UnitFilter = -1
        FillFromTable(Table)
        Sort("Name", ListSortDirection.Ascending)
    End Sub

    ''' <summary>
    ''' Does not Clear, so successive calls add to the list. Add skips ids that are already present,
    ''' so a process linked to two feature cases appears once and keeps the stamp of the first case
    ''' that loaded it.
    ''' </summary>
    Private Sub FillByFeatureCaseId(ByVal FeatureCaseID As Guid)
        WaitForFill()
        Dim sqlParams(0) As SqlParameter
        sqlParams(0) = New SqlParameter("@Id", FeatureCaseID)

        Dim Table As Object = DataBaseUtilities.ExecuteSql(SQLProcedures.Process.GetByFeatureCaseID, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, sqlParams)
        ' Set before FillFromTable so that every process from this table is stamped with this
        ' feature case. It must follow the WaitForFill above so a running loader still sees the
        ' previous case.
        Me.FeatureCaseId = FeatureCaseID

        FillFromTable(Table)
        Sort("Name", ListSortDirection.Ascending)
    End Sub

    ''' <summary>
    ''' The unit is matched in the query itself, so UnitFilter is reset to -1 and the loader keeps
    ''' every row.
    ''' </summary>
    Public Sub FillByUnit(ByVal Unit As DataBaseConstants.espUnit)
        WaitForFill()
        Clear()
        Dim sqlParams(0) As SqlParameter
        ' The enum is sent as its underlying integer.
        sqlParams(0) = New SqlParameter("@Unit", CInt(Unit))

        Dim Table As Object = DataBaseUtilities.ExecuteSql(SQLProcedures.Process.GetByUnit, CommandType.Text, _
                                                            DataBaseUtilities.SQLType.ExecuteQuery, sqlParams)
        Me.AddAsExactMatch = False
        Me.FeatureTypeId = Guid.Empty
        Me.MaximumItemCount = -1
        Me.UnitFilter = -1
        Me.ValueIds = Nothing
        Me.FeatureCaseId = Nothing
        FillFromTable(Table)
        Sort("Name", ListSortDirection.Ascending)
    End Sub

    Public Sub FillBy_FeatureType_Values(ByVal MaxProcesses As Integer, ByVal bRanked As Boolean, ByVal FeatureTypeId As Guid)
        ' No value ids and no unit filter (-1), so the feature-case queries take their no-values
        ' branch.
        Dim ValueIds As New Generic.List(Of Guid)
        FillBy_FeatureType_Values_Unit(MaxProcesses, bRanked, FeatureTypeId, ValueIds, -1)
        Me.Sort("Name", ListSortDirection.Ascending)
    End Sub

    Public Sub FillBy_FeatureType_Values_Unit(ByVal MaxProcesses As Integer, ByVal bRanked As Boolean, ByVal FeatureTypeId As Guid, ByVal Unit As Integer)
        ' Same as above but with a unit filter, which the shared method checks.
        Dim ValueIds As New Generic.List(Of Guid)
        FillBy_FeatureType_Values_Unit(MaxProcesses, bRanked, FeatureTypeId, ValueIds, Unit)
        Me.Sort("Name", ListSortDirection.Ascending)
    End Sub

    Public Sub FillBy_FeatureType_Values(ByVal MaxProcesses As Integer, ByVal bRanked As Boolean, ByVal FeatureTypeId As Guid, ByVal ValueIds As Generic.List(Of Guid))
        ' Passes the caller's value ids with no unit filter.
        FillBy_FeatureType_Values_Unit(MaxProcesses, bRanked, FeatureTypeId, ValueIds, -1)
        Me.Sort("Name", ListSortDirection.Ascending)
    End Sub

    Public Sub FillBy_FeatureType_Values_Unit(ByVal MaxProcesses As Integer, ByVal bRanked As Boolean, ByVal FeatureTypeId As Guid, ByVal ValueIds As Generic.List(Of Guid), ByVal Unit As Integer)

        ' Only -1 (no filter), 70 and 71 are accepted. Any other value throws before the list is
        ' cleared or any state changes.
        If Unit <> -1 AndAlso Unit <> 70 AndAlso Unit <> 71 Then Throw New Exception("Invalid unit, unit must equal 70 or 71")
        WaitForFill()
        ' The unit filter and cap are set before any loading, and they apply to both passes below.
        ' For example, MaxProcesses 5 with 3 exact-match processes leaves room for 2 from the
        ' second pass.
        Me.UnitFilter = Unit

        Me.MaximumItemCount = MaxProcesses
        Clear()


        ' This empty list is replaced by each query's result.
        Dim FeatureCaseIDs As New Generic.List(Of Guid)

        'exact
        Me.FeatureTypeId = FeatureTypeId
        Me.ValueIds = ValueIds
        ' Processes added during the first pass get FeatureCaseExactMatch = True.
        Me.AddAsExactMatch = True

        ' Each feature case found loads its processes in turn, and the cap and duplicate-id checks
        ' apply across all of them.
        FeatureCaseIDs = GetFeatureCasesExactMatches(FeatureTypeId, ValueIds, MaxProcesses)
        For Each ID As Guid In FeatureCaseIDs
            FillByFeatureCaseId(ID)
        Next

        ' Must wait before clearing AddAsExactMatch. Otherwise an asynchronous loader still
        ' working through the exact pass would stamp False on exact matches.
        WaitForFill()
        Me.AddAsExactMatch = False
        'Ranked Process
        If bRanked Then
            ' The second pass adds ranked or unranked matches. Processes already loaded in the
            ' exact pass are skipped by Add, so they keep their exact flag.
            FeatureCaseIDs = GetFeatureCasesRankedMatches(FeatureTypeId, ValueIds, MaxProcesses)
        Else
            FeatureCaseIDs = GetFeatureCasesUnRankedMatches(FeatureTypeId, ValueIds, MaxProcesses)
        End If

        For Each ID As Guid In FeatureCaseIDs
            FillByFeatureCaseId(ID)
        Next

        ' Cap and unit filter go back to -1. FeatureTypeId and ValueIds stay set, and
        ' GetExactFeatureCaseId reads them when new items are saved.
        WaitForFill()
        Me.MaximumItemCount = -1
        Me.UnitFilter = -1
        Me.Sort("Name", ListSortDirection.Ascending)
    End Sub

#End Region

#Region " GetNames "

    ''' <summary>
    ''' Returns the names in the list's current order, which is name order after any fill.
    ''' </summary>
    Public Overrides Function GetNames() As Generic.List(Of String)
        Dim oNames As New Generic.List(Of String)

        For Each oProcess As Process In Me
            oNames.Add(oProcess.Name)
        Next

        Return oNames

    End Function

    ''' <summary>
    ''' Linear scan comparing with Guid.Equals; returns False for an empty list.
    ''' </summary>
    Private Function ListContainsId(ByVal oList As Generic.List(Of Guid), ByVal Id As Guid) As Boolean
        For Each oId As Guid In oList
            If oId.Equals(Id) Then Return True
        Next

        Return False
    End Function

#End Region

#Region " RemoveFromFeatureCase "

    ''' <summary>
    ''' Marks the item Removed before taking it out of the list. DatabaseDeleteItem checks that
    ''' state and then deletes only the feature-case link, not the process row.
    ''' </summary>
    Public Sub RemoveFromFeatureCase(ByVal Process As Process)
        Process.State = DataObjectBase.ObjectState.Removed
        Me.List.Remove(Process)
    End Sub

#End Region

#Region " Private Properties "

    ''' <summary>
    ''' These private wrappers hold the search state that Internal_FillFromTable copies onto each
    ''' loaded Process.
    ''' </summary>
    Private Property FeatureTypeId() As Guid
        Get
            Return m_FeatureTypeId
        End Get
        Set(ByVal value As Guid)
            m_FeatureTypeId = value
        End Set
    End Property

    Private Property FeatureCaseId() As Guid
        Get
            Return m_FeatureCaseId
        End Get
        Set(ByVal value As Guid)
            m_FeatureCaseId = value
        End Set
    End Property

    Private Property ValueIds() As Generic.List(Of Guid)
        Get
            Return m_ValueIds
        End Get
        Set(ByVal value As Generic.List(Of Guid))
            m_ValueIds = value
        End Set
    End Property

    Private Property UnitFilter() As Integer
        Get
            Return m_UnitFilter
        End Get
        Set(ByVal value As Integer)
            m_UnitFilter = value
        End Set
    End Property

    Private Property AddAsExactMatch() As Boolean
        Get
            Return m_AddAsExactMatch
        End Get
        Set(ByVal value As Boolean)
            m_AddAsExactMatch = value
        End Set
    End Property

    ''' <summary>
    ''' Internal_FillFromTable reads both this property and its field m_MaximumItemCount, which hold
    ''' the same value.
    ''' </summary>
    Private Property MaximumItemCount() As Integer
        Get
            Return m_MaximumItemCount
        End Get
        Set(ByVal value As Integer)
            m_MaximumItemCount = value
        End Set
    End Property

#End Region

#Region " Database Commands "

#Region " Private Items "

    ''' <summary>
    ''' Runs the by-id query through a separate Processes instance, so each check is its own
    ''' database round trip.
    ''' </summary>
    Private Function ItemExistsInDB(ByVal Process As Process) As Boolean
        Dim oProcesses As New Processes
        oProcesses.Fill(Process.Id)
        Return (oProcesses.Count > 0)
    End Function

    Protected Overrides Sub DatabaseAddItem(ByVal obj As DataObjectBase)

        ' Direct cast; the base class hands this method a Process.
        Dim oProcess As Process = obj

        'If it already exists, don't add it
        If Not ItemExistsInDB(oProcess) Then
            'Add the Process
            DataBaseUtilities.ExecuteSql(SQLProcedures.Process.Add, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, GetAddParameters(obj))
        End If

        'Determine the best FeatureCase from the current FeatureCaseDto
        'Then Add it to that FeatureCase
        Dim FeatureCaseId As Guid = GetExactFeatureCaseId()
        ' The link row is written whether or not the process row already existed, so saving a
        ' known process under a new search links it to another feature case.
        Dim sqlParams(1) As SqlParameter
        sqlParams(0) = New SqlParameter("@FeatureCaseId", FeatureCaseId)
        sqlParams(1) = New SqlParameter("@ProcessId", oProcess.Id)
        DataBaseUtilities.ExecuteSql(SQLProcedures.Process.IndexAdd, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, sqlParams)

    End Sub

    ''' <summary>
    ''' Writes the same link row as DatabaseAddItem but with ids the caller chooses, and never
    ''' creates a feature case.
    ''' </summary>
    Public Sub AddFeatureCaseIndex(ByVal FeatureCaseId As Guid, ByVal Processid As Guid)
        Dim sqlParams(1) As SqlParameter
        sqlParams(0) = New SqlParameter("@FeatureCaseId", FeatureCaseId)
        sqlParams(1) = New SqlParameter("@ProcessId", Processid)
        DataBaseUtilities.ExecuteSql(SQLProcedures.Process.IndexAdd, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, sqlParams)
    End Sub

    ''' <summary>
    ''' Uses the FeatureTypeId and ValueIds left by the last FillBy_FeatureType_Values call. It
    ''' takes the first exact match, or else creates a feature case. For example, two value ids and
    ''' no match give three inserts: one feature case and two value-index rows.
    ''' </summary>
    Public Function GetExactFeatureCaseId() As Guid
        Dim FeatureCaseId As Guid = Guid.Empty

        'Try to find a match
        Dim oValueIds As Generic.List(Of Guid) = ValueIds
        ' Nothing is swapped for an empty list because the match queries read ValueIds.Count. An
        ' empty list selects the query for feature cases that have no values.
        If oValueIds Is Nothing Then oValueIds = New Generic.List(Of Guid)
        Dim oFeatureCases As Generic.List(Of Guid) = Me.GetFeatureCasesExactMatches(FeatureTypeId, oValueIds, 100)
        If oFeatureCases.Count > 0 Then
            ' When several cases match exactly, the first row the query returns wins.
            FeatureCaseId = oFeatureCases(0)
        End If

        'If we didn't find a match, create a new FeatureCase and a value index
        If FeatureCaseId.Equals(Guid.Empty) Then
            'Create new FeatureCase
            FeatureCaseId = Guid.NewGuid()
            ' The new case's Guid is created here, on the client, and is then inserted with the
            ' current feature type.
            Dim FeatureCaseParams(1) As SqlParameter
            FeatureCaseParams(0) = New SqlParameter("@Id", FeatureCaseId)
            FeatureCaseParams(1) = New SqlParameter("@FeatureTypeId", FeatureTypeId)
            DataBaseUtilities.ExecuteSql(SQLProcedures.FeatureCase.Add, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, FeatureCaseParams)

            'Create new Value index
            If Not ValueIds Is Nothing Then
                ' One value-index row per value id, so a later exact-match query with the same ids
                ' finds this case.
                For Each oid As Guid In ValueIds
                    Dim ValueIndexParams(1) As SqlParameter
                    ValueIndexParams(0) = New SqlParameter("@ValueId", oid)
                    ValueIndexParams(1) = New SqlParameter("@FeatureCaseId", FeatureCaseId)

                    DataBaseUtilities.ExecuteSql(SQLProcedures.Value.IndexAdd, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, ValueIndexParams)

                Next
            End If
        End If

        Return FeatureCaseId
    End Function

    Protected Overrides Sub DatabaseDeleteItem(ByVal obj As DataObjectBase)
        Dim oProcess As Process = obj
        ' A Removed item loses only its link to the feature case stamped on it at load time. Any
        ' other deleted item has its process row deleted by id.
        If oProcess.State = DataObjectBase.ObjectState.Removed Then
            Dim oParams(1) As SqlParameter
            oParams(0) = New SqlParameter("@ProcessId", oProcess.Id)
            oParams(1) = New SqlParameter("@FeatureCaseId", oProcess.FeatureCaseId)
            DataBaseUtilities.ExecuteSql(SQLProcedures.Process.IndexDelete, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, oParams)

        Else
            DataBaseUtilities.ExecuteSql(SQLProcedures.Process.Delete, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, GetDeleteParameters(obj))
        End If

    End Sub

    Protected Overrides Sub DatabaseUpdateItem(ByVal obj As DataObjectBase)

        ' Updates only the process columns; feature-case links are left unchanged.
        DataBaseUtilities.ExecuteSql(SQLProcedures.Process.Update, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, GetUpdateParameters(obj))

    End Sub

#End Region

#Region " Parameters "

    Protected Overrides Function GetAddParameters(ByVal obj As DataObjectBase) As SqlParameter()
        Dim oProcess As Process = obj

        ' Five parameters taken from the Process's fields; the add and update queries bind the
        ' same field values.
        Dim Params(4) As SqlParameter
        Params(0) = New SqlParameter("@Id", oProcess.Id)
        Params(1) = New SqlParameter("@name", oProcess.Name)
        Params(2) = New SqlParameter("@Rule", oProcess.RecognitionRule)
        Params(3) = New SqlParameter("@Unit", oProcess.Unit)
        Params(4) = New SqlParameter("@Description", oProcess.Description)
        Return Params
    End Function

    Protected Overrides Function GetUpdateParameters(ByVal obj As DataObjectBase) As SqlParameter()
        Dim oProcess As Process = obj

        Dim Params(4) As SqlParameter
        Params(0) = New SqlParameter("@Id", oProcess.Id)
        Params(1) = New SqlParameter("@Name", oProcess.Name)
        Params(2) = New SqlParameter("@Rule", oProcess.RecognitionRule)
        Params(3) = New SqlParameter("@Unit", oProcess.Unit)
        Params(4) = New SqlParameter("@Description", oProcess.Description)

        Return Params
    End Function

    Protected Overrides Function GetDeleteParameters(ByVal obj As DataObjectBase) As SqlParameter()
        Dim oProcess As Process = obj
        Dim Params(0) As SqlParameter
        ' Only the process id is needed to delete the process row.
        Params(0) = New SqlParameter("@ProcessId", oProcess.Id)
        Return Params
    End Function

#End Region

#End Region

#Region " Internal Fill From Table "

    Private Sub Internal_FillFromTable()
        ' The table comes through a field because a thread started on a parameterless Sub cannot
        ' take arguments.
        If (m_ThreadParamTable Is Nothing) Then Exit Sub
        'Don't fill the table if the maximum item count has been reached
        If MaximumItemCount > -1 AndAlso Count >= m_MaximumItemCount Then Exit Sub

        ' Each exit path below pairs this with EndUpdate and the fill-complete event. The cap
        ' check above returns before either event is raised.
        RaiseEvent_OnBeginFill()
        BeginUpdate()
        Dim oTable As DataTable = m_ThreadParamTable
        Dim IdCol, UnitCol, nameCol, descCol, ruleCol As Integer
        ' Column positions are looked up once, using the "_"-prefixed aliases the queries return.
        IdCol = oTable.Columns.IndexOf("_Id")
        UnitCol = oTable.Columns.IndexOf("_Unit")
        nameCol = oTable.Columns.IndexOf("_Name")
        ruleCol = oTable.Columns.IndexOf("_Rule")
        descCol = oTable.Columns.IndexOf("_Description")

        Dim IsAdded As Boolean

        For Each oRow As DataRow In oTable.Rows
            'If the maximum item count has been reached, stop filling the table
            If MaximumItemCount > -1 AndAlso Count >= m_MaximumItemCount Then
                ' This exit disposes the table and closes the update just as the normal end does.
                ' With a cap of 5 and 3 items already present, two rows are added and the loop
                ' exits on the next row. Rows dropped by the unit filter do not count.
                oTable.Dispose()
                EndUpdate()
                RaiseEvent_OnFillComplete()
                Exit Sub
            End If

            ' Each column is cast directly, so every row must carry non-null values for these five
            ' columns.
            Dim oProcess As New Process(CType(oRow.Item(IdCol), Guid), _
                                CType(oRow.Item(nameCol), String), _
                                CType(oRow.Item(descCol), String), _
                                CType(oRow.Item(UnitCol), Integer), _
                                CType(oRow.Item(ruleCol), String), _
                                 Me.FeatureTypeId, Me.ValueIds)

            IsAdded = False

            ' Only 70 and 71 turn the filter on; -1 or any other value keeps every row.
            If UnitFilter = 70 OrElse UnitFilter = 71 Then
                If CType(oProcess.Unit, Integer) = UnitFilter Then
                    IsAdded = True
                Else
                    IsAdded = False
                End If
            Else
                IsAdded = True
            End If

            If IsAdded Then
                'For threading to work we have to call add on the List
                'itself. Otherwise, the parent feature case won't get filled
                'until the end of the thread.
                Me.Add(oProcess)

                ' Set after Add so the freshly loaded item counts as already stored rather than
                ' new. The edit block wraps all three assignments.
                oProcess.BeginEdit()
                oProcess.State = DataObjectBase.ObjectState.Unchanged
                ' These are read from the collection at the moment this row is handled, which is
                ' why the fill methods wait before changing them.
                oProcess.FeatureCaseExactMatch = Me.AddAsExactMatch
                oProcess.FeatureCaseId = Me.FeatureCaseId
                oProcess.EndEdit()
            End If

        Next
        ' Reached only when the loop runs to the end without hitting the cap.
        oTable.Dispose()

        EndUpdate()
        RaiseEvent_OnFillComplete()
    End Sub

    ''' <summary>
    ''' There is only one m_ThreadParamTable, so a second call before the first loader reads it
    ''' would replace the table. The fill methods call WaitForFill first.
    ''' </summary>
    Private Sub FillFromTable(ByVal Table As Object)
        m_ThreadParamTable = Table
        ' When Asynchronous, the method returns at once and items arrive later on the new thread.
        If Asynchronous Then
            Dim oThread As New System.Threading.Thread(AddressOf Internal_FillFromTable)
            m_FillThread = oThread
            oThread.Start()
        Else
            Internal_FillFromTable()
        End If
    End Sub

#End Region

#Region " Add "

    Public Overloads Sub Add(ByVal Process As Process)
        ' Duplicates are judged by Id through a linear Find, so a second Process with the same Id
        ' is ignored silently.
        If Not Me.Find(Process.Id) Is Nothing Then Exit Sub
        Process.Parent = Me
        Me.List.Add(Process)
    End Sub

#End Region

#Region " Contains "

    Public Function Contains(ByVal Process As Process) As Boolean
        ' Uses the list's own comparison, not the Id match that Find uses.
        Return List.Contains(Process)
    End Function

#End Region

#Region " Index Of "

    Public Function IndexOf(ByVal Process As Process) As Integer
        Return List.IndexOf(Process)
    End Function

#End Region

#Region " Insert "

    Public Sub Insert(ByVal index As Integer, ByVal Process As Process)
        ' Sets the parent but, unlike Add, does not check for a duplicate Id.
        Process.Parent = Me
        List.Insert(index, Process)
    End Sub

#End Region

#Region " Item "

    Default Public Property Item(ByVal index As Integer) As Process
        Get
            Return CType(List.Item(index), Process)
        End Get
        Set(ByVal value As Process)
            List.Item(index) = value
        End Set
    End Property

    Default Public Property Item(ByVal Id As Guid) As Process
        Get
            Dim oProcess As Process = Find(Id)
            If oProcess Is Nothing Then
                ' Throws when no item has this Id, using a message from the Strings resource.
                Throw New Exception(Strings("String17"))
            Else
                Return Find(Id)
            End If
        End Get
        Set(ByVal value As Process)
            Try
                ' When the Id is absent, Find returns Nothing, IndexOf gives -1 and the index
                ' setter throws. That exception is replaced with the same message as the getter's.
                Me.Item(IndexOf((Find(Id)))) = value
            Catch ex As Exception
                Throw New Exception(Strings("String17"))
            End Try
        End Set
    End Property

#End Region

#Region " Find "

    ''' <summary>
    ''' Linear search that returns the first item with this Id, or Nothing.
    ''' </summary>
    Public Function Find(ByVal ID As Guid) As Process
        For Each oProcess As Process In Me
            If oProcess.Id.Equals(ID) Then Return oProcess
        Next
        Return Nothing
    End Function

#End Region

#Region " Remove "

    Public Sub Remove(ByVal Process As Process)
        ' Takes the item out of the list without changing its state, unlike RemoveFromFeatureCase.
        Me.List.Remove(Process)
    End Sub

#End Region

#Region " AddNew "

    Protected Overrides Function BindingListAddNew() As Object
        ' The handler lets a cancelled new row remove itself from the list.
        Dim oProcess As New Process(True)
        Me.Add(oProcess)
        AddHandler oProcess.CancelAddNew, AddressOf CancelAddNew
        Return oProcess
    End Function

    Private Sub CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectBase.DataObjectCancelEventArgs)
        Dim oProcess As Process = CType(Sender, Process)
        ' The item is removed only when the cancel event asks for it. The handler is detached in
        ' either case, so it runs at most once per new item.
        If e.Remove Then
            Me.List.Remove(oProcess)
        End If
        RemoveHandler oProcess.CancelAddNew, AddressOf CancelAddNew
    End Sub

#End Region

#Region " Feature Case Match Queries "

    Public Function GetFeatureCasesUnRankedMatches(ByVal FeatureTypeId As Guid, ByVal ValueIds As Generic.List(Of Guid), ByVal MaxReturns As Integer) As Generic.List(Of Guid)

        Dim sql As New StringBuilder

        ' ValueIds must not be Nothing because Count is read here. An empty list selects the query
        ' that returns every feature case of the type.
        If ValueIds.Count > 0 Then


            With sql
                .AppendLine("-- ***** 2.B ***** FeatureCaseMatches with Values")
                .AppendLine("SELECT  tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase AS _Id")
                ' The inner query groups value-index rows by feature case. HAVING keeps cases
                ' whose row count equals the number of value ids given, so with two ids a case
                ' needs two counted rows.
                .AppendLine("FROM (SELECT top 10 tblFeatureCase.FldIntId_tblFeatureCase AS _IntId")
                .AppendLine("FROM tblFeatureCase INNER JOIN")
                .AppendLine("tblValueIndex ON")
                .AppendLine("tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase = tblValueIndex.fldpkFeatureCaseId_tblValueIndex")
                .AppendLine("WHERE tblFeatureCase.fldfkFeatureTypeId_tblFeatureCase =  '{" & FeatureTypeId.ToString & "}'")
                .AppendLine("AND")

                For I As Integer = 0 To ValueIds.Count - 1
                    If I > 0 Then .AppendLine("OR")
                    ' Each value id is written into the SQL text as a braced Guid literal, and the
                    ' ids are joined with OR.
                    .AppendLine("(fldpkValueId_tblValueIndex = '{" & ValueIds(I).ToString & "}')")
                Next

                .AppendLine("GROUP BY tblFeatureCase.FldIntId_tblFeatureCase")
                .AppendLine("Having Count(tblFeatureCase.FldIntId_tblFeatureCase)")
                .AppendLine("= " & ValueIds.Count & ") temptable INNER JOIN")
                .AppendLine("tblFeatureCase ON")
                .AppendLine("Temptable._IntId = tblFeatureCase.FldIntId_tblFeatureCase")

            End With

        Else

            With sql
                .AppendLine("-- ***** 2.A *****  FeatureCaseMatches no Values")
                .AppendLine("SELECT tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase AS _Id")
                .AppendLine("FROM (SELECT tblFeatureCase.FldIntId_tblFeatureCase AS _IntId")
                .AppendLine("From tblFeatureCase")
                .AppendLine("WHERE tblFeatureCase.fldfkFeatureTypeId_tblFeatureCase = '{" & FeatureTypeId.ToString & "}'")
                .AppendLine("GROUP BY tblFeatureCase.FldIntId_tblFeatureCase)")
                .AppendLine("Temptable INNER JOIN")
                .AppendLine("tblFeatureCase ON")
                .AppendLine("Temptable._IntId = tblFeatureCase.FldIntId_tblFeatureCase")

            End With
        End If


        'and execute the query
        Dim oResults As Object = DataBaseUtilities.ExecuteSql(sql.ToString, _
            CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery)

        'Fill the list
        Dim oList As New Generic.List(Of Guid)
        ' A Nothing result gives an empty list. Repeated ids are dropped, keeping the order in
        ' which each first appears.
        If Not oResults Is Nothing Then
            Dim oTable As DataTable = Nothing
            oTable = CType(oResults, DataTable)

            For Each oRow As DataRow In oTable.Rows
                If Not oList.Contains(oRow.Item("_Id")) Then oList.Add(oRow.Item("_Id"))
            Next

        End If

        Return oList

    End Function

    Public Function GetFeatureCasesRankedMatches(ByVal FeatureTypeId As Guid, ByVal ValueIds As Generic.List(Of Guid), ByVal MaxReturns As Integer) As Generic.List(Of Guid)


        Dim sql As New StringBuilder

        ' As in the unranked query, ValueIds must not be Nothing.
        If ValueIds.Count > 0 Then
            'There are values to join to.

            With sql
                .AppendLine("-- ***** 3.B *****  FeatureCaseRankedMatches with Values")
                .AppendLine()
                .AppendLine("SELECT tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase AS _Id")
                ' The inner query keeps at most MaxReturns feature cases, taking the highest
                ' integer ids first because of the ORDER BY DESC below. For example, MaxReturns 5
                ' returns at most five cases.
                .AppendLine("FROM (SELECT Top (" & MaxReturns.ToString & ") tblFeatureCase.FldIntId_tblFeatureCase AS _IntId")
                ' The left join keeps feature cases that have no value-index rows, which the IS
                ' NULL branch below then admits.
                .AppendLine("FROM tblFeatureCase LEFT OUTER JOIN")
                .AppendLine("tblValueIndex ON")
                .AppendLine("tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase = tblValueIndex.fldpkFeatureCaseId_tblValueIndex")
                .AppendLine("WHERE tblFeatureCase.fldfkFeatureTypeId_tblFeatureCase = '{" & FeatureTypeId.ToString & "}'")
                .AppendLine("AND (tblFeatureCase.FldIntId_tblFeatureCase IS Not NULL)")
                .AppendLine("AND(")
                For I As Integer = 0 To ValueIds.Count - 1
                    If I > 0 Then .AppendLine("OR")
                    .AppendLine("(fldpkValueId_tblValueIndex = '{" & ValueIds(I).ToString & "}')")
                Next
                .AppendLine("OR")
                ' Admits cases of the type that have no values at all, as well as cases holding
                ' any of the given ids.
                .AppendLine("(fldpkValueId_tblValueIndex IS NULL))")

                .AppendLine("GROUP BY tblFeatureCase.FldIntId_tblFeatureCase")
                .AppendLine("ORDER BY (tblFeatureCase.FldIntId_tblFeatureCase) DESC)")
                .AppendLine("temptable left outer JOIN")
                .AppendLine("tblFeatureCase ON")
                .AppendLine("Temptable._IntId = tblFeatureCase.FldIntId_tblFeatureCase")
            End With
        Else
            'No values
            With sql
                .AppendLine("-- ***** 3.A *****  FeatureCaseMatches no Values")
                .AppendLine("SELECT tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase AS _Id")
                .AppendLine("FROM (SELECT tblFeatureCase.FldIntId_tblFeatureCase AS _IntId")
                .AppendLine("From tblFeatureCase")
                .AppendLine("WHERE tblFeatureCase.fldfkFeatureTypeId_tblFeatureCase = '{" & FeatureTypeId.ToString & "}'")
                .AppendLine("GROUP BY tblFeatureCase.FldIntId_tblFeatureCase)")
                .AppendLine("Temptable INNER JOIN")
                .AppendLine("tblFeatureCase ON")
                .AppendLine("Temptable._IntId = tblFeatureCase.FldIntId_tblFeatureCase")

            End With

        End If


        'and execute the query
        Dim oResults As Object = DataBaseUtilities.ExecuteSql(sql.ToString, _
            CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery)

        'Fill the list
        Dim oList As New Generic.List(Of Guid)
        If Not oResults Is Nothing Then
            Dim oTable As DataTable = Nothing
            oTable = CType(oResults, DataTable)

            For Each oRow As DataRow In oTable.Rows
                If Not oList.Contains(oRow.Item("_Id")) Then oList.Add(oRow.Item("_Id"))
            Next
        End If

        Return oList
    End Function

    Public Function GetFeatureCasesExactMatches(ByVal FeatureTypeId As Guid, ByVal ValueIds As Generic.List(Of Guid), ByVal MaxReturns As Integer) As Generic.List(Of Guid)
        Dim sql As New StringBuilder

        ' ValueIds must not be Nothing; an empty list selects the query for cases that have no
        ' values.
        If ValueIds.Count > 0 Then

            With sql
                .AppendLine("-- ***** 1.B *****  FeatureCaseExactMatches with Values" & vbCrLf)
                .AppendLine("SELECT tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase as _Id")
                .AppendLine("FROM (SELECT tblFeatureCase.FldIntId_tblFeatureCase AS _Intid")
                ' The innermost query keeps cases of the type whose total value-index row count
                ' equals the number of ids. The outer query then keeps those in which that many
                ' rows match the ids. With ids A,B: a case with {A,B} is kept, {A,B,C} fails the
                ' total count, and {A,C} fails the match count.
                .AppendLine("FROM (SELECT tblFeatureCase.FldIntId_tblFeatureCase AS _IntId")
                .AppendLine("FROM tblFeatureCase INNER JOIN")
                .AppendLine("tblValueIndex ON")
                .AppendLine("tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase")
                .AppendLine("= tblValueIndex.fldpkFeatureCaseId_tblValueIndex")
                .AppendLine("Where tblFeatureCase.fldfkFeatureTypeId_tblFeatureCase")
                .AppendLine("= '{" & FeatureTypeId.ToString & "}'")
                .AppendLine("GROUP BY tblFeatureCase.FldIntId_tblFeatureCase")
                .AppendLine("Having Count(tblFeatureCase.FldIntId_tblFeatureCase)")
                .AppendLine("= " & ValueIds.Count.ToString & ") ExactMatchCount INNER JOIN")
                .AppendLine("tblFeatureCase ON")
                .AppendLine("ExactMatchCount._IntId = tblFeatureCase.FldIntId_tblFeatureCase")
                .AppendLine("Inner Join")
                .AppendLine("tblValueIndex ON")
                .AppendLine("tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase = tblValueIndex.fldpkFeatureCaseId_tblValueIndex")
                .AppendLine("Where")
                For I As Integer = 0 To ValueIds.Count - 1
                    If I > 0 Then .AppendLine("OR")
                    .AppendLine("(fldpkValueId_tblValueIndex = '{" & ValueIds(I).ToString & "}')")
                Next
                .AppendLine("GROUP BY tblFeatureCase.FldIntId_tblFeatureCase")
                .AppendLine("Having Count(tblFeatureCase.FldIntId_tblFeatureCase)")
                .AppendLine("= " & ValueIds.Count.ToString & ") temptable INNER JOIN")
                .AppendLine("tblFeatureCase ON")
                .AppendLine("Temptable._IntId = tblFeatureCase.FldIntId_tblFeatureCase")

            End With

        Else


            With sql
                ' Cases of the type with no value rows produce a single NULL row from the left
                ' join. The IS NULL test plus a count of 1 therefore keeps exactly those cases.
                .AppendLine("SELECT tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase AS _Id")
                .AppendLine("FROM (SELECT tblFeatureCase.FldIntId_tblFeatureCase AS _IntId")
                .AppendLine("FROM tblFeatureCase LEFT OUTER JOIN")
                .AppendLine("tblValueIndex ON")
                .AppendLine("tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase = tblValueIndex.fldpkFeatureCaseId_tblValueIndex")
                .AppendLine("WHERE tblFeatureCase.fldfkFeatureTypeId_tblFeatureCase = '{" & FeatureTypeId.ToString & "}'")
                .AppendLine("AND (fldpkValueId_tblValueIndex IS NULL)")
                .AppendLine("GROUP BY tblFeatureCase.FldIntId_tblFeatureCase")
                .AppendLine("Having Count(tblFeatureCase.FldIntId_tblFeatureCase) = 1) Temptable INNER JOIN")

                .AppendLine("tblFeatureCase ON")
                .AppendLine("Temptable._IntId = tblFeatureCase.FldIntId_tblFeatureCase")

            End With

        End If

        'and execute the query

        Dim oResults As Object = DataBaseUtilities.ExecuteSql(sql.ToString, _
            CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery)

        'Fill the list
        Dim oList As New Generic.List(Of Guid)
        ' Same list building as the other queries: Nothing gives an empty list, and duplicate ids
        ' are dropped in first-seen order.
        If Not oResults Is Nothing Then
            Dim oTable As DataTable = Nothing
            oTable = CType(oResults, DataTable)

            For Each oRow As DataRow In oTable.Rows
                If Not oList.Contains(oRow.Item("_Id")) Then oList.Add(oRow.Item("_Id"))
            Next
        End If

        Return oList

    End Function

#End Region

End Class
End Namespace
