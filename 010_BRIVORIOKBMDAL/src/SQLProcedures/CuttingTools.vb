Namespace SQLProcedures
    ''' <summary>
    ''' SQL text for tblCuttingTool. A tool's group memberships live in tblCuttingToolGroupIndex.
    ''' Its parameter values live in tblCuttingToolParameter, one row per code in
    ''' fldCLFileCode_tblCuttingToolParameter. Code 813 is filtered the same way in GetUnit and in
    ''' every query with Unit in its name, so any change to it must be made in all of them.
    ''' </summary>
    Friend Class CuttingTools
#Region " Project Group "

#End Region

#Region " Commands "

        Friend Shared Function Add() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine(" INSERT INTO tblCuttingTool")
            sql.AppendLine(vbTab & vbTab & "  (")
            sql.AppendLine(vbTab & vbTab & "   fldpkID_tblCuttingTool,")
            sql.AppendLine(vbTab & vbTab & "   fldfkESPCuttingCycleID_tblCuttingTool")
            sql.AppendLine(vbTab & vbTab & "  )")
            sql.AppendLine(vbTab & vbTab & "  VALUES")
            sql.AppendLine(vbTab & vbTab & "  (")
            sql.AppendLine(vbTab & vbTab & "   @Id,")
            sql.AppendLine("           @EspCuttingCycleId")
            sql.AppendLine(vbTab & vbTab & "  )")
            Return sql.ToString
        End Function

        Friend Shared Function Delete() As String
            Dim sql As New Text.StringBuilder
            ' Each SQL comment sits on its own line, and AppendLine ends every line with a line
            ' break, so a -- comment never swallows the statement after it. Building these lines
            ' with Append instead would comment out the rest of the batch.
            sql.AppendLine(" --Delete all the entries from the cuttingtoolgeometry")
            sql.AppendLine(vbTab & vbTab & "Delete from tblCuttingToolGeometry")
            sql.AppendLine(vbTab & vbTab & "Where fldCuttingToolId_tblCuttingToolGeometry = @Id")

            sql.AppendLine("        --Delete all entries from  tblCuttingToolParameter")
            sql.AppendLine("        Delete From tblCuttingToolParameter")
            sql.AppendLine(vbTab & vbTab & "Where fldfkCuttingToolId_tblCuttingToolParameter = @Id")

            sql.AppendLine(vbTab & vbTab & "--Delete all entries from  CuttingToolGroupIndex ")
            sql.AppendLine(vbTab & vbTab & "Delete From tblCuttingToolGroupIndex")
            sql.AppendLine(vbTab & vbTab & "Where fldpkCuttingToolID_tblCuttingToolGroupIndex = @Id")

            sql.AppendLine(vbTab & vbTab & "--Delete all entries from  tblCuttingTool")
            sql.AppendLine(vbTab & vbTab & "Delete From tblCuttingTool")
            sql.AppendLine(vbTab & vbTab & "where fldpkID_tblCuttingTool = @Id")
            Return sql.ToString
        End Function

#End Region

