' Loads speed-and-feed rows from the database into a typed collection, saves added, changed and
' deleted rows back, and derives interpolated cutting values from the loaded rows. Each Fill
' method records which material criteria it used and runs one SQL text command. It then passes the
' result to FillFromTable, which builds items on the calling thread or on a new thread depending
' on Asynchronous. DatabaseAddItem later reads those recorded criteria to give new rows a part
' material group. CalculationGetClosestMatchOnCutDepth narrows the list to at most two rows in
' ascending order, which is the size CalculationsGetAdjustSpeedFeedData accepts before it
' interpolates between Item(0) and Item(1).
Imports BRIVORIO.KBMDAL.Database
Imports BRIVORIO.KBMDAL.SQLProcedures
Imports System.Data.SqlClient
Imports System.ComponentModel

Namespace Collections.SpeedsFeeds

    ''' <summary>
    ''' Items are SpeedFeedData objects. Add and Insert set each item's Parent to this collection,
    ''' and the three criteria fields stay in effect until the next Fill call replaces them.
    ''' </summary>
    <Serializable()> _
    Public Class SpeedFeedDatas
        Inherits DataObjectCollectionBase

        ''' <summary>
        ''' The base receives the item type. The collection starts empty, with all three criteria
        ''' fields holding the empty Guid.
        ''' </summary>
        Public Sub New()
            MyBase.New(GetType(SpeedFeedData))
            Me.Name = "SpeedFeedData"
        End Sub

        ''' <summary>
        ''' Returns a new, empty list on every call, so this collection supplies no names.
        ''' </summary>
        Public Overrides Function GetNames() As System.Collections.Generic.List(Of String)
            Dim arRetval As New System.Collections.Generic.List(Of String)

            Return arRetval

        End Function
        ''' <summary>
        ''' Always allows saving; no item or state check is made.
        ''' </summary>
        Public Overrides Function CanSave() As Boolean

            Return True

        End Function
#Region "Member Data"
        ''' <summary>
        ''' Carries the query result from FillFromTable to Internal_FillFromTable, because the
        ''' thread entry point takes no arguments. It is typed Object because ExecuteSql returns
        ''' Object, and it is cast to DataTable only when read.
        ''' </summary>
        Private m_ThreadParamTable As Object
        ''' <summary>
        ''' Class, condition and group criteria of the most recent Fill; the empty Guid means that
        ''' criterion was not part of the query. DatabaseAddItem tries class plus condition first
        ''' and the group second when defaulting a new row's PartMaterialGroupId.
        ''' </summary>
        Private m_MaterialClassId As Guid
        Private m_MaterialConditionId As Guid
        Private m_MaterialGroupId As Guid
#End Region

