' Builds the SQL text for creating, deleting, updating and querying rows of tblSpeedFeedData,
' returning each statement as a string with named @ parameters rather than running it. Every
' SELECT returns the same fifteen columns under the same underscore-prefixed aliases in the same
' order, so one row-mapping routine can read the output of any of them. The query variants differ
' only in their WHERE clause (and, for two of them, a join to tblPartMaterialGroup), combining
' operation, cutter material, material group, class, condition and standard filters with AND. The
' caller must create the command, bind a value for every parameter named in the chosen text, and
' execute it; no method here keeps state or depends on another being called first.
Namespace SQLProcedures
''' <summary>
''' A stateless holder of Shared factory functions; each call builds a fresh StringBuilder, so calls
''' are independent and may happen in any order or from several threads at once.
''' </summary>
Friend Class SpeedFeedData
#Region "Snippet: SQLAddSpeedFeedData"
    'This is the script which add the SpeedFeedeData without the cutterMaterialProperty in the fldCutterMaterialProp.
    Friend Shared Function Add() As String
        ' AppendLine ends each fragment with a line break, and that break is the only separator
        ' between clauses such as the closing column list and VALUES, so a fragment switched to
        ' Append would need its own trailing space.
        Dim strSQLCmd As New Text.StringBuilder

        strSQLCmd.AppendLine("INSERT INTO tblSpeedFeedData")
        ' The column list and the VALUES list are matched by position, not by name: the fifteen
        ' columns here pair one for one with the fifteen parameters below, so adding, removing or
        ' reordering a column means making the same change in both lists.
        strSQLCmd.AppendLine("(fldpkID_tblSpeedFeedData,")
        strSQLCmd.AppendLine("fldfkOperationID_tblSpeedFeedData,")
        strSQLCmd.AppendLine("fldfkPartMaterialGroupID_tblSpeedFeedData,")
        strSQLCmd.AppendLine("fldfkCutterMaterialID_tblSpeedFeedData,")
        strSQLCmd.AppendLine("fldCutDepthInch_tblSpeedFeedData,")
        strSQLCmd.AppendLine("fldCutDepthMetric_tblSpeedFeedData,")
        strSQLCmd.AppendLine("fldCutDepthRadialInch_tblSpeedFeedData,")
        strSQLCmd.AppendLine("fldCutDepthRadialMetric_tblSpeedFeedData,")
        strSQLCmd.AppendLine("fldSpeed_tblSpeedFeedData,")
        strSQLCmd.AppendLine("fldFeed_tblSpeedFeedData,")
        strSQLCmd.AppendLine("fld_UnitPower,")
        strSQLCmd.AppendLine("fld_Note,")
        strSQLCmd.AppendLine("fldStandard_tblSpeedFeedData,")
        strSQLCmd.AppendLine("fldSpeedMetric_tblSpeedFeedData,")
        strSQLCmd.AppendLine("fldFeedMetric_tblSpeedFeedData)")
        strSQLCmd.AppendLine("VALUES")
        strSQLCmd.AppendLine("(")
        ' The key column is part of the insert, so the caller supplies the new row's key through
        ' @Id instead of reading one back after the insert.
        strSQLCmd.AppendLine("@Id,")
        strSQLCmd.AppendLine("@OperationId,")
        strSQLCmd.AppendLine("@PartMaterialGroupId,")
        strSQLCmd.AppendLine("@CutterMaterialId,")
        strSQLCmd.AppendLine("@CutDepthInch,")
        strSQLCmd.AppendLine("@CutDepthMetric,")
        strSQLCmd.AppendLine("@CutDepthRadialInch,")
        strSQLCmd.AppendLine("@CutDepthRadialMetric,")
        strSQLCmd.AppendLine("@Speed,")
        strSQLCmd.AppendLine("@Feed,")
        strSQLCmd.AppendLine("@UnitPower,")
        strSQLCmd.AppendLine("@Note,")
        strSQLCmd.AppendLine("@StandardId,")
        strSQLCmd.AppendLine("@SpeedMetric,")
        strSQLCmd.AppendLine("@FeedMetric")
        strSQLCmd.AppendLine(")")

        ' Only the statement text is returned; executing it and binding @Id through @FeedMetric
        ' happen in the caller, and a parameter left unbound makes the command fail when it is
        ' executed.
        Return strSQLCmd.ToString

    End Function
#End Region
#Region "Snippet: SQLDeleteSpeedFeedData"

    Friend Shared Function Delete() As String
        Dim strSQLCmd As New Text.StringBuilder

        strSQLCmd.AppendLine("Delete From tblSpeedFeedData")
        strSQLCmd.AppendLine("Where fldpkID_tblSpeedFeedData = @Id")

        Return strSQLCmd.ToString
    End Function