#Region " Retrieval "

        Friend Shared Function GetById() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT fldpkID_tblCuttingTool AS _ID, ")
            sql.AppendLine("    fldfkESPCuttingCycleID_tblCuttingTool AS _ESPCuttingCycleID" & vbTab)
            sql.AppendLine("FROM tblCuttingTool ")
            sql.AppendLine("Where fldpkID_tblCuttingTool = @Id")
            Return sql.ToString
        End Function

        Friend Shared Function GetByToolId() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT fldpkID_tblCuttingTool AS _ID, ")
            sql.AppendLine("    fldfkESPCuttingCycleID_tblCuttingTool AS _ESPCuttingCycleID" & vbTab)
            sql.AppendLine("FROM tblCuttingTool INNER JOIN")
            sql.AppendLine("    tblCuttingToolParameter ON ")
            sql.AppendLine("    tblCuttingTool.fldpkID_tblCuttingTool = tblCuttingToolParameter.fldfkCuttingToolId_tblCuttingToolParameter")
            sql.AppendLine("WHERE tblCuttingToolParameter.fldCLFileCode_tblCuttingToolParameter = 498 AND ")
            sql.AppendLine("       tblCuttingToolParameter.fldValue_tblCuttingToolParameter = @ToolId")

            Return sql.ToString
        End Function

        ''' <summary>
        ''' Returns the value of the tool's code 813 parameter as _Unit. There is no row if the tool
        ''' lacks that parameter, and more than one if it has several.
        ''' </summary>
        Friend Shared Function GetUnit() As String
            ' The join to tblCuttingTool adds no columns. It only requires the tool row to exist,
            ' so a parameter row whose tool id has no tool row returns nothing.
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT tblCuttingToolParameter.fldValue_tblCuttingToolParameter AS")
            sql.AppendLine("     _Unit")
            sql.AppendLine("FROM tblCuttingTool INNER JOIN")
            sql.AppendLine("    tblCuttingToolParameter ON ")
            sql.AppendLine("    tblCuttingTool.fldpkID_tblCuttingTool = tblCuttingToolParameter.fldfkCuttingToolId_tblCuttingToolParameter")
            sql.AppendLine("WHERE tblCuttingToolParameter.fldCLFileCode_tblCuttingToolParameter = 813 AND ")
            sql.AppendLine("      tblCuttingTool.fldpkID_tblCuttingTool = @ID")

            Return sql.ToString
        End Function

        Friend Shared Function GetByGroupID_ToolType() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT fldpkID_tblCuttingTool AS _ID, ")
            sql.AppendLine("    fldfkESPCuttingCycleID_tblCuttingTool AS _ESPCuttingCycleID")
            sql.AppendLine("FROM tblCuttingTool INNER JOIN")
            sql.AppendLine("    tblCuttingToolGroupIndex ON ")
            sql.AppendLine("    tblCuttingTool.fldpkID_tblCuttingTool = tblCuttingToolGroupIndex.fldpkCuttingToolID_tblCuttingToolGroupIndex")
            sql.AppendLine("Where tblCuttingToolGroupIndex.fldpkCuttingToolGroupID_tblCuttingToolGroupIndex = @GroupId and")
            sql.AppendLine("      fldfkESPCuttingCycleID_tblCuttingTool = @Tooltype")
            Return sql.ToString
        End Function


        Friend Shared Function GetByGroupID_Unit() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT tblCuttingTool.fldpkID_tblCuttingTool AS _ID, ")
            sql.AppendLine("    tblCuttingTool.fldfkESPCuttingCycleID_tblCuttingTool AS _ESPCuttingCycleID")
            sql.AppendLine("FROM tblCuttingTool INNER JOIN")
            sql.AppendLine("    tblCuttingToolGroupIndex ON ")
            sql.AppendLine("    tblCuttingTool.fldpkID_tblCuttingTool = tblCuttingToolGroupIndex.fldpkCuttingToolID_tblCuttingToolGroupIndex")
            sql.AppendLine("     INNER JOIN")
            sql.AppendLine("    tblCuttingToolParameter ON ")
            sql.AppendLine("    tblCuttingTool.fldpkID_tblCuttingTool = tblCuttingToolParameter.fldfkCuttingToolId_tblCuttingToolParameter")
            sql.AppendLine("Where tblCuttingToolGroupIndex.fldpkCuttingToolGroupID_tblCuttingToolGroupIndex = @GroupId and")
            sql.AppendLine("      fldCLFileCode_tblCuttingToolParameter = 813 and fldValue_tblCuttingToolParameter = @Unit")
            Return sql.ToString
        End Function

        Friend Shared Function GetByGroupID_Unit_ToolType() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT tblCuttingTool.fldpkID_tblCuttingTool AS _ID, ")
            sql.AppendLine("    tblCuttingTool.fldfkESPCuttingCycleID_tblCuttingTool AS _ESPCuttingCycleID")
            sql.AppendLine("FROM tblCuttingTool INNER JOIN")
            sql.AppendLine("    tblCuttingToolGroupIndex ON ")
            sql.AppendLine("    tblCuttingTool.fldpkID_tblCuttingTool = tblCuttingToolGroupIndex.fldpkCuttingToolID_tblCuttingToolGroupIndex")
            sql.AppendLine("     INNER JOIN")
            sql.AppendLine("    tblCuttingToolParameter ON ")
            sql.AppendLine("    tblCuttingTool.fldpkID_tblCuttingTool = tblCuttingToolParameter.fldfkCuttingToolId_tblCuttingToolParameter")
            sql.AppendLine("Where tblCuttingToolGroupIndex.fldpkCuttingToolGroupID_tblCuttingToolGroupIndex = @GroupId and")
            sql.AppendLine("      fldCLFileCode_tblCuttingToolParameter = 813 and fldValue_tblCuttingToolParameter = @Unit and")
            sql.AppendLine("      fldfkESPCuttingCycleID_tblCuttingTool = @ToolType")
            Return sql.ToString
        End Function

        ''' <summary>
        ''' Only the cutting cycle can change; the key stays as it is.
        ''' </summary>
        Friend Shared Function Update() As String
            ' Changes only rows whose key equals @Id, so an unknown id changes nothing and raises
            ' no error. Group, parameter and geometry rows keep pointing at the same id.
            Dim sql As New Text.StringBuilder
            sql.AppendLine("  UPDATE tblCuttingTool")
            sql.AppendLine(vbTab & vbTab & " SET   fldfkESPCuttingCycleID_tblCuttingTool = @ESPCuttingCycleId")
            sql.AppendLine("    " & vbTab & " Where fldpkID_tblCuttingTool = @Id")
            Return sql.ToString
        End Function

        ''' <summary>
        ''' The left join keeps every tool, and the IS NULL test then keeps only tools with no row
        ''' in tblCuttingToolGroupIndex, that is, tools in no group.
        ''' </summary>
        Friend Shared Function GetOrphans() As String
            ' A tool with several group rows is excluded altogether, so each orphan appears once.
            ' The IS NULL test must stay in WHERE, because placed in the ON clause it would keep
            ' every tool instead.
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT fldpkID_tblCuttingTool AS _ID, ")
            sql.AppendLine("    fldfkESPCuttingCycleID_tblCuttingTool AS _ESPCuttingCycleID")
            sql.AppendLine("FROM tblCuttingTool LEFT OUTER JOIN")
            sql.AppendLine("    tblCuttingToolGroupIndex ON ")
            sql.AppendLine("    tblCuttingTool.fldpkID_tblCuttingTool = tblCuttingToolGroupIndex.fldpkCuttingToolID_tblCuttingToolGroupIndex")
            sql.AppendLine("WHERE tblCuttingToolGroupIndex.fldpkCuttingToolID_tblCuttingToolGroupIndex IS NULL")
            Return sql.ToString
        End Function

        ''' <summary>
        ''' Joins the group index without filtering on any group. Only grouped tools are returned,
        ''' and a tool in two groups appears twice.
        ''' </summary>
        Friend Shared Function GetByToolType() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT fldpkID_tblCuttingTool AS _ID, ")
            sql.AppendLine("    fldfkESPCuttingCycleID_tblCuttingTool AS _ESPCuttingCycleID")
            sql.AppendLine("FROM tblCuttingTool INNER JOIN")
            sql.AppendLine("    tblCuttingToolGroupIndex ON ")
            sql.AppendLine("    tblCuttingTool.fldpkID_tblCuttingTool = tblCuttingToolGroupIndex.fldpkCuttingToolID_tblCuttingToolGroupIndex")
            ' Tools whose cycle matches but which belong to no group are dropped by the inner
            ' join. Only the queries here without the group join reach such tools.
            sql.AppendLine("Where fldfkESPCuttingCycleID_tblCuttingTool = @Tooltype ")
            Return sql.ToString
        End Function
        ''' <summary>
        ''' Unlike most tool queries, this result carries two more columns after _ID and
        ''' _ESPCuttingCycleID, the parameter code and its value, with no aliases.
        ''' </summary>
        Friend Shared Function GetByUnit_ToolType() As String
            ' There is no group join, so tools in no group are included, unlike the GetByGroupID
            ' variants. Because the filter fixes both the code and the value, every row's two
            ' extra columns hold 813 and the @Unit value.
            Dim sql As New Text.StringBuilder
            sql.AppendLine(vbTab & "SELECT tblCuttingTool.fldpkID_tblCuttingTool AS _ID, ")
            sql.AppendLine("    tblCuttingTool.fldfkESPCuttingCycleID_tblCuttingTool AS _ESPCuttingCycleID,")
            sql.AppendLine("     tblCuttingToolParameter.fldCLFileCode_tblCuttingToolParameter,")
            sql.AppendLine("     tblCuttingToolParameter.fldValue_tblCuttingToolParameter")
            sql.AppendLine("FROM tblCuttingTool INNER JOIN")
            sql.AppendLine("    tblCuttingToolParameter ON ")
            sql.AppendLine("    tblCuttingTool.fldpkID_tblCuttingTool = tblCuttingToolParameter.fldfkCuttingToolId_tblCuttingToolParameter" & vbTab)
            sql.AppendLine("Where fldCLFileCode_tblCuttingToolParameter = 813 and fldValue_tblCuttingToolParameter = @Unit and")
            sql.AppendLine("      fldfkESPCuttingCycleID_tblCuttingTool = @ToolType")
            Return sql.ToString
        End Function

        ''' <summary>
        ''' Returns the same two extra columns as GetByUnit_ToolType, matching only on the code 813
        ''' parameter.
        ''' </summary>
        Friend Shared Function GetByUnit() As String
            ' Works like GetByUnit_ToolType without the cycle filter. A tool with several code 813
            ' rows equal to @Unit appears once per such row.
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT tblCuttingTool.fldpkID_tblCuttingTool AS _ID, ")
            sql.AppendLine("    tblCuttingTool.fldfkESPCuttingCycleID_tblCuttingTool AS _ESPCuttingCycleID,")
            sql.AppendLine("     tblCuttingToolParameter.fldCLFileCode_tblCuttingToolParameter,")
            sql.AppendLine("     tblCuttingToolParameter.fldValue_tblCuttingToolParameter")
            sql.AppendLine("FROM tblCuttingTool INNER JOIN")
            sql.AppendLine("    tblCuttingToolParameter ON ")
            sql.AppendLine("    tblCuttingTool.fldpkID_tblCuttingTool = tblCuttingToolParameter.fldfkCuttingToolId_tblCuttingToolParameter" & vbTab)
            sql.AppendLine("Where fldCLFileCode_tblCuttingToolParameter = 813 and fldValue_tblCuttingToolParameter = @Unit")
            Return sql.ToString
        End Function

        ''' <summary>
        ''' No join, so grouped tools and orphans alike each appear once, in no set order.
        ''' </summary>
        Friend Shared Function GetAll() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT fldpkID_tblCuttingTool AS _ID, ")
            sql.AppendLine("    fldfkESPCuttingCycleID_tblCuttingTool AS _ESPCuttingCycleID")
            sql.AppendLine("FROM tblCuttingTool")
            Return sql.ToString
        End Function

        ''' <summary>
        ''' Lists the members of one group regardless of cycle or unit; the _ToolType and _Unit
        ''' variants add those filters to the same join. Tools in no group are reached only through
        ''' queries that skip this join, such as GetOrphans and GetAll.
        ''' </summary>
        Friend Shared Function GetByGroupID() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT fldpkID_tblCuttingTool AS _ID, ")
            sql.AppendLine("    fldfkESPCuttingCycleID_tblCuttingTool AS _ESPCuttingCycleID")
            sql.AppendLine("FROM tblCuttingTool INNER JOIN")
            sql.AppendLine("    tblCuttingToolGroupIndex ON ")
            sql.AppendLine("    tblCuttingTool.fldpkID_tblCuttingTool = tblCuttingToolGroupIndex.fldpkCuttingToolID_tblCuttingToolGroupIndex")
            sql.AppendLine("Where tblCuttingToolGroupIndex.fldpkCuttingToolGroupID_tblCuttingToolGroupIndex = @GroupId")
            Return sql.ToString
        End Function

#End Region

#Region " Update "


#End Region

    End Class
End Namespace