#Region "Fill"
        ''' <summary>
        ''' Fills with rows for one material group, cutter material and standard. Only the group is
        ''' remembered, so rows added afterwards default to it.
        ''' </summary>
        Public Sub FillByMaterialGroup_CutterMaterial_Standard(ByVal MaterialGroupId As Guid, _
                                                               ByVal CutterMaterialId As Guid, _
                                                               ByVal StandardId As Guid)

            ' Every Fill method sets the criteria fields before FillFromTable runs, so the fields
            ' already describe this fill while its items are being loaded.
            Me.m_MaterialClassId = New Guid()
            Me.m_MaterialConditionId = New Guid()
            Me.m_MaterialGroupId = MaterialGroupId

            ' Every Fill method follows the same order: WaitForFill, Clear, query, FillFromTable.
            ' The list is emptied and m_ThreadParamTable replaced only after WaitForFill returns.
            Me.WaitForFill()
            Me.Clear()

            Dim QueryResult As Object

            ' Params(2) declares three elements, because VB array bounds are upper indices. The
            ' parameter names must match those in the SQL text from SQLProcedures.SpeedFeedData.
            Dim Params(2) As SqlParameter
            Params(0) = New SqlParameter("@ToolMaterialId", CutterMaterialId)
            Params(1) = New SqlParameter("@MaterialGroupId", MaterialGroupId)
            Params(2) = New SqlParameter("@StandardId", StandardId)

            ' The query result comes back as Object. Internal_FillFromTable casts it to DataTable
            ' and does nothing if it is Nothing.
            QueryResult = DataBaseUtilities.ExecuteSql(SQLProcedures.SpeedFeedData.GetByToolMatId_MatGrpId, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Params)

            Me.FillFromTable(QueryResult)

        End Sub
        ''' <summary>
        ''' Filters by cutter material and standard only. All three criteria are reset, so rows
        ''' added later get no default group from this collection.
        ''' </summary>
        Public Sub FillByCutterMaterial_Standard(ByVal CutterMaterial As Guid, _
                               ByVal StandardId As Guid)

            Me.m_MaterialClassId = New Guid()
            Me.m_MaterialConditionId = New Guid()
            Me.m_MaterialGroupId = New Guid()

            Me.WaitForFill()
            Me.Clear()

            Dim QueryResult As Object

            Dim Params(1) As SqlParameter
            Params(0) = New SqlParameter("@ToolMaterialId", CutterMaterial)
            Params(1) = New SqlParameter("@StandardId", StandardId)

            QueryResult = DataBaseUtilities.ExecuteSql(SQLProcedures.SpeedFeedData.GetByToolMatId, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Params)

            Me.FillFromTable(QueryResult)

        End Sub
        ''' <summary>
        ''' The operation and cutter material only filter the query; of the four criteria, only the
        ''' material group is kept for defaulting.
        ''' </summary>
        Public Sub FillByMaterialGroup_Operation_ToolMaterial_Standard(ByVal MaterialGroupId As Guid, _
                                                                              ByVal OperationId As Guid, _
                                                                                ByVal CutterMaterialId As Guid, _
                                                                         ByVal StandardId As Guid)

            Me.m_MaterialClassId = New Guid()
            Me.m_MaterialConditionId = New Guid()
            Me.m_MaterialGroupId = MaterialGroupId

            Me.WaitForFill()
            Me.Clear()

            Dim QueryResult As Object

            Dim Params(3) As SqlParameter
            Params(0) = New SqlParameter("@MaterialGroupId", MaterialGroupId)
            Params(1) = New SqlParameter("@OperationId", OperationId)
            Params(2) = New SqlParameter("@ToolMaterialId", CutterMaterialId)
            Params(3) = New SqlParameter("@StandardId", StandardId)

            QueryResult = DataBaseUtilities.ExecuteSql(SQLProcedures.SpeedFeedData.GetByOpId_ToolMatId_MatGrpId, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Params)

            Me.FillFromTable(QueryResult)

        End Sub
        ''' <summary>
        ''' This fill and FillByClass_Condition_Standard are the only ones that store class and
        ''' condition. With both set, DatabaseAddItem looks up a part material group through
        ''' SpeedFeedUtilities for new rows that have none.
        ''' </summary>
        Public Sub FillByClass_Condition_Operation_ToolMaterial_Standard(ByVal ClassId As Guid, _
                                                                         ByVal ConditionId As Guid, _
                                                                         ByVal OperationId As Guid, _
                                                                         ByVal CutterMaterialId As Guid, _
                                                                         ByVal StandardId As Guid)

            Me.m_MaterialClassId = ClassId
            Me.m_MaterialConditionId = ConditionId
            Me.m_MaterialGroupId = New Guid()

            Me.WaitForFill()
            Me.Clear()

            Dim QueryResult As Object

            ' Five parameters, indices 0 to 4, in the order the SQL text expects.
            Dim Params(4) As SqlParameter
            Params(0) = New SqlParameter("@ClassId", ClassId)
            Params(1) = New SqlParameter("@ConditionId", ConditionId)
            Params(2) = New SqlParameter("@OperationId", OperationId)
            Params(3) = New SqlParameter("@ToolMaterialId", CutterMaterialId)
            Params(4) = New SqlParameter("@StandardId", StandardId)

            QueryResult = DataBaseUtilities.ExecuteSql(SQLProcedures.SpeedFeedData.GetByOpId_ToolMatId_ClassId_CondId, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Params)

            Me.FillFromTable(QueryResult)

        End Sub
        ''' <summary>
        ''' Same class and condition defaulting as the five-criteria fill, without the operation or
        ''' cutter material filters.
        ''' </summary>
        Public Sub FillByClass_Condition_Standard(ByVal ClassId As Guid, _
                                                  ByVal ConditionId As Guid, _
                                                  ByVal StandardId As Guid)

            Me.m_MaterialClassId = ClassId
            Me.m_MaterialConditionId = ConditionId
            Me.m_MaterialGroupId = New Guid()

            Me.WaitForFill()
            Me.Clear()

            Dim QueryResult As Object

            Dim Params(2) As SqlParameter
            Params(0) = New SqlParameter("@ClassId", ClassId)
            Params(1) = New SqlParameter("@ConditionId", ConditionId)
            Params(2) = New SqlParameter("@StandardId", StandardId)

            QueryResult = DataBaseUtilities.ExecuteSql(SQLProcedures.SpeedFeedData.GetByClassId_CondId, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Params)

            Me.FillFromTable(QueryResult)

        End Sub
        ''' <summary>
        ''' Operation and cutter material only filter the query, so all three criteria fields are
        ''' reset.
        ''' </summary>
        Public Sub FillByOperation_CutterMaterial_Standard(ByVal OperationId As Guid, _
                             ByVal CutterMaterialId As Guid, _
                             ByVal StandardId As Guid)

            Me.m_MaterialClassId = New Guid()
            Me.m_MaterialConditionId = New Guid()
            Me.m_MaterialGroupId = New Guid()

            Me.WaitForFill()
            Me.Clear()

            Dim QueryResult As Object

            Dim Params(2) As SqlParameter
            Params(0) = New SqlParameter("@OperationId", OperationId)
            Params(1) = New SqlParameter("@ToolMaterialId", CutterMaterialId)
            Params(2) = New SqlParameter("@StandardId", StandardId)

            QueryResult = DataBaseUtilities.ExecuteSql(SQLProcedures.SpeedFeedData.GetByOpId_ToolMatId, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Params)

            Me.FillFromTable(QueryResult)

        End Sub
        ''' <summary>
        ''' Only the material group is remembered; the operation only filters the query.
        ''' </summary>
        Public Sub FillByOperation_MaterialGroup_Standard(ByVal OperationId As Guid, _
                                                          ByVal MaterialGroupId As Guid, _
                                               ByVal StandardId As Guid)

            Me.m_MaterialClassId = New Guid()
            Me.m_MaterialConditionId = New Guid()
            Me.m_MaterialGroupId = MaterialGroupId

            Me.WaitForFill()
            Me.Clear()

            Dim QueryResult As Object

            Dim Params(2) As SqlParameter
            Params(0) = New SqlParameter("@OperationId", OperationId)
            Params(1) = New SqlParameter("@MaterialGroupId", MaterialGroupId)
            Params(2) = New SqlParameter("@StandardId", StandardId)

            QueryResult = DataBaseUtilities.ExecuteSql(SQLProcedures.SpeedFeedData.GetByOpId_MatGrpId, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Params)

            Me.FillFromTable(QueryResult)

        End Sub
        ''' <summary>
        ''' Operation and standard filter; no material default is kept for later additions.
        ''' </summary>
        Public Sub FillByOperation_Standard(ByVal OperationId As Guid, ByVal StandardId As Guid)

            Me.m_MaterialClassId = New Guid()
            Me.m_MaterialConditionId = New Guid()
            Me.m_MaterialGroupId = New Guid()

            Me.WaitForFill()
            Me.Clear()

            Dim QueryResult As Object

            Dim Params(1) As SqlParameter
            Params(0) = New SqlParameter("@OperationId", OperationId)
            Params(1) = New SqlParameter("@StandardId", StandardId)

            QueryResult = DataBaseUtilities.ExecuteSql(SQLProcedures.SpeedFeedData.GetByOpId, CommandType.Text, _
                                                 DataBaseUtilities.SQLType.ExecuteQuery, Params)

            Me.FillFromTable(QueryResult)

        End Sub
        ''' <summary>
        ''' Keeps the group so that new rows without one inherit it in DatabaseAddItem.
        ''' </summary>
        Public Sub FillByMaterialGroup_Standard(ByVal MaterialGroupId As Guid, ByVal StandardId As Guid)

            Me.m_MaterialClassId = New Guid()
            Me.m_MaterialConditionId = New Guid()
            Me.m_MaterialGroupId = MaterialGroupId

            Me.WaitForFill()
            Me.Clear()

            Dim QueryResult As Object

            Dim Params(1) As SqlParameter
            Params(0) = New SqlParameter("@MaterialGroupId", MaterialGroupId)
            Params(1) = New SqlParameter("@StandardId", StandardId)

            QueryResult = DataBaseUtilities.ExecuteSql(SQLProcedures.SpeedFeedData.GetByMatGrpId, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Params)

            Me.FillFromTable(QueryResult)

        End Sub

        ''' <summary>
        ''' Loads every row for one standard; no material default is kept.
        ''' </summary>
        Public Sub FillByStandard(ByVal StandardId As Guid)

            Me.m_MaterialClassId = New Guid()
            Me.m_MaterialConditionId = New Guid()
            Me.m_MaterialGroupId = New Guid()

            Me.WaitForFill()
            Me.Clear()

            Dim QueryResult As Object

            Dim Params(0) As SqlParameter
            Params(0) = New SqlParameter("@StandardId", StandardId)

            QueryResult = DataBaseUtilities.ExecuteSql(SQLProcedures.SpeedFeedData.GetAllByStandard, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Params)

            Me.FillFromTable(QueryResult)

        End Sub
        Public Overloads Sub Fill(ByVal SpeedFeedDataId As Guid)

            Me.m_MaterialClassId = New Guid()
            Me.m_MaterialConditionId = New Guid()
            Me.m_MaterialGroupId = New Guid()

            Me.WaitForFill()
            Me.Clear()

            Dim QueryResult As Object

            Dim Params(0) As SqlParameter
            Params(0) = New SqlParameter("@Id", SpeedFeedDataId)

            QueryResult = DataBaseUtilities.ExecuteSql(SQLProcedures.SpeedFeedData.GetById, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Params)

            Me.FillFromTable(QueryResult)

        End Sub
        ''' <summary>
        ''' Overrides the base Fill with no filter. Nothing is passed as the parameter array.
        ''' </summary>
        Public Overrides Sub Fill()

            Me.m_MaterialClassId = New Guid()
            Me.m_MaterialConditionId = New Guid()
            Me.m_MaterialGroupId = New Guid()

            Me.WaitForFill()
            Me.Clear()

            Dim QueryResult As Object
            QueryResult = DataBaseUtilities.ExecuteSql(SQLProcedures.SpeedFeedData.GetAll, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Nothing)

            Me.FillFromTable(QueryResult)

        End Sub
        ''' <summary>
        ''' The empty Guid after any fill other than the two class and condition fills.
        ''' </summary>
        Public ReadOnly Property MaterialClassId() As Guid
            Get
                Return Me.m_MaterialClassId
            End Get
        End Property
        Public ReadOnly Property MaterialConditionId() As Guid
            Get
                Return Me.m_MaterialConditionId
            End Get
        End Property
        ''' <summary>
        ''' Set by the fills that take a material group; DatabaseAddItem reads it as the fallback
        ''' default.
        ''' </summary>
        Public ReadOnly Property MaterialGroupId() As Guid
            Get
                Return Me.m_MaterialGroupId
            End Get
        End Property
#End Region

#Region "Database"
        ''' <summary>
        ''' Example: after FillByClass_Condition_Standard, an item added with no group gets the
        ''' lookup result; after FillByMaterialGroup_Standard, it gets that group; after
        ''' FillByStandard, it keeps the empty Guid.
        ''' </summary>
        Protected Overrides Sub DatabaseAddItem(ByVal obj As DataObjectBase)

            'look up the part material group with the usage of the class id and condition id
            'if the class was not found, keep the original material group id
            Dim MatClsId As Guid
            Dim item As SpeedFeedData = CType(obj, SpeedFeedData)
            Dim SFUtils As New SpeedFeedUtilities()
            MatClsId = New Guid()
            Dim eGuid As Guid = New Guid()

            ' The lookup runs only when the item has no group and both class and condition are
            ' set. An empty lookup result leaves the item unchanged, so the fallback below can
            ' still apply.
            If (item.PartMaterialGroupId.Equals(eGuid) = True) Then
                If (MaterialClassId.Equals(eGuid) = False) Then
                    If (MaterialConditionId.Equals(eGuid) = False) Then
                        MatClsId = SFUtils.GetPartMaterialGroupId(MaterialClassId, MaterialConditionId, item.StandardId)
                        If (MatClsId.Equals(eGuid) = False) Then
                            item.PartMaterialGroupId = MatClsId
                        End If
                    End If
                End If
            End If

            ' If the group is still empty, the group remembered from the last fill is used. If
            ' that is empty too, the row is inserted with the empty Guid.
            If (item.PartMaterialGroupId.Equals(eGuid) = True) Then
                If (m_MaterialGroupId.Equals(eGuid) = False) Then
                    item.PartMaterialGroupId = m_MaterialGroupId
                End If
            End If

            ' GetAddParameters reads the item after the defaulting above, so the chosen group is
            ' what gets inserted.
            DataBaseUtilities.ExecuteSql(SQLProcedures.SpeedFeedData.Add, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, Me.GetAddParameters(obj))
        End Sub
        ''' <summary>
        ''' Only the Id is sent; see GetDeleteParameters.
        ''' </summary>
        Protected Overrides Sub DatabaseDeleteItem(ByVal obj As DataObjectBase)

            DataBaseUtilities.ExecuteSql(SQLProcedures.SpeedFeedData.Delete, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, Me.GetDeleteParameters(obj))

        End Sub
        Protected Overrides Sub DatabaseUpdateItem(ByVal obj As DataObjectBase)

            DataBaseUtilities.ExecuteSql(SQLProcedures.SpeedFeedData.Update, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, Me.GetUpdateParameters(obj))

        End Sub
        Protected Overrides Function GetAddParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim Val As String
            Dim o As SpeedFeedData = CType(obj, SpeedFeedData)

            Dim Params(14) As SqlParameter
            Params(0) = New SqlParameter("@Id", o.Id)
            Params(1) = New SqlParameter("@PartMaterialGroupId", o.PartMaterialGroupId)
            Params(2) = New SqlParameter("@OperationId", o.OperationId)
            Params(3) = New SqlParameter("@CutterMaterialId", o.CutterMaterialId)
            Params(4) = New SqlParameter("@CutDepthInch", o.ToolDiameterInch)
            Params(5) = New SqlParameter("@CutDepthMetric", o.ToolDiameterMetric)
            Params(6) = New SqlParameter("@CutDepthRadialInch", o.CutDepthInch)
            Params(7) = New SqlParameter("@CutDepthRadialMetric", o.CutDepthMetric)
            Params(8) = New SqlParameter("@Speed", o.Speed)
            Params(9) = New SqlParameter("@Feed", o.Feed)
            Params(10) = New SqlParameter("@UnitPower", o.UnitPower)
            ' Nothing becomes an empty string, so @Note always carries a string value instead of a
            ' null reference.
            If (o.Note Is Nothing = True OrElse o.Note.Equals(String.Empty) = True) Then
                Val = ""
            Else
                Val = o.Note
            End If
            Params(11) = New SqlParameter("@Note", Val)
            Params(12) = New SqlParameter("@StandardId", o.StandardId)
            Params(13) = New SqlParameter("@SpeedMetric", o.SpeedMetric)
            Params(14) = New SqlParameter("@FeedMetric", o.FeedMetric)
            Return Params
        End Function
        ''' <summary>
        ''' Same fifteen parameters and column pairing as GetAddParameters. A change here must be
        ''' matched there and in Internal_FillFromTable.
        ''' </summary>
        Protected Overrides Function GetUpdateParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim Val As String
            Dim o As SpeedFeedData = CType(obj, SpeedFeedData)

            Dim Params(14) As SqlParameter
            Params(0) = New SqlParameter("@Id", o.Id)
            Params(1) = New SqlParameter("@PartMaterialGroupId", o.PartMaterialGroupId)
            Params(2) = New SqlParameter("@OperationId", o.OperationId)
            Params(3) = New SqlParameter("@CutterMaterialId", o.CutterMaterialId)
            Params(4) = New SqlParameter("@CutDepthInch", o.ToolDiameterInch)
            Params(5) = New SqlParameter("@CutDepthMetric", o.ToolDiameterMetric)
            Params(6) = New SqlParameter("@CutDepthRadialInch", o.CutDepthInch)
            Params(7) = New SqlParameter("@CutDepthRadialMetric", o.CutDepthMetric)
            Params(8) = New SqlParameter("@Speed", o.Speed)
            Params(9) = New SqlParameter("@Feed", o.Feed)
            Params(10) = New SqlParameter("@UnitPower", o.UnitPower)
            If (o.Note Is Nothing = True OrElse o.Note.Equals(String.Empty) = True) Then
                Val = ""
            Else
                Val = o.Note
            End If
            Params(11) = New SqlParameter("@Note", Val)
            Params(12) = New SqlParameter("@StandardId", o.StandardId)
            Params(13) = New SqlParameter("@SpeedMetric", o.SpeedMetric)
            Params(14) = New SqlParameter("@FeedMetric", o.FeedMetric)
            Return Params

        End Function
        ''' <summary>
        ''' One parameter; the row is identified by Id alone.
        ''' </summary>
        Protected Overrides Function GetDeleteParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim o As SpeedFeedData = CType(obj, SpeedFeedData)

            Dim Params(0) As SqlParameter
            Params(0) = New SqlParameter("@Id", o.Id)
            Return Params
        End Function