#End Region
#Region "Snippet: SQLGetAllSpeedFeedData"
    ''' <summary>
    ''' Returns every row of the table across all standards, with no parameters to bind, sorted by
    ''' operation id.
    ''' </summary>
    Friend Shared Function GetAll() As String
        Dim strSQLCmd As New Text.StringBuilder

        ' The underscore-prefixed aliases, not the column names, are the contract with the reading
        ' code, and they are repeated verbatim in every SELECT below, so renaming one means
        ' renaming it in every query.
        strSQLCmd.AppendLine("SELECT fldpkID_tblSpeedFeedData AS _Id,")
        strSQLCmd.AppendLine("fldfkPartMaterialGroupID_tblSpeedFeedData AS _PartMaterialGroupId,")
        strSQLCmd.AppendLine("fldfkOperationID_tblSpeedFeedData AS _OperationId,")
        strSQLCmd.AppendLine("fldfkCutterMaterialID_tblSpeedFeedData AS _CutterMaterialId,")
        strSQLCmd.AppendLine("fldCutDepthInch_tblSpeedFeedData AS _CutDepthInch,")
        strSQLCmd.AppendLine("fldCutDepthMetric_tblSpeedFeedData AS _CutDepthMetric,")
        strSQLCmd.AppendLine("fldCutDepthRadialInch_tblSpeedFeedData As _CutDepthRadialInch,")
        strSQLCmd.AppendLine("fldCutDepthRadialMetric_tblSpeedFeedData As _CutDepthRadialMetric,")
        strSQLCmd.AppendLine("fldSpeed_tblSpeedFeedData AS _Speed,")
        strSQLCmd.AppendLine("fldFeed_tblSpeedFeedData AS _Feed,")
        ' fld_UnitPower and fld_Note lack the table suffix the other columns carry, and here they
        ' are written with the table name in front; the result alias is the same either way.
        strSQLCmd.AppendLine("tblSpeedFeedData.fld_UnitPower As _UnitPower,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fld_Note AS _Note ,")
        strSQLCmd.AppendLine("fldStandard_tblSpeedFeedData as _StandardId,")
        strSQLCmd.AppendLine("fldSpeedMetric_tblSpeedFeedData AS _SpeedMetric,")
        strSQLCmd.AppendLine("fldFeedMetric_tblSpeedFeedData AS _FeedMetric")
        strSQLCmd.AppendLine("FROM tblSpeedFeedData")
        ' The sort references the select alias, which SQL allows in ORDER BY; rows sharing an
        ' operation id come back in no guaranteed order among themselves.
        strSQLCmd.AppendLine("ORDER BY _OperationId")
        Return strSQLCmd.ToString
    End Function
#End Region
#Region "Snippet: SQLGetSpeedFeedDataByStandard"

    Friend Shared Function GetAllByStandard() As String
        Dim strSQLCmd As New Text.StringBuilder
        strSQLCmd.AppendLine("SELECT fldpkID_tblSpeedFeedData AS _Id,")
        strSQLCmd.AppendLine("fldfkPartMaterialGroupID_tblSpeedFeedData AS _PartMaterialGroupId,")
        strSQLCmd.AppendLine("fldfkOperationID_tblSpeedFeedData AS _OperationId,")
        strSQLCmd.AppendLine("fldfkCutterMaterialID_tblSpeedFeedData AS _CutterMaterialId,")
        strSQLCmd.AppendLine("fldCutDepthInch_tblSpeedFeedData AS _CutDepthInch,")
        strSQLCmd.AppendLine("fldCutDepthMetric_tblSpeedFeedData AS _CutDepthMetric,")
        strSQLCmd.AppendLine("fldCutDepthRadialInch_tblSpeedFeedData As _CutDepthRadialInch,")
        strSQLCmd.AppendLine("fldCutDepthRadialMetric_tblSpeedFeedData As _CutDepthRadialMetric,")
        strSQLCmd.AppendLine("fldSpeed_tblSpeedFeedData AS _Speed,")
        strSQLCmd.AppendLine("fldFeed_tblSpeedFeedData AS _Feed,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fld_UnitPower As _UnitPower,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fld_Note AS _Note ,")
        strSQLCmd.AppendLine("fldStandard_tblSpeedFeedData as _StandardId,")
        strSQLCmd.AppendLine("fldSpeedMetric_tblSpeedFeedData AS _SpeedMetric,")
        strSQLCmd.AppendLine("fldFeedMetric_tblSpeedFeedData AS _FeedMetric")
        strSQLCmd.AppendLine("FROM tblSpeedFeedData")
        ' A NULL bound to @StandardId makes this equality unknown under standard SQL comparison,
        ' so the query returns no rows instead of the rows whose standard is NULL.
        strSQLCmd.AppendLine("Where fldStandard_tblSpeedFeedData  = @StandardId")

        strSQLCmd.AppendLine("ORDER BY _OperationId")

        Return strSQLCmd.ToString
    End Function
