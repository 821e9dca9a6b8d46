Namespace SQLProcedures
''' <summary>
''' Returns SQL command texts for cutting-tool groups and for the index table that links tools to
''' groups.
''' </summary>
Friend Class CuttingToolGroups

    Friend Shared Function Add() As String
        Dim sSQL As New Text.StringBuilder
        sSQL.AppendLine("INSERT INTO tblCuttingToolGroup")
        sSQL.AppendLine("(")
        sSQL.AppendLine("fldpkNameIdentifierID_tblCuttingToolGroup,")
        sSQL.AppendLine("fldDescription_tblCuttingToolGroup,")
        sSQL.AppendLine("fldName_tblCuttingToolGroup")
        sSQL.AppendLine(")")
        sSQL.AppendLine("VALUES")
        sSQL.AppendLine("(")
        sSQL.AppendLine("@Id,")
        sSQL.AppendLine("@Description,")
        sSQL.AppendLine("@Name")
        sSQL.AppendLine(")")
        Return sSQL.ToString
    End Function

    Friend Shared Function Delete() As String
        Dim sSQL As New Text.StringBuilder
        ' Each SQL comment is on its own line, so the statement that follows it still runs.
        sSQL.AppendLine("--Delete all entries from  CuttingToolGroupIndex")
        sSQL.AppendLine("Delete From tblCuttingToolGroupIndex")
        sSQL.AppendLine("Where fldpkCuttingToolGroupID_tblCuttingToolGroupIndex = @GroupId")

        sSQL.AppendLine("--Delete all entries from  tblCuttingToolgroup")
        sSQL.AppendLine("Delete From tblCuttingToolGroup")
        sSQL.AppendLine("where fldpkNameIdentifierID_tblCuttingToolGroup = @GroupId")

        Return sSQL.ToString
    End Function

    ''' <summary>
    ''' Lists the groups that a tool belongs to by joining the group table to the index table and
    ''' filtering on the index's tool column, so only the index has to hold the tool id.
    ''' </summary>
    Friend Shared Function GetByCuttingToolId() As String
        Dim sSQL As New Text.StringBuilder
        ' The id alias here is spelled _ID, whereas the other group queries use _Id, so any reader
        ' that maps columns by exact name sees a different key here.
        sSQL.AppendLine("SELECT fldpkNameIdentifierID_tblCuttingToolGroup AS _ID,")
        sSQL.AppendLine("fldName_tblCuttingToolGroup AS _Name ,")
        sSQL.AppendLine("fldDescription_tblCuttingToolGroup As _Description")
        sSQL.AppendLine("FROM         tblCuttingToolGroup INNER JOIN")
        sSQL.AppendLine("tblCuttingToolGroupIndex ON")
        sSQL.AppendLine("tblCuttingToolGroup.fldpkNameIdentifierID_tblCuttingToolGroup = tblCuttingToolGroupIndex.fldpkCuttingToolGroupID_tblCuttingToolGroupIndex")
        sSQL.AppendLine("WHERE     (tblCuttingToolGroupIndex.fldpkCuttingToolID_tblCuttingToolGroupIndex = @CuttingToolId)")
        ' Sorting by the select alias _Name is allowed because ORDER BY is evaluated after the
        ' select list.
        sSQL.AppendLine("ORDER BY _Name")
        Return sSQL.ToString
    End Function

    ''' <summary>
    ''' Filters on the key column, so it returns zero or one row.
    ''' </summary>
    Friend Shared Function GetById() As String
        Dim sSQL As New Text.StringBuilder
        sSQL.AppendLine("SELECT fldpkNameIdentifierID_tblCuttingToolGroup AS _Id,")
        sSQL.AppendLine("fldName_tblCuttingToolGroup AS _Name ,")
        sSQL.AppendLine("fldDescription_tblCuttingToolGroup As _Description")
        sSQL.AppendLine("FROM tblCuttingToolGroup")
        sSQL.AppendLine("Where tblCuttingToolGroup.fldpkNameIdentifierID_tblCuttingToolGroup = @Id")
        ' The key filter leaves at most one row, so this ordering never changes the result.
        sSQL.AppendLine("ORDER BY _Name")
        Return sSQL.ToString
    End Function

    Friend Shared Function IndexAdd() As String
        Dim sSql As New Text.StringBuilder
        sSql.AppendLine("INSERT INTO tblCuttingToolGroupIndex")
        sSql.AppendLine("(")
        sSql.AppendLine("fldpkCuttingToolID_tblCuttingToolGroupIndex,")
        sSql.AppendLine("fldpkCuttingToolGroupID_tblCuttingToolGroupIndex")
        sSql.AppendLine(")")
        sSql.AppendLine("VALUES")
        sSql.AppendLine("(")
        sSql.AppendLine("@ToolId,")
        sSql.AppendLine("@ToolGroupId")
        sSql.AppendLine(")")
        Return sSql.ToString
    End Function

    ''' <summary>
    ''' Both ids must match, so only that single pairing is removed and the tool stays in any other
    ''' groups.
    ''' </summary>
    Friend Shared Function IndexDelete() As String
        Dim sSql As New Text.StringBuilder
        sSql.AppendLine(" Delete From tblCuttingToolGroupIndex")
        sSql.AppendLine(" Where (fldpkCuttingToolGroupID_tblCuttingToolGroupIndex = @ToolGroupId) and (fldpkCuttingToolID_tblCuttingToolGroupIndex = @ToolId)")
        Return sSql.ToString
    End Function

    ''' <summary>
    ''' Unfiltered and unordered, so row order is whatever the database returns.
    ''' </summary>
    Friend Shared Function IndexGetAll() As String
        Dim sSql As New Text.StringBuilder
        sSql.AppendLine("SELECT fldpkCuttingToolGroupID_tblCuttingToolGroupIndex AS _ToolGroupId, ")
        sSql.AppendLine("fldpkCuttingToolID_tblCuttingToolGroupIndex AS _ToolId")
        sSql.AppendLine("FROM tblCuttingToolGroupIndex")
        Return sSql.ToString
    End Function

    ''' <summary>
    ''' Returns every membership row for a single group, meaning one row per tool in it, in no
    ''' guaranteed order because there is no ORDER BY.
    ''' </summary>
    Friend Shared Function IndexGetByGroupId() As String
        Dim sSql As New Text.StringBuilder
        sSql.AppendLine("SELECT fldpkCuttingToolGroupID_tblCuttingToolGroupIndex AS _ToolGroupId, ")
        sSql.AppendLine("fldpkCuttingToolID_tblCuttingToolGroupIndex AS _ToolId")
        sSql.AppendLine("FROM tblCuttingToolGroupIndex")
        sSql.AppendLine("Where  fldpkCuttingToolGroupID_tblCuttingToolGroupIndex =  @ToolGroupId")
        Return sSql.ToString
    End Function

    ''' <summary>
    ''' Returns the one membership row for the pair, or nothing if the tool is not in that group.
    ''' </summary>
    Friend Shared Function IndexGetById() As String
        Dim sSql As New Text.StringBuilder
        sSql.AppendLine("SELECT fldpkCuttingToolGroupID_tblCuttingToolGroupIndex AS _ToolGroupId, ")
        sSql.AppendLine("fldpkCuttingToolID_tblCuttingToolGroupIndex AS _ToolId")
        sSql.AppendLine("FROM tblCuttingToolGroupIndex")
        sSql.AppendLine("Where fldpkCuttingToolID_tblCuttingToolGroupIndex = @ToolId and ")
        sSql.AppendLine("fldpkCuttingToolGroupID_tblCuttingToolGroupIndex =  @ToolGroupId")
        Return sSql.ToString
    End Function

    Friend Shared Function IndexUpdate() As String
        Dim sSql As New Text.StringBuilder
        sSql.AppendLine(" UPDATE tblCuttingToolGroupIndex")
        ' The tabs and spaces only lay out the text and have no effect on the statement.
        sSql.AppendLine(vbTab & vbTab & " SET   fldpkCuttingToolGroupID_tblCuttingToolGroupIndex = @ToolGroupId,")
        sSql.AppendLine(vbTab & vbTab & " fldpkCuttingToolID_tblCuttingToolGroupIndex = @ToolId")
        ' Both original ids are required, so only that one pairing is rewritten and the tool's
        ' other memberships are left alone.
        sSql.AppendLine("    " & vbTab & " Where fldpkCuttingToolID_tblCuttingToolGroupIndex = @ToolIdOriginal and ")
        sSql.AppendLine("    " & vbTab & " fldpkCuttingToolGroupID_tblCuttingToolGroupIndex =  @ToolGroupIdOriginal")
        Return sSql.ToString
    End Function

    ''' <summary>
    ''' Returns every group, sorted by name, using the same three aliases as GetById so that one
    ''' reader can handle either result.
    ''' </summary>
    Friend Shared Function GetAll() As String
        Dim sSQL As New Text.StringBuilder
        sSQL.AppendLine("SELECT fldpkNameIdentifierID_tblCuttingToolGroup AS _Id,")
        sSQL.AppendLine("fldName_tblCuttingToolGroup AS _Name ,")
        sSQL.AppendLine("fldDescription_tblCuttingToolGroup As _Description")
        sSQL.AppendLine("FROM tblCuttingToolGroup ")
        sSQL.AppendLine("ORDER BY _Name ")
        Return sSQL.ToString
    End Function

    ''' <summary>
    ''' Unlike GetByCuttingToolId, this query also joins tblCuttingTool, so memberships whose tool
    ''' id has no row there are not returned.
    ''' </summary>
    Friend Shared Function GetByToolId() As String
        Dim sSql As New Text.StringBuilder
        sSql.AppendLine("SELECT ")
        sSql.AppendLine("    tblCuttingToolGroup.fldpkNameIdentifierID_tblCuttingToolGroup AS _Id,")
        sSql.AppendLine(vbTab & "tblCuttingToolGroup.fldName_tblCuttingToolGroup AS _Name,")
        sSql.AppendLine(vbTab & " fldDescription_tblCuttingToolGroup As _Description")
        ' Starting from tblCuttingTool and filtering on its own key means the tool must exist in
        ' both the tool table and the index before any group is returned.
        sSql.AppendLine("FROM tblCuttingTool INNER JOIN")
        sSql.AppendLine("    tblCuttingToolGroupIndex ON ")
        sSql.AppendLine("    tblCuttingTool.fldpkID_tblCuttingTool = tblCuttingToolGroupIndex.fldpkCuttingToolID_tblCuttingToolGroupIndex")
        sSql.AppendLine("     INNER JOIN")
        sSql.AppendLine("    tblCuttingToolGroup ON ")
        sSql.AppendLine("    tblCuttingToolGroupIndex.fldpkCuttingToolGroupID_tblCuttingToolGroupIndex")
        sSql.AppendLine("     = tblCuttingToolGroup.fldpkNameIdentifierID_tblCuttingToolGroup")
        sSql.AppendLine("     ")
        ' The filter is applied to the tool table's key column, not to the index column that
        ' GetByCuttingToolId filters on.
        sSql.AppendLine("WHERE (tblCuttingTool.fldpkID_tblCuttingTool = @ToolId)")
        sSql.AppendLine("ORDER BY _Name ")
        Return sSql.ToString
    End Function

    Friend Shared Function Update() As String
        Dim sSQL As New Text.StringBuilder

        sSQL.AppendLine("UPDATE tblCuttingToolGroup")
        sSQL.AppendLine(" SET   fldDescription_tblCuttingToolGroup = @Description,")
        sSQL.AppendLine(vbTab & vbTab & "           fldName_tblCuttingToolGroup = @Name")
        sSQL.AppendLine("    " & vbTab & " Where fldpkNameIdentifierID_tblCuttingToolGroup = @Id")
        Return sSQL.ToString
    End Function

End Class
End Namespace