#End Region

#Region "Functional Calculations / Interface"
        ''' <summary>
        ''' Runs on the caller's thread or on a new thread, as chosen in FillFromTable, so the begin
        ''' and complete events and all list changes happen on that thread.
        ''' </summary>
        Private Sub Internal_FillFromTable()

            If (Me.m_ThreadParamTable Is Nothing = True) Then
                Exit Sub
            End If

            MyBase.RaiseEvent_OnBeginFill()

            ' BeginUpdate and EndUpdate bracket the whole loop, which loads every row between
            ' them.
            Me.BeginUpdate()

            Dim tb As DataTable = CType(m_ThreadParamTable, DataTable)

            ' Column ordinals are found once by name, not per row. A missing column gives -1, and
            ' row.Item(-1) then throws.
            Dim _Id As Integer = tb.Columns.IndexOf("_Id")
            Dim _PartGroupId As Integer = tb.Columns.IndexOf("_PartMaterialGroupId")
            Dim _OperationId As Integer = tb.Columns.IndexOf("_OperationId")
            Dim _CutterMaterialId As Integer = tb.Columns.IndexOf("_CutterMaterialId")
            Dim _CutDepthInch As Integer = tb.Columns.IndexOf("_CutDepthInch")
            Dim _CutDepthMetric As Integer = tb.Columns.IndexOf("_CutDepthMetric")
            Dim _CutDepthRadialInch As Integer = tb.Columns.IndexOf("_CutDepthRadialInch")
            Dim _CutDepthRadialMetric As Integer = tb.Columns.IndexOf("_CutDepthRadialMetric")
            Dim _Speed As Integer = tb.Columns.IndexOf("_Speed")
            Dim _Feed As Integer = tb.Columns.IndexOf("_Feed")
            Dim _UnitPower As Integer = tb.Columns.IndexOf("_UnitPower")
            Dim _Note As Integer = tb.Columns.IndexOf("_Note")
            Dim _StandarId As Integer = tb.Columns.IndexOf("_StandardId")
            Dim _SpeedMetric As Integer = tb.Columns.IndexOf("_SpeedMetric")
            Dim _FeedMetric As Integer = tb.Columns.IndexOf("_FeedMetric")

            ' Each cast expects a non-null value. A DBNull in any read column makes the cast
            ' throw, and the load ends before EndUpdate and OnFillComplete are reached.
            For Each row As DataRow In tb.Rows

                Dim tmp As New SpeedFeedData()

                With tmp
                    .Id = CType(row.Item(_Id), Guid)

                    .PartMaterialGroupId = CType(row.Item(_PartGroupId), Guid)

                    .OperationId = CType(row.Item(_OperationId), Guid)

                    .CutterMaterialId = CType(row.Item(_CutterMaterialId), Guid)

                    .ToolDiameterInch = Convert.ToDouble(CDec(row.Item(_CutDepthInch)))
                    .ToolDiameterMetric = Convert.ToDouble(CDec(row.Item(_CutDepthMetric)))

                    .CutDepthInch = Convert.ToDouble(CDec(row.Item(_CutDepthRadialInch)))
                    .CutDepthMetric = Convert.ToDouble(CDec(row.Item(_CutDepthRadialMetric)))

                    .Speed = CType(row.Item(_Speed), Int32)

                    .Feed = Convert.ToDouble(CDec(row.Item(_Feed)))
                    .UnitPower = CType(row.Item(_UnitPower), Int32)
                    .Note = CType(row.Item(_Note), String)

                    .StandardId = CType(row.Item(_StandarId), Guid)

                    .SpeedMetric = CType(row.Item(_SpeedMetric), Int32)

                    .FeedMetric = Convert.ToDouble(CDec(row.Item(_FeedMetric)))

                End With

                ' The item is added first so its Parent is set. It is then marked Unchanged inside
                ' BeginEdit and EndEdit, so loaded rows are not left in whatever state the
                ' constructor or Add gave them.
                Me.Add(tmp)

                tmp.BeginEdit()
                tmp.State = DataObjectBase.ObjectState.Unchanged
                tmp.EndEdit()

            Next

            ' The table is disposed after use, but m_ThreadParamTable still references it until
            ' the next FillFromTable.
            tb.Dispose()

            Me.EndUpdate()
            MyBase.RaiseEvent_OnFillComplete()
        End Sub
        ''' <summary>
        ''' Stores the table in the field first, because the thread entry point cannot take it as an
        ''' argument.
        ''' </summary>
        Private Sub FillFromTable(ByVal Table As Object)
            Me.m_ThreadParamTable = Table

            If (Me.Asynchronous) Then
                ' In asynchronous mode this returns at once and items arrive later. The thread is
                ' kept in m_FillThread, which is what the next Fill waits on through WaitForFill.
                Dim thread As New Threading.Thread(AddressOf Internal_FillFromTable)
                m_FillThread = thread
                thread.Start()
                Exit Sub
            Else
                Me.Internal_FillFromTable()
            End If
        End Sub
        ''' <summary>
        ''' Returns the closest match for the current input
        ''' </summary>
        ''' <param name="Diameter"></param>
        ''' <param name="CutDepth"></param>
        ''' <param name="Unit"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CalculationsGetAdjustSpeedFeedData(ByVal Diameter As Double, _
                                                     ByVal CutDepth As Double, _
                                                     ByVal Unit As DataBaseConstants.CalculationUnit) As SpeedFeedData
            ' Zero items gives Nothing, and one item is returned as is, not interpolated. Case 2
            ' has no body, so it falls out of the Select and interpolation continues. Three or
            ' more items throw.
            Select Case Me.Count
                Case 0
                    Return Nothing
                Case 1
                    Return Me.Item(0)
                Case 2
                Case Else
                    Throw New System.Exception("Collection cannot exceed two items")
            End Select

            'get the comparative values of the SpeedFeedData
            Dim CompCutDepth As String = String.Empty
            ' Unit picks which property names are read through property descriptors. The cut-depth
            ' name decides which property is interpolated on.
            Dim CompDiameter As String = String.Empty
            Select Case Unit
                Case DataBaseConstants.CalculationUnit.Inch
                    CompCutDepth = "CutDepthInch"
                    CompDiameter = "ToolDiameterInch"
                Case DataBaseConstants.CalculationUnit.Metric
                    CompCutDepth = "CutDepthMetric"
                    CompDiameter = "ToolDiameterMetric"
            End Select
            Dim pd As PropertyDescriptor = Nothing
            Dim cmp As Boolean = Nothing

            pd = Me.GetPropertyDescriptor(CompCutDepth)

            If (DataBaseUtilities.IsEqual(CDbl(pd.GetValue(Me.List(0))), 0) = False OrElse DataBaseUtilities.IsEqual(CDbl(pd.GetValue(Me.List(1))), 0) = False) Then
                cmp = False
            Else
                cmp = True
            End If

            ' cmp is True when IsEqual reports the two rows' cut depths as equal. In that case the
            ' rows differ by diameter, so the requested Diameter is placed between them; otherwise
            ' the requested CutDepth is.
            cmp = DataBaseUtilities.IsEqual(CDbl(pd.GetValue(Me.List(0))), CDbl(pd.GetValue(Me.List(1))))

            Dim CompProperty As String = ""
            Dim PropValue As Double = Nothing

            Dim lowerValue As Double = Nothing, upperValue As Double = Nothing
            Dim lowerCutDepth As Double = Nothing, upperCutDepth As Double = Nothing
            Dim lowerDiameter As Double = Nothing, upperDiameter As Double = Nothing
            Dim lowerSpeed As Double = Nothing, upperSpeed As Double = Nothing
            Dim lowerFeed As Double = Nothing, upperFeed As Double = Nothing
            Dim lowerPower As Double = Nothing, upperPower As Double = Nothing

            If (cmp = True) Then
                'if the cut depths are the same, the diameter is used for the compare
                CompProperty = CompDiameter
                PropValue = Diameter
            Else
                CompProperty = CompCutDepth
                PropValue = CutDepth
            End If

            pd = Me.GetPropertyDescriptor(CompProperty)

            ' Item(0) is taken as the lower bracket and Item(1) as the upper, matching the
            ' ascending order CalculationGetClosestMatchOnCutDepth returns. UnitPower has no
            ' metric variant, so both units read the same field.
            Select Case Unit
                Case DataBaseConstants.CalculationUnit.Inch
                    lowerSpeed = Me.Item(0).Speed
                    upperSpeed = Me.Item(1).Speed
                    lowerFeed = Me.Item(0).Feed
                    upperFeed = Me.Item(1).Feed
                    lowerValue = CDbl(pd.GetValue(Me.List(0)))
                    upperValue = CDbl(pd.GetValue(Me.List(1)))
                    lowerDiameter = Me.Item(0).ToolDiameterInch
                    upperDiameter = Me.Item(1).ToolDiameterInch
                    lowerCutDepth = Me.Item(0).CutDepthInch
                    upperCutDepth = Me.Item(1).CutDepthInch
                    lowerPower = Me.Item(0).UnitPower
                    upperPower = Me.Item(1).UnitPower
                Case DataBaseConstants.CalculationUnit.Metric
                    lowerSpeed = Me.Item(0).SpeedMetric
                    upperSpeed = Me.Item(1).SpeedMetric
                    lowerFeed = Me.Item(0).FeedMetric
                    upperFeed = Me.Item(1).FeedMetric
                    lowerValue = CDbl(pd.GetValue(Me.List(0)))
                    upperValue = CDbl(pd.GetValue(Me.List(1)))
                    lowerDiameter = Me.Item(0).ToolDiameterMetric
                    upperDiameter = Me.Item(1).ToolDiameterMetric
                    lowerCutDepth = Me.Item(0).CutDepthMetric
                    upperCutDepth = Me.Item(1).CutDepthMetric
                    lowerPower = Me.Item(0).UnitPower
                    upperPower = Me.Item(1).UnitPower
            End Select

            ' Example: diameters 10 and 20, Diameter 14. Then diff is 10, PropValue becomes 14 -
            ' 10 = 4, useLower is True, and Factor is 4 / 10 = 0.4. Speeds 100 and 200 then give
            ' 100 + 0.4 × 100 = 140.
            Dim diff As Double = Math.Abs(upperValue - lowerValue)
            Dim useLower As Boolean
            ' The offset is taken from whichever row holds the smaller value. If both values are
            ' equal, neither branch runs, useLower stays False and PropValue keeps its full value.
            If (upperValue < lowerValue) Then
                PropValue -= upperValue
                useLower = False
            End If
            If (lowerValue < upperValue) Then
                PropValue -= lowerValue
                useLower = True
            End If

            Dim Factor As Double
            ' Dividing the smaller number by the larger keeps Factor at or below 1. A Factor of 1
            ' or more is then reduced by 1.
            If (DataBaseUtilities.IsLess(diff, PropValue)) Then
                Factor = diff / PropValue
            Else
                Factor = PropValue / diff
            End If

            If (DataBaseUtilities.IsGreaterEqual(Factor, 1)) Then
                Factor -= 1
            End If

            ' Every field is interpolated with the same Factor and direction, so cut depth,
            ' diameter, power, speed and feed move together.
            Dim newCutDepth As Double = Me.GetWaitedNumber(lowerCutDepth, upperCutDepth, Factor, useLower)
            Dim newDiameter As Double = Me.GetWaitedNumber(lowerDiameter, upperDiameter, Factor, useLower)
            Dim newPower As Double = Me.GetWaitedNumber(lowerPower, upperPower, Factor, useLower)
            Dim newSpeed As Double = Me.GetWaitedNumber(lowerSpeed, upperSpeed, Factor, useLower)

            Dim newFeed As Double = Me.GetWaitedNumber(lowerFeed, upperFeed, Factor, useLower)

            Dim returnData As New SpeedFeedData

            ' Only the requested unit's fields are set. The other unit's depth and diameter are
            ' -1, and its speed and feed keep whatever SpeedFeedData starts with.
            Select Case Unit
                Case DataBaseConstants.CalculationUnit.Inch
                    returnData.CutDepthMetric = -1
                    returnData.ToolDiameterMetric = -1
                    returnData.CutDepthInch = newCutDepth
                    returnData.ToolDiameterInch = newDiameter
                    returnData.Speed = CInt(newSpeed)
                    returnData.Feed = newFeed
                Case DataBaseConstants.CalculationUnit.Metric
                    returnData.CutDepthMetric = newCutDepth
                    returnData.ToolDiameterMetric = newDiameter
                    returnData.CutDepthInch = -1
                    returnData.ToolDiameterInch = -1
                    returnData.SpeedMetric = CInt(newSpeed)
                    returnData.FeedMetric = newFeed
            End Select

            ' CInt rounds to the nearest integer, with halves going to the even neighbour.
            returnData.UnitPower = CInt(newPower)

            Return returnData

        End Function
        ''' <summary>
        ''' Moves Factor of the gap away from NLow when UseLow is set, or back from NHigh otherwise,
        ''' toward the other number, whichever of the two is larger. Example: NLow 200, NHigh 100,
        ''' Factor 0.25, UseLow True gives 200 - 25 = 175.
        ''' </summary>
        Private Function GetWaitedNumber(ByVal NLow As Double, ByVal NHigh As Double, ByVal Factor As Double, ByVal UseLow As Boolean) As Double
            Dim result As Double = Math.Abs(NHigh - NLow)
            result = result * Factor

            If (DataBaseUtilities.IsGreater(NLow, NHigh) = True) Then
                If (UseLow = True) Then
                    Return NLow - result
                Else
                    Return NHigh + result
                End If
            Else
                If (UseLow = True) Then
                    Return NLow + result
                Else
                    Return NHigh - result
                End If
            End If

        End Function
        ''' <summary>
        ''' Returns a speedfeedcollection with the closest value to requested value
        ''' </summary>
        ''' <param name="Unit"></param>
        ''' <param name="CutDepth"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CalculationGetClosestMatchOnCutDepth(ByVal Unit As DataBaseConstants.CalculationUnit, ByVal CutDepth As Double) As SpeedFeedDatas
            ' The result has one or two rows. When two, the first is the nearest value below
            ' CutDepth and the second the nearest above it, so interpolation can lie between them.
            Dim pd As PropertyDescriptor = Nothing
            Dim Val As String = ""

            'get the values
            Select Case Unit
                Case DataBaseConstants.CalculationUnit.Inch
                    Val = "CutDepthInch"
                Case DataBaseConstants.CalculationUnit.Metric
                    Val = "CutDepthMetric"
            End Select

            pd = Nothing
            pd = Me.GetPropertyDescriptor(Val)

            ' Zero or one item returns this same collection, not a copy.
            If (Me.Count <= 1) Then
                Return Me
            End If

            Dim SrcList As New SpeedFeedDatas()
            Dim DestList As New SpeedFeedDatas()
            ' The check for an equal value, the first and last checks and both bracket loops below
            ' all depend on Me.List being in ascending order of the chosen property.
            Me.ApplySort(pd, ListSortDirection.Ascending)
            Dim retValue As Object

            'first, check if there is an identical value

            For j As Integer = 0 To Me.List.Count - 1
                retValue = pd.GetValue(Me.List.Item(j))
                If (DataBaseUtilities.IsEqual(CDbl(retValue), CutDepth) = True) Then
                    SrcList.Add(CType(Me.List.Item(j), SpeedFeedData))
                    Return SrcList
                End If
            Next

            retValue = pd.GetValue(Me.List.Item(Me.List.Count - 1))

            'second check if the highest value is lower as the cutdepth

            If (DataBaseUtilities.IsGreaterEqual(CutDepth, CDbl(retValue)) = True) Then
                SrcList.Add(CType(Me.List.Item(Me.List.Count - 1), SpeedFeedData))
                Return SrcList
            End If

            retValue = pd.GetValue(Me.List.Item(0))

            'check it the smallest (first) value is greater as the cutdepth
            If (DataBaseUtilities.IsLessEqual(CutDepth, CDbl(retValue)) = True) Then
                SrcList.Add(CType(Me.List.Item(0), SpeedFeedData))
                Return SrcList
            End If

            'check for lower value which is close to cutdepth
            Dim i As Integer = 0
            ' Example: depths 1, 2 and 4 with CutDepth 3. This loop stops at 4 and adds 2; the
            ' reverse loop stops at 2 and adds 4, giving [2, 4].
            For i = 0 To Me.List.Count - 1
                retValue = pd.GetValue(Me.List.Item(i))
                If (DataBaseUtilities.IsGreater(CDbl(retValue), CutDepth) = True) Then
                    ' i is at least 1 here, because the earlier check has already returned unless
                    ' the first value is below CutDepth.
                    SrcList.Add(CType(Me.List.Item(i - 1), SpeedFeedData))
                    Exit For
                End If
            Next

            'lookup the higher value in the list
            For i = Me.List.Count - 1 To 0 Step -1
                retValue = pd.GetValue(Me.List.Item(i))
                If (DataBaseUtilities.IsLess(CDbl(retValue), CutDepth) = True) Then
                    ' i is at most Count - 2 here, because the last value is known to be above
                    ' CutDepth.
                    SrcList.Add(CType(Me.List.Item(i + 1), SpeedFeedData))
                    Exit For
                End If
            Next

            Return SrcList
        End Function
        ''' <summary>
        ''' Returns the rows whose diameter, within the Compare direction, is nearest to
        ''' CompareValue; all rows tied at that distance are kept. Example: diameters 6, 8 and 10,
        ''' CompareValue 7, GreaterEqual. The filter keeps 8 and 10, the smallest distance is 1, and
        ''' the result is [8].
        ''' </summary>
        Public Function CalculationGetClosestMatchOnDiameter(ByVal Unit As DataBaseConstants.CalculationUnit, _
                                                             ByVal CompareValue As Double, _
                                                             ByVal Compare As DataBaseConstants.CalculationCompareStyle) As SpeedFeedDatas
            Dim Val As String = ""
            Dim tmpSmallest As Double
            Dim isFirst As Boolean
            'get the values
            Select Case Unit
                Case DataBaseConstants.CalculationUnit.Inch
                    Val = "ToolDiameterInch"
                Case DataBaseConstants.CalculationUnit.Metric
                    Val = "ToolDiameterMetric"
            End Select

            Dim pd As PropertyDescriptor = Nothing
            pd = Me.GetPropertyDescriptor(Val)

            Dim rs As New SpeedFeedDatas()

            Dim retValue As Object

            ' Rows are kept here only while their diameter is zero. The first non-zero diameter
            ' clears rs and stops, so zero-diameter rows survive this loop only when every row has
            ' a zero diameter.
            For i As Integer = 0 To Me.List.Count - 1
                retValue = pd.GetValue(Me.List.Item(i))
                If (DataBaseUtilities.IsEqual(CDbl(retValue), 0) = True) Then
                    rs.Add(DirectCast(Me.List.Item(i), SpeedFeedData))
                Else
                    rs.Clear()
                    Exit For
                End If
            Next

            ' Items meeting the comparison are appended to rs. A Compare value other than these
            ' two adds nothing.
            Select Case Compare
                Case DataBaseConstants.CalculationCompareStyle.GreaterEqual
                    For i As Integer = 0 To Me.List.Count - 1
                        retValue = pd.GetValue(Me.List.Item(i))
                        If (DataBaseUtilities.IsGreaterEqual(CDbl(retValue), CompareValue) = True) Then
                            rs.Add(DirectCast(Me.List.Item(i), SpeedFeedData))
                        End If
                    Next
                Case DataBaseConstants.CalculationCompareStyle.LessEqual
                    For i As Integer = 0 To Me.List.Count - 1
                        retValue = pd.GetValue(Me.List.Item(i))
                        If (DataBaseUtilities.IsLessEqual(CDbl(retValue), CompareValue) = True) Then
                            rs.Add(DirectCast(Me.List.Item(i), SpeedFeedData))
                        End If
                    Next
            End Select

            isFirst = True

            ' Finds the smallest absolute distance to CompareValue among the collected rows,
            ' starting from the first row's distance.
            For i As Integer = 0 To rs.List.Count - 1
                retValue = pd.GetValue(rs.List.Item(i))

                'get the smallest value of the compare values to find closes
                If (isFirst = True) Then
                    tmpSmallest = Math.Abs(CDbl(retValue) - CompareValue)
                    isFirst = False
                End If

                If (DataBaseUtilities.IsLessEqual(Math.Abs(CDbl(retValue) - CompareValue), tmpSmallest) = True) Then
                    tmpSmallest = Math.Abs(CDbl(retValue) - CompareValue)
                End If
            Next

            ' Iterates backward so RemoveAt does not shift items not yet visited. Rows farther
            ' than the minimum distance are dropped.
            For i As Integer = rs.List.Count - 1 To 0 Step -1
                retValue = pd.GetValue(rs.List.Item(i))
                isFirst = True
                If (DataBaseUtilities.IsGreater(Math.Abs(CDbl(retValue) - CompareValue), tmpSmallest) = True) Then
                    rs.List.RemoveAt(i)
                End If
            Next

            'return nothing if no match was found
            If (rs.Count = 0) Then
                ' Callers get Nothing, never an empty collection, when no diameter meets the
                ' comparison.
                rs = Nothing
            End If

            Return rs
        End Function