#End Region
#Region "Comments: Snippet: SQLGetSpeedFeedDataByClass_Id_CondId"
    ''' <summary>
    ''' Selects by part material class and condition instead of by group id: the join reaches
    ''' tblPartMaterialGroup, where class and condition are stored, so the result can span every
    ''' group that carries that class and condition pair.
    ''' </summary>
    Friend Shared Function GetByClassId_CondId() As String
        Dim strSQLCmd As New Text.StringBuilder
        'get speedfeeddataId , operationID. CutterMaterialId. materialclassId and materialconditionId.
        strSQLCmd.AppendLine("SELECT     tblSpeedFeedData.fldpkID_tblSpeedFeedData AS _Id, tblSpeedFeedData.fldfkPartMaterialGroupID_tblSpeedFeedData AS _PartMaterialGroupId,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fldfkOperationID_tblSpeedFeedData AS _OperationId,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fldfkCutterMaterialID_tblSpeedFeedData AS _CutterMaterialId,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fldCutDepthInch_tblSpeedFeedData AS _CutDepthInch, tblSpeedFeedData.fldCutDepthMetric_tblSpeedFeedData AS _CutDepthMetric,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fldCutDepthRadialInch_tblSpeedFeedData AS _CutDepthRadialInch,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fldCutDepthRadialMetric_tblSpeedFeedData AS _CutDepthRadialMetric, tblSpeedFeedData.fldSpeed_tblSpeedFeedData AS _Speed,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fldFeed_tblSpeedFeedData AS _Feed, tblSpeedFeedData.fld_UnitPower AS _UnitPower, tblSpeedFeedData.fld_Note AS _Note,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fldStandard_tblSpeedFeedData as _StandardId,")
        strSQLCmd.AppendLine("fldSpeedMetric_tblSpeedFeedData AS _SpeedMetric,")
        strSQLCmd.AppendLine("fldFeedMetric_tblSpeedFeedData AS _FeedMetric")
        ' Because this is an inner join, a speed-feed row whose group id has no matching row in
        ' tblPartMaterialGroup is left out of the result even when it meets the other filters.
        strSQLCmd.AppendLine("FROM         tblSpeedFeedData INNER JOIN")
        strSQLCmd.AppendLine("tblPartMaterialGroup ON tblSpeedFeedData.fldfkPartMaterialGroupID_tblSpeedFeedData = tblPartMaterialGroup.fldpkID_tblPartMaterialGroup")
        ' Three filters are combined with AND: the group's class id, the group's condition id and
        ' the speed-feed row's standard, so @ClassId, @ConditionId and @StandardId all have to be
        ' bound.
        strSQLCmd.AppendLine("WHERE                 (tblPartMaterialGroup.fldfkPartMaterialClassID_tblPartMaterialGroup = @ClassId) AND")
        strSQLCmd.AppendLine("(tblPartMaterialGroup.fldfkPartMaterialConditionID_tblPartMaterialGroup =@ConditionId) and")
        strSQLCmd.AppendLine("(tblSpeedFeedData.fldStandard_tblSpeedFeedData = @StandardId)")
        strSQLCmd.AppendLine("ORDER BY _OperationId")
        Return strSQLCmd.ToString
    End Function

#End Region

#Region "Snippet: SQLGetSpeedFeedDataById"
    Friend Shared Function GetById() As String
        Dim strSQLCmd As New Text.StringBuilder

        strSQLCmd.AppendLine("SELECT fldpkID_tblSpeedFeedData AS _Id,")
        strSQLCmd.AppendLine("fldfkPartMaterialGroupID_tblSpeedFeedData AS _PartMaterialGroupId,")
        strSQLCmd.AppendLine("fldfkOperationID_tblSpeedFeedData AS _OperationId,")
        strSQLCmd.AppendLine("fldfkCutterMaterialID_tblSpeedFeedData AS _CutterMaterialId,")
        strSQLCmd.AppendLine("fldCutDepthInch_tblSpeedFeedData AS _CutDepthInch,")
        strSQLCmd.AppendLine("fldCutDepthMetric_tblSpeedFeedData AS _CutDepthMetric,")
        strSQLCmd.AppendLine("fldCutDepthRadialInch_tblSpeedFeedData As _CutDepthRadialInch,")
        strSQLCmd.AppendLine("fldCutDepthRadialMetric_tblSpeedFeedData As _CutDepthRadialMetric,")
        strSQLCmd.AppendLine("fldSpeed_tblSpeedFeedData AS _Speed,")
        strSQLCmd.AppendLine("fldFeed_tblSpeedFeedData AS _Feed,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fld_UnitPower As _UnitPower,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fld_Note AS _Note ,")
        strSQLCmd.AppendLine("fldStandard_tblSpeedFeedData as _StandardId,")
        strSQLCmd.AppendLine("fldSpeedMetric_tblSpeedFeedData AS _SpeedMetric,")
        strSQLCmd.AppendLine("fldFeedMetric_tblSpeedFeedData AS _FeedMetric")
        strSQLCmd.AppendLine("FROM tblSpeedFeedData")
        strSQLCmd.AppendLine("where fldpkID_tblSpeedFeedData = @Id")

        strSQLCmd.AppendLine("ORDER BY _OperationId")

        Return strSQLCmd.ToString
    End Function
#End Region
#Region "Snippet: SQLGetSpeedFeedDataByMatGrpId"
    Friend Shared Function GetByMatGrpId() As String
        Dim strSQLCmd As New Text.StringBuilder

        strSQLCmd.AppendLine("SELECT fldpkID_tblSpeedFeedData AS _Id,")
        strSQLCmd.AppendLine("fldfkPartMaterialGroupID_tblSpeedFeedData AS _PartMaterialGroupId,")
        strSQLCmd.AppendLine("fldfkOperationID_tblSpeedFeedData AS _OperationId,")
        strSQLCmd.AppendLine("fldfkCutterMaterialID_tblSpeedFeedData AS _CutterMaterialId,")
        strSQLCmd.AppendLine("fldCutDepthInch_tblSpeedFeedData AS _CutDepthInch,")
        strSQLCmd.AppendLine("fldCutDepthMetric_tblSpeedFeedData AS _CutDepthMetric,")
        strSQLCmd.AppendLine("fldCutDepthRadialInch_tblSpeedFeedData As _CutDepthRadialInch,")
        strSQLCmd.AppendLine("fldCutDepthRadialMetric_tblSpeedFeedData As _CutDepthRadialMetric,")
        strSQLCmd.AppendLine("fldSpeed_tblSpeedFeedData AS _Speed,")
        strSQLCmd.AppendLine("fldFeed_tblSpeedFeedData AS _Feed,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fld_UnitPower As _UnitPower,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fld_Note AS _Note ,")
        strSQLCmd.AppendLine("fldStandard_tblSpeedFeedData as _StandardId,")
        strSQLCmd.AppendLine("fldSpeedMetric_tblSpeedFeedData AS _SpeedMetric,")
        strSQLCmd.AppendLine("fldFeedMetric_tblSpeedFeedData AS _FeedMetric")

        strSQLCmd.AppendLine("FROM tblSpeedFeedData")
        strSQLCmd.AppendLine("where fldfkPartMaterialGroupID_tblSpeedFeedData = @MaterialGroupId and")
        strSQLCmd.AppendLine("fldStandard_tblSpeedFeedData = @StandardId")

        strSQLCmd.AppendLine("ORDER BY _OperationId")

        Return strSQLCmd.ToString
    End Function
#End Region
#Region "Snippet: SQLGetSpeedFeedDataByOpId"

    ''' <summary>
    ''' Returns the rows for one operation within one standard; since every returned row shares the
    ''' filtered operation id, the ORDER BY below sets no particular order among them.
    ''' </summary>
    Friend Shared Function GetByOpId() As String
        Dim strSQLCmd As New Text.StringBuilder
        strSQLCmd.AppendLine("SELECT fldpkID_tblSpeedFeedData AS _Id,")
        strSQLCmd.AppendLine("fldfkPartMaterialGroupID_tblSpeedFeedData AS _PartMaterialGroupId,")
        strSQLCmd.AppendLine("fldfkOperationID_tblSpeedFeedData AS _OperationId,")
        strSQLCmd.AppendLine("fldfkCutterMaterialID_tblSpeedFeedData AS _CutterMaterialId,")
        strSQLCmd.AppendLine("fldCutDepthInch_tblSpeedFeedData AS _CutDepthInch,")
        strSQLCmd.AppendLine("fldCutDepthMetric_tblSpeedFeedData AS _CutDepthMetric,")
        strSQLCmd.AppendLine("fldCutDepthRadialInch_tblSpeedFeedData As _CutDepthRadialInch,")
        strSQLCmd.AppendLine("fldCutDepthRadialMetric_tblSpeedFeedData As _CutDepthRadialMetric,")
        strSQLCmd.AppendLine("fldSpeed_tblSpeedFeedData AS _Speed,")
        strSQLCmd.AppendLine("fldFeed_tblSpeedFeedData AS _Feed,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fld_UnitPower As _UnitPower,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fld_Note AS _Note ,")
        strSQLCmd.AppendLine("fldStandard_tblSpeedFeedData as _StandardId,")
        strSQLCmd.AppendLine("fldSpeedMetric_tblSpeedFeedData AS _SpeedMetric,")
        strSQLCmd.AppendLine("fldFeedMetric_tblSpeedFeedData AS _FeedMetric")
        strSQLCmd.AppendLine("FROM tblSpeedFeedData")
        strSQLCmd.AppendLine("where fldfkOperationID_tblSpeedFeedData = @OperationId and")
        strSQLCmd.AppendLine("fldStandard_tblSpeedFeedData = @StandardId")

        strSQLCmd.AppendLine("ORDER BY _OperationId")
        Return strSQLCmd.ToString
    End Function
#End Region
#Region "Snippet: SQLGetSpeedFeedDataByOpId_MatGrpId"

    Friend Shared Function GetByOpId_MatGrpId() As String
        Dim strSQLCmd As New Text.StringBuilder
        strSQLCmd.AppendLine("SELECT fldpkID_tblSpeedFeedData AS _Id,")
        strSQLCmd.AppendLine("fldfkPartMaterialGroupID_tblSpeedFeedData AS _PartMaterialGroupId,")
        strSQLCmd.AppendLine("fldfkOperationID_tblSpeedFeedData AS _OperationId,")
        strSQLCmd.AppendLine("fldfkCutterMaterialID_tblSpeedFeedData AS _CutterMaterialId,")
        strSQLCmd.AppendLine("fldCutDepthInch_tblSpeedFeedData AS _CutDepthInch,")
        strSQLCmd.AppendLine("fldCutDepthMetric_tblSpeedFeedData AS _CutDepthMetric,")
        strSQLCmd.AppendLine("fldCutDepthRadialInch_tblSpeedFeedData As _CutDepthRadialInch,")
        strSQLCmd.AppendLine("fldCutDepthRadialMetric_tblSpeedFeedData As _CutDepthRadialMetric,")
        strSQLCmd.AppendLine("fldSpeed_tblSpeedFeedData AS _Speed,")
        strSQLCmd.AppendLine("fldFeed_tblSpeedFeedData AS _Feed,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fld_UnitPower As _UnitPower,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fld_Note AS _Note ,")
        strSQLCmd.AppendLine("fldStandard_tblSpeedFeedData as _StandardId,")
        strSQLCmd.AppendLine("fldSpeedMetric_tblSpeedFeedData AS _SpeedMetric,")
        strSQLCmd.AppendLine("fldFeedMetric_tblSpeedFeedData AS _FeedMetric")
        strSQLCmd.AppendLine("FROM tblSpeedFeedData")
        strSQLCmd.AppendLine("where fldfkOperationID_tblSpeedFeedData = @OperationId and")
        strSQLCmd.AppendLine("fldfkPartMaterialGroupID_tblSpeedFeedData  = @MaterialGroupId and")
        strSQLCmd.AppendLine("fldStandard_tblSpeedFeedData = @StandardId")

        strSQLCmd.AppendLine("ORDER BY _OperationId")
        Return strSQLCmd.ToString
    End Function
#End Region
#Region "Snippet: SQLGetSpeedfeedDataByOpId_ToolMatId"

    Friend Shared Function GetByOpId_ToolMatId() As String
        Dim strSQLCmd As New Text.StringBuilder

        strSQLCmd.AppendLine("SELECT fldpkID_tblSpeedFeedData AS _Id,")
        strSQLCmd.AppendLine("fldfkPartMaterialGroupID_tblSpeedFeedData AS _PartMaterialGroupId,")
        strSQLCmd.AppendLine("fldfkOperationID_tblSpeedFeedData AS _OperationId,")
        strSQLCmd.AppendLine("fldfkCutterMaterialID_tblSpeedFeedData AS _CutterMaterialId,")
        strSQLCmd.AppendLine("fldCutDepthInch_tblSpeedFeedData AS _CutDepthInch,")
        strSQLCmd.AppendLine("fldCutDepthMetric_tblSpeedFeedData AS _CutDepthMetric,")
        strSQLCmd.AppendLine("fldCutDepthRadialInch_tblSpeedFeedData As _CutDepthRadialInch,")
        strSQLCmd.AppendLine("fldCutDepthRadialMetric_tblSpeedFeedData As _CutDepthRadialMetric,")
        strSQLCmd.AppendLine("fldSpeed_tblSpeedFeedData AS _Speed,")
        strSQLCmd.AppendLine("fldFeed_tblSpeedFeedData AS _Feed,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fld_UnitPower As _UnitPower,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fld_Note AS _Note ,")
        strSQLCmd.AppendLine("fldStandard_tblSpeedFeedData as _StandardId,")
        strSQLCmd.AppendLine("fldSpeedMetric_tblSpeedFeedData AS _SpeedMetric,")
        strSQLCmd.AppendLine("fldFeedMetric_tblSpeedFeedData AS _FeedMetric")
        strSQLCmd.AppendLine("FROM tblSpeedFeedData")
        strSQLCmd.AppendLine("where fldfkOperationID_tblSpeedFeedData = @OperationId and")
        strSQLCmd.AppendLine("fldfkCutterMaterialID_tblSpeedFeedData = @ToolMaterialId and")
        strSQLCmd.AppendLine("fldStandard_tblSpeedFeedData = @StandardId")

        strSQLCmd.AppendLine("ORDER BY _OperationId")
        Return strSQLCmd.ToString
    End Function
#End Region
#Region "Comments:Snippet: SQLGetSpeedFeedDataByOpId_ToolMatId_ClassId_CondId"
    Friend Shared Function GetByOpId_ToolMatId_ClassId_CondId() As String
        Dim strSQLCmd As New Text.StringBuilder
        'need speedfeedID,CutterMaterialId.OperationId, materialclassID and materialconditionId
        strSQLCmd.AppendLine("SELECT     tblSpeedFeedData.fldpkID_tblSpeedFeedData AS _Id, tblSpeedFeedData.fldfkPartMaterialGroupID_tblSpeedFeedData AS _PartMaterialGroupId,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fldfkOperationID_tblSpeedFeedData AS _OperationId,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fldfkCutterMaterialID_tblSpeedFeedData AS _CutterMaterialId,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fldCutDepthInch_tblSpeedFeedData AS _CutDepthInch, tblSpeedFeedData.fldCutDepthMetric_tblSpeedFeedData AS _CutDepthMetric,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fldCutDepthRadialInch_tblSpeedFeedData AS _CutDepthRadialInch,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fldCutDepthRadialMetric_tblSpeedFeedData AS _CutDepthRadialMetric, tblSpeedFeedData.fldSpeed_tblSpeedFeedData AS _Speed,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fldFeed_tblSpeedFeedData AS _Feed, tblSpeedFeedData.fld_UnitPower AS _UnitPower, tblSpeedFeedData.fld_Note AS _Note,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fldStandard_tblSpeedFeedData as _StandardId,")
        strSQLCmd.AppendLine("fldSpeedMetric_tblSpeedFeedData AS _SpeedMetric,")
        strSQLCmd.AppendLine("fldFeedMetric_tblSpeedFeedData AS _FeedMetric")
        strSQLCmd.AppendLine("FROM         tblSpeedFeedData INNER JOIN")
        strSQLCmd.AppendLine("tblPartMaterialGroup ON tblSpeedFeedData.fldfkPartMaterialGroupID_tblSpeedFeedData = tblPartMaterialGroup.fldpkID_tblPartMaterialGroup")
        ' Each condition is wrapped in parentheses and joined with AND, so a row is returned only
        ' when every one holds; with a single OR it would also matter which ones are grouped
        ' together.
        strSQLCmd.AppendLine("WHERE     (tblSpeedFeedData.fldfkOperationID_tblSpeedFeedData = @OperationId) AND")
        strSQLCmd.AppendLine("(tblSpeedFeedData.fldfkCutterMaterialID_tblSpeedFeedData = @ToolMaterialId) AND")
        strSQLCmd.AppendLine("(tblPartMaterialGroup.fldfkPartMaterialClassID_tblPartMaterialGroup = @ClassId) AND")
        strSQLCmd.AppendLine("(tblPartMaterialGroup.fldfkPartMaterialConditionID_tblPartMaterialGroup =@ConditionId) and")
        strSQLCmd.AppendLine("(tblSpeedFeedData.fldStandard_tblSpeedFeedData = @StandardId)")

        strSQLCmd.AppendLine("ORDER BY _OperationId")
        Return strSQLCmd.ToString
    End Function

#End Region
#Region "Snippet: SQLGetSpeedfeedDataByOpId_ToolMatId_MatGrpId"

    ''' <summary>
    ''' Matches on operation, cutter material, material group and standard together, the narrowest
    ''' of the non-join filters that don't use the key; any one of the four parameters left unbound
    ''' makes the command fail.
    ''' </summary>
    Friend Shared Function GetByOpId_ToolMatId_MatGrpId() As String
        Dim strSQLCmd As New Text.StringBuilder
        strSQLCmd.AppendLine("SELECT fldpkID_tblSpeedFeedData AS _Id,")
        strSQLCmd.AppendLine("fldfkPartMaterialGroupID_tblSpeedFeedData AS _PartMaterialGroupId,")
        strSQLCmd.AppendLine("fldfkOperationID_tblSpeedFeedData AS _OperationId,")
        strSQLCmd.AppendLine("fldfkCutterMaterialID_tblSpeedFeedData AS _CutterMaterialId,")
        strSQLCmd.AppendLine("fldCutDepthInch_tblSpeedFeedData AS _CutDepthInch,")
        strSQLCmd.AppendLine("fldCutDepthMetric_tblSpeedFeedData AS _CutDepthMetric,")
        strSQLCmd.AppendLine("fldCutDepthRadialInch_tblSpeedFeedData As _CutDepthRadialInch,")
        strSQLCmd.AppendLine("fldCutDepthRadialMetric_tblSpeedFeedData As _CutDepthRadialMetric,")
        strSQLCmd.AppendLine("fldSpeed_tblSpeedFeedData AS _Speed,")
        strSQLCmd.AppendLine("fldFeed_tblSpeedFeedData AS _Feed,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fld_UnitPower As _UnitPower,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fld_Note AS _Note ,")
        strSQLCmd.AppendLine("fldStandard_tblSpeedFeedData as _StandardId,")
        strSQLCmd.AppendLine("fldSpeedMetric_tblSpeedFeedData AS _SpeedMetric,")
        strSQLCmd.AppendLine("fldFeedMetric_tblSpeedFeedData AS _FeedMetric")
        strSQLCmd.AppendLine("FROM tblSpeedFeedData")
        strSQLCmd.AppendLine("where fldfkOperationID_tblSpeedFeedData = @OperationId and")
        strSQLCmd.AppendLine("fldfkCutterMaterialID_tblSpeedFeedData = @ToolMaterialId and")
        strSQLCmd.AppendLine("fldfkPartMaterialGroupID_tblSpeedFeedData = @MaterialGroupId and")
        strSQLCmd.AppendLine("fldStandard_tblSpeedFeedData = @StandardId")

        strSQLCmd.AppendLine("ORDER BY _OperationId")
        Return strSQLCmd.ToString
    End Function
