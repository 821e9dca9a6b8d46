Imports System.Text

Namespace SQLProcedures
''' <summary>
''' Builds SQL text for condition rows and runs nothing. The caller must bind every @ name that
''' appears in the returned text. Each call builds a new string.
''' </summary>
Friend Class PartMaterialCondition

#Region "Queries"

    Friend Shared Function Add() As String
        Dim sb As New StringBuilder
        sb.AppendLine("INSERT INTO tblPartMaterialCondition")
        sb.AppendLine("(")
        sb.AppendLine("fldpkNameIdentifierID_tblPartMaterialCondition,")
        sb.AppendLine("fldName_tblPartMaterialCondition,")
        sb.AppendLine("tblPartMaterialCondition.fldStandard_tblPartMaterialCondition")
        sb.AppendLine(")")
        sb.AppendLine("VALUES")
        sb.AppendLine("(")
        sb.AppendLine("@Id,")
        sb.AppendLine("@Name,")
        sb.AppendLine("@StandardId")
        sb.AppendLine(")")

        Return sb.ToString()
    End Function

    Friend Shared Function Delete() As String
        Dim sb As New StringBuilder
        ' Each "--" note sits on its own line because AppendLine ends it. Any SQL appended after a
        ' note on the same line would become part of the comment and never run.
        sb.AppendLine("--Delete all Partmaterial indexes")
        ' In this DELETE ... FROM form only rows of tblPartMaterialIndex are removed; the group
        ' and condition tables just filter. For example, if condition 5 owns groups 10 and 11,
        ' every index row pointing at group 10 or 11 goes. This must run before the group delete,
        ' or the join finds no groups and those index rows are left behind.
        sb.AppendLine("Delete tblPartMaterialIndex")
        sb.AppendLine("FROM tblPartMaterialGroup INNER JOIN")
        sb.AppendLine("tblPartMaterialIndex ON")
        sb.AppendLine("tblPartMaterialGroup.fldpkID_tblPartMaterialGroup = tblPartMaterialIndex.fldpkPartMaterialGroupId_tblPartMaterialIndex")
        sb.AppendLine("INNER JOIN")
        sb.AppendLine("tblPartMaterialCondition ON")
        sb.AppendLine("tblPartMaterialGroup.fldfkPartMaterialConditionID_tblPartMaterialGroup")
        sb.AppendLine("= tblPartMaterialCondition.fldpkNameIdentifierID_tblPartMaterialCondition")
        sb.AppendLine("WHERE tblPartMaterialCondition.fldpkNameIdentifierID_tblPartMaterialCondition")
        sb.AppendLine("= @PartMaterialConditionId")

        sb.AppendLine("--Delete all SpeedfeedData")
        ' Same pattern as the index delete, joining condition to group to speed-feed data, so it
        ' also has to run while the groups still exist. Only tblSpeedFeedData rows are deleted
        ' here.
        sb.AppendLine("Delete tblSpeedFeedData")
        sb.AppendLine("FROM tblPartMaterialCondition INNER JOIN")
        sb.AppendLine("tblPartMaterialGroup ON")
        sb.AppendLine("tblPartMaterialCondition.fldpkNameIdentifierID_tblPartMaterialCondition")
        sb.AppendLine("= tblPartMaterialGroup.fldfkPartMaterialConditionID_tblPartMaterialGroup")
        sb.AppendLine("INNER JOIN")
        sb.AppendLine("tblSpeedFeedData ON")
        sb.AppendLine("tblPartMaterialGroup.fldpkID_tblPartMaterialGroup = tblSpeedFeedData.fldfkPartMaterialGroupID_tblSpeedFeedData")
        sb.AppendLine("WHERE tblPartMaterialCondition.fldpkNameIdentifierID_tblPartMaterialCondition")
        sb.AppendLine("= @PartMaterialConditionId")

        ' This join also needs the condition row, so the condition itself is deleted last.
        sb.AppendLine("--Delete entries from PartMaterialGroups")
        sb.AppendLine("Delete tblPartMaterialGroup")
        sb.AppendLine("FROM tblPartMaterialGroup INNER JOIN")
        sb.AppendLine("tblPartMaterialCondition ON")
        sb.AppendLine("tblPartMaterialGroup.fldfkPartMaterialConditionID_tblPartMaterialGroup")
        sb.AppendLine("= tblPartMaterialCondition.fldpkNameIdentifierID_tblPartMaterialCondition")
        sb.AppendLine("WHERE (tblPartMaterialCondition.fldpkNameIdentifierID_tblPartMaterialCondition")
        sb.AppendLine("=  @PartMaterialConditionId)")

        sb.AppendLine("--Delete all entries from tblPartMaterialConditions")
        ' Runs even when the earlier statements matched nothing, so a condition without groups is
        ' still removed. An unknown id makes all four statements affect zero rows, without raising
        ' an error.
        sb.AppendLine("Delete From tblPartMaterialCondition")
        sb.AppendLine("where fldpkNameIdentifierID_tblPartMaterialCondition= @PartMaterialConditionId")

        Return sb.ToString()
    End Function


    ''' <summary>
    ''' Every condition select returns the same aliases _Id, _Name and _StandardId, so keep them
    ''' matching when one changes. ORDER BY can use the alias because SQL Server sorts after the
    ''' select list is formed.
    ''' </summary>
    Friend Shared Function GetAll() As String
        Dim sb As New StringBuilder
        sb.AppendLine("SELECT tblPartMaterialCondition.fldpkNameIdentifierID_tblPartMaterialCondition AS _Id,")
        sb.AppendLine("tblPartMaterialCondition.fldName_tblPartMaterialCondition AS _Name,")
        sb.AppendLine("tblPartMaterialCondition.fldStandard_tblPartMaterialCondition as _StandardId")
        sb.AppendLine("FROM tblPartMaterialCondition")
        ' Sorts by the condition name only; rows with equal names come back in no guaranteed
        ' order.
        sb.AppendLine("ORDER BY _Name")
        Return sb.ToString()
    End Function


    Friend Shared Function GetAllByStandard() As String
        Dim sb As New StringBuilder
        sb.AppendLine("SELECT tblPartMaterialCondition.fldpkNameIdentifierID_tblPartMaterialCondition AS _Id,")
        sb.AppendLine("tblPartMaterialCondition.fldName_tblPartMaterialCondition AS _Name,")
        sb.AppendLine("tblPartMaterialCondition.fldStandard_tblPartMaterialCondition as _StandardId")
        sb.AppendLine("FROM tblPartMaterialCondition")
        sb.AppendLine("Where  tblPartMaterialCondition.fldStandard_tblPartMaterialCondition = @StandardId")
        sb.AppendLine("ORDER BY _Name")
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Filters by class only, across all standards. DISTINCT is needed because several groups can
    ''' pair the same condition with the class, one per standard for example, and each would
    ''' otherwise add its own row. With DISTINCT, ORDER BY may only use selected columns, which
    ''' _Name is.
    ''' </summary>
    Friend Shared Function GetByClass() As String
        Dim sb As New StringBuilder
        ' DISTINCT compares all three columns, but _Id is the condition key, so each condition
        ' appears once. For example, condition 7 reached through groups 20 and 21 of class 3
        ' yields a single row.
        sb.AppendLine("SELECT DISTINCT tblPartMaterialCondition.fldpkNameIdentifierID_tblPartMaterialCondition")
        sb.AppendLine("AS _Id, tblPartMaterialCondition.fldName_tblPartMaterialCondition AS _Name,")
        sb.AppendLine("tblPartMaterialCondition.fldStandard_tblPartMaterialCondition as _StandardId")
        sb.AppendLine("FROM tblPartMaterialCondition INNER JOIN")
        sb.AppendLine("tblPartMaterialGroup ON")
        sb.AppendLine("tblPartMaterialCondition.fldpkNameIdentifierID_tblPartMaterialCondition")
        sb.AppendLine("= tblPartMaterialGroup.fldfkPartMaterialConditionID_tblPartMaterialGroup")
        sb.AppendLine("WHERE tblPartMaterialGroup.fldfkPartMaterialClassID_tblPartMaterialGroup = @ClassId")
        sb.AppendLine("ORDER BY _Name")
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Same as GetByClass, but also limited by the condition's own standard column.
    ''' </summary>
    Friend Shared Function GetByClassId() As String
        Dim sb As New StringBuilder
        sb.AppendLine("SELECT DISTINCT tblPartMaterialCondition.fldpkNameIdentifierID_tblPartMaterialCondition")
        sb.AppendLine("AS _Id, tblPartMaterialCondition.fldName_tblPartMaterialCondition AS _Name,")
        sb.AppendLine("tblPartMaterialCondition.fldStandard_tblPartMaterialCondition as _StandardId")
        sb.AppendLine("FROM tblPartMaterialCondition INNER JOIN")
        sb.AppendLine("tblPartMaterialGroup ON")
        sb.AppendLine("tblPartMaterialCondition.fldpkNameIdentifierID_tblPartMaterialCondition")
        sb.AppendLine("= tblPartMaterialGroup.fldfkPartMaterialConditionID_tblPartMaterialGroup")
        ' Both tests must hold: the condition belongs to @StandardId and at least one of its
        ' groups has class @ClassId. The standard is tested on the condition row, not on the
        ' group.
        sb.AppendLine("WHERE tblPartMaterialGroup.fldfkPartMaterialClassID_tblPartMaterialGroup = @ClassId and tblPartMaterialCondition.fldStandard_tblPartMaterialCondition = @StandardId")
        sb.AppendLine("ORDER BY _Name")
        Return sb.ToString()
    End Function


    ''' <summary>
    ''' Filters on the key column and has no ORDER BY; an unknown id returns an empty result rather
    ''' than an error.
    ''' </summary>
    Friend Shared Function GetById() As String
        Dim sb As New StringBuilder
        sb.AppendLine("SELECT tblPartMaterialCondition.fldpkNameIdentifierID_tblPartMaterialCondition AS _Id,")
        sb.AppendLine("tblPartMaterialCondition.fldName_tblPartMaterialCondition AS _Name,")
        sb.AppendLine("tblPartMaterialCondition.fldStandard_tblPartMaterialCondition as _StandardId")
        sb.AppendLine("FROM tblPartMaterialCondition")
        sb.AppendLine("where tblPartMaterialCondition.fldpkNameIdentifierID_tblPartMaterialCondition  =  @PartMaterialConditionId")
        Return sb.ToString()
    End Function

    Friend Shared Function GetByMaterial() As String
        Dim sb As New StringBuilder
        sb.AppendLine("SELECT DISTINCT")
        sb.AppendLine("tblPartMaterialCondition.fldpkNameIdentifierID_tblPartMaterialCondition AS _Id, tblPartMaterialCondition.fldName_tblPartMaterialCondition AS _Name,")
        sb.AppendLine("tblPartMaterialCondition.fldStandard_tblPartMaterialCondition as _StandardId")
        sb.AppendLine("FROM         tblPartMaterialCondition INNER JOIN")
        sb.AppendLine("tblPartMaterialGroup ON")
        sb.AppendLine("tblPartMaterialCondition.fldpkNameIdentifierID_tblPartMaterialCondition = tblPartMaterialGroup.fldfkPartMaterialConditionID_tblPartMaterialGroup INNER")
        sb.AppendLine("JOIN")
        sb.AppendLine("tblPartMaterialIndex ON")
        sb.AppendLine("tblPartMaterialGroup.fldpkID_tblPartMaterialGroup = tblPartMaterialIndex.fldpkPartMaterialGroupId_tblPartMaterialIndex")
        sb.AppendLine("WHERE     (tblPartMaterialGroup.fldfkPartMaterialClassID_tblPartMaterialGroup = @ClassId) AND")
        sb.AppendLine("(tblPartMaterialCondition.fldStandard_tblPartMaterialCondition = @StandardId) AND")
        sb.AppendLine("(tblPartMaterialIndex.fldpkPartmaterialId_tblPartMaterialIndex = @MaterialId)")
        sb.AppendLine("order by _Name")
        Return sb.ToString()
    End Function

    Friend Shared Function Update() As String
        Dim sb As New StringBuilder
        sb.AppendLine("UPDATE tblPartMaterialCondition")
        sb.AppendLine("SET tblPartMaterialCondition.fldName_tblPartMaterialCondition = @Name,")
        sb.AppendLine("tblPartMaterialCondition.fldStandard_tblPartMaterialCondition = @StandardId")
        sb.AppendLine("Where fldpkNameIdentifierID_tblPartMaterialCondition = @Id")
        Return sb.ToString()
    End Function

#End Region

End Class
End Namespace