#End Region

#Region "Collection Base Code"
        ''' <summary>
        ''' Sets Parent before adding, so every item placed through Add or Insert points back to
        ''' this collection.
        ''' </summary>
        Public Overloads Sub Add(ByVal SpeedFeedData As SpeedFeedData)
            SpeedFeedData.Parent = Me

            List.Add(SpeedFeedData)
        End Sub
        Public Overloads Function Contains(ByVal SpeedFeedData As SpeedFeedData) As Boolean
            Return List.Contains(SpeedFeedData)
        End Function
        Public Overloads Function IndexOf(ByVal SpeedFeedData As SpeedFeedData) As Integer
            Return List.IndexOf(SpeedFeedData)
        End Function
        Public Overloads Sub Insert(ByVal index As Integer, ByVal SpeedFeedData As SpeedFeedData)
            SpeedFeedData.Parent = Me

            List.Insert(index, SpeedFeedData)
        End Sub
        ''' <summary>
        ''' Unlike Add and Insert, the setter does not assign Parent on the incoming object.
        ''' </summary>
        Default Public Overloads Property Item(ByVal index As Integer) As SpeedFeedData
            Get
                Return CType(List.Item(index), SpeedFeedData)
            End Get
            Set(ByVal Value As SpeedFeedData)
                List.Item(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' The getter calls Find twice and throws the shared message string if no row has this Id.
        ''' </summary>
        Default Public Overloads Property Item(ByVal Id As Guid) As SpeedFeedData
            Get
                Dim result As SpeedFeedData
                result = Me.Find(Id)
                If (result Is Nothing) Then
                    Throw New System.Exception(Globals.Strings("String17"))
                End If
                Return Me.Find(Id)
            End Get
            Set(ByVal Value As SpeedFeedData)
                ' Any failure, including an Id that Find cannot locate, is rethrown as the same
                ' message, so the original exception is not passed on.
                Try
                    Item(IndexOf(Me.Find(Id))) = Value
                Catch ex As System.Exception
                    Throw New System.Exception(Globals.Strings("String17"))
                End Try
            End Set
        End Property
        ''' <summary>
        ''' Linear scan; returns the first item whose Id matches, or Nothing.
        ''' </summary>
        Public Function Find(ByVal ID As Guid) As SpeedFeedData
            Dim val As SpeedFeedData
            For Each val In Me
                If (val.Id.Equals(ID) = True) Then
                    Return val
                End If
            Next
            Return Nothing
        End Function
        Public Overloads Sub Remove(ByVal SpeedFeedData As SpeedFeedData)
            List.Remove(SpeedFeedData)
        End Sub
        ''' <summary>
        ''' Creates the item through the True constructor and adds it so Parent is set. It then
        ''' listens for CancelAddNew so an abandoned new row can be taken back out.
        ''' </summary>
        Protected Overrides Function BindingListAddNew() As [Object]
            Dim tmp As New SpeedFeedData(True)
            Me.Add(tmp)
            AddHandler tmp.CancelAddNew, AddressOf CancelAddNew
            Return tmp
        End Function
        ''' <summary>
        ''' Removes the item only when e.Remove is set. The handler is detached in either case, so
        ''' each added item is handled at most once.
        ''' </summary>
        Private Sub CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectBase.DataObjectCancelEventArgs)
            Dim tmp As SpeedFeedData
            tmp = CType(Sender, SpeedFeedData)
            If (e.Remove = True) Then
                List.Remove(tmp)
            End If
            RemoveHandler tmp.CancelAddNew, AddressOf CancelAddNew
        End Sub
#End Region

    End Class

End Namespace