#End Region
#Region "Snippet: SQLGetSpeedFeedDataByToolMaterialId"

    ''' <summary>
    ''' Returns all operations for one cutter material within one standard; both conditions sit on
    ''' one line, which makes no difference to the SQL.
    ''' </summary>
    Friend Shared Function GetByToolMatId() As String
        Dim strSQLCmd As New Text.StringBuilder
        strSQLCmd.AppendLine("SELECT fldpkID_tblSpeedFeedData AS _Id,")
        strSQLCmd.AppendLine("fldfkPartMaterialGroupID_tblSpeedFeedData AS _PartMaterialGroupId,")
        strSQLCmd.AppendLine("fldfkOperationID_tblSpeedFeedData AS _OperationId,")
        strSQLCmd.AppendLine("fldfkCutterMaterialID_tblSpeedFeedData AS _CutterMaterialId,")
        strSQLCmd.AppendLine("fldCutDepthInch_tblSpeedFeedData AS _CutDepthInch,")
        strSQLCmd.AppendLine("fldCutDepthMetric_tblSpeedFeedData AS _CutDepthMetric,")
        strSQLCmd.AppendLine("fldCutDepthRadialInch_tblSpeedFeedData As _CutDepthRadialInch,")
        strSQLCmd.AppendLine("fldCutDepthRadialMetric_tblSpeedFeedData As _CutDepthRadialMetric,")
        strSQLCmd.AppendLine("fldSpeed_tblSpeedFeedData AS _Speed,")
        strSQLCmd.AppendLine("fldFeed_tblSpeedFeedData AS _Feed,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fld_UnitPower As _UnitPower,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fld_Note AS _Note ,")
        strSQLCmd.AppendLine("fldStandard_tblSpeedFeedData as _StandardId,")
        strSQLCmd.AppendLine("fldSpeedMetric_tblSpeedFeedData AS _SpeedMetric,")
        strSQLCmd.AppendLine("fldFeedMetric_tblSpeedFeedData AS _FeedMetric")
        strSQLCmd.AppendLine("FROM tblSpeedFeedData")
        strSQLCmd.AppendLine("where fldfkCutterMaterialID_tblSpeedFeedData = @ToolMaterialId and fldStandard_tblSpeedFeedData = @StandardId")

        strSQLCmd.AppendLine("ORDER BY _OperationId")
        Return strSQLCmd.ToString
    End Function
#End Region
#Region "Snippet: SQLGetSpeedFeedDataByToolMatId_MatGrpId"

    ''' <summary>
    ''' Filters on cutter material, material group and standard, leaving the operation open, so the
    ''' result can cover several operations, sorted by operation id.
    ''' </summary>
    Friend Shared Function GetByToolMatId_MatGrpId() As String
        Dim strSQLCmd As New Text.StringBuilder

        strSQLCmd.AppendLine("SELECT fldpkID_tblSpeedFeedData AS _Id,")
        strSQLCmd.AppendLine("fldfkPartMaterialGroupID_tblSpeedFeedData AS _PartMaterialGroupId,")
        strSQLCmd.AppendLine("fldfkOperationID_tblSpeedFeedData AS _OperationId,")
        strSQLCmd.AppendLine("fldfkCutterMaterialID_tblSpeedFeedData AS _CutterMaterialId,")
        strSQLCmd.AppendLine("fldCutDepthInch_tblSpeedFeedData AS _CutDepthInch,")
        strSQLCmd.AppendLine("fldCutDepthMetric_tblSpeedFeedData AS _CutDepthMetric,")
        strSQLCmd.AppendLine("fldCutDepthRadialInch_tblSpeedFeedData As _CutDepthRadialInch,")
        strSQLCmd.AppendLine("fldCutDepthRadialMetric_tblSpeedFeedData As _CutDepthRadialMetric,")
        strSQLCmd.AppendLine("fldSpeed_tblSpeedFeedData AS _Speed,")
        strSQLCmd.AppendLine("fldFeed_tblSpeedFeedData AS _Feed,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fld_UnitPower As _UnitPower,")
        strSQLCmd.AppendLine("tblSpeedFeedData.fld_Note AS _Note ,")
        strSQLCmd.AppendLine("fldStandard_tblSpeedFeedData as _StandardId,")
        strSQLCmd.AppendLine("fldSpeedMetric_tblSpeedFeedData AS _SpeedMetric,")
        strSQLCmd.AppendLine("fldFeedMetric_tblSpeedFeedData AS _FeedMetric")
        strSQLCmd.AppendLine("FROM tblSpeedFeedData")
        strSQLCmd.AppendLine("where fldfkCutterMaterialID_tblSpeedFeedData = @ToolMaterialId and")
        strSQLCmd.AppendLine("fldfkPartMaterialGroupID_tblSpeedFeedData = @MaterialGroupId and")
        strSQLCmd.AppendLine("fldStandard_tblSpeedFeedData = @StandardId")
        strSQLCmd.AppendLine("ORDER BY _OperationId")
        Return strSQLCmd.ToString

    End Function
#End Region
#Region "Snippet: SQLUpdateSpeedFeedData"

    Friend Shared Function Update() As String
        Dim strSQLCmd As New Text.StringBuilder

        strSQLCmd.AppendLine("Update tblSpeedFeedData")
        ' Unlike the column list in Add, these assignments pair each column with its parameter by
        ' name, so their order can change without affecting the result.
        strSQLCmd.AppendLine("SET fldfkOperationID_tblSpeedFeedData = @OperationId,")
        strSQLCmd.AppendLine("fldfkPartMaterialGroupID_tblSpeedFeedData = @PartMaterialGroupId,")
        strSQLCmd.AppendLine("fldfkCutterMaterialID_tblSpeedFeedData = @CutterMaterialId,")
        strSQLCmd.AppendLine("fldCutDepthInch_tblSpeedFeedData = @CutDepthInch,")
        strSQLCmd.AppendLine("fldCutDepthMetric_tblSpeedFeedData = @CutDepthMetric,")
        strSQLCmd.AppendLine("fldCutDepthRadialInch_tblSpeedFeedData = @CutDepthRadialInch,")
        strSQLCmd.AppendLine("fldCutDepthRadialMetric_tblSpeedFeedData = @CutDepthRadialMetric,")
        strSQLCmd.AppendLine("fldSpeed_tblSpeedFeedData = @Speed,")
        strSQLCmd.AppendLine("fldFeed_tblSpeedFeedData = @Feed,")
        strSQLCmd.AppendLine("fld_UnitPower = @UnitPower,")
        strSQLCmd.AppendLine("fld_Note = @Note,")
        strSQLCmd.AppendLine("fldStandard_tblSpeedFeedData = @StandardId ,")
        strSQLCmd.AppendLine("fldSpeedMetric_tblSpeedFeedData  = @SpeedMetric,")
        strSQLCmd.AppendLine("fldFeedMetric_tblSpeedFeedData = @FeedMetric")
        ' The key is used only to find the row and is never assigned, so the row keeps its key;
        ' when no row has that key the update affects zero rows and raises no error.
        strSQLCmd.AppendLine("WHERE fldpkID_tblSpeedFeedData =@Id")

        Return strSQLCmd.ToString
    End Function
#End Region

End Class
End Namespace
