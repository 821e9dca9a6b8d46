' Builds SQL text for reading and changing part materials and their links to material groups, held
' in an index table that ties each material to a group and a standard. Each shared function
' appends fixed lines to a StringBuilder and returns the finished text; nothing is run here, and
' no values are put into the text. The caller runs the text and must supply every @ parameter it
' names. Material queries return one column shape and index queries another, so a caller can map
' each kind of result the same way.
Imports System.Text
Imports System.Data.SqlClient

Namespace SQLProcedures
    Class PartMaterial

        Friend Shared Function Add() As String
            Dim sb As New StringBuilder

            sb.AppendLine("INSERT INTO tblPartMaterial")
            sb.AppendLine("(")
            sb.AppendLine("fldpkNameIdentifierID_tblPartMaterial,")
            sb.AppendLine("fldfkPartMaterialStandardId_tblPartMaterial,")
            sb.AppendLine("fldUserFlag_tblPartMaterial,")
            sb.AppendLine("fldName_tblPartMaterial")
            sb.AppendLine(")")
            sb.AppendLine("VALUES")
            sb.AppendLine("(")
            sb.AppendLine("@Id,")
            sb.AppendLine("@StandardId,")
            sb.AppendLine("@UserFlag,")
            sb.AppendLine("@Name")
            sb.AppendLine(")")

            Return sb.ToString
        End Function

        Friend Shared Function Delete() As String
            Dim sb As New StringBuilder

            ' AppendLine ends each fragment with a line break, which is what stops these "--"
            ' comments before the next statement; if a comment and its statement were joined on
            ' one line, the statement would be commented out.
            sb.AppendLine("--Delete allentries from PartmaterialIndex")
            sb.AppendLine("Delete tblPartMaterialIndex")
            sb.AppendLine("FROM tblPartMaterialIndex INNER JOIN")
            sb.AppendLine("tblPartMaterial ON")
            sb.AppendLine("tblPartMaterialIndex.fldpkPartmaterialId_tblPartMaterialIndex = tblPartMaterial.fldpkNameIdentifierId_tblPartMaterial")
            sb.AppendLine("WHERE tblPartMaterialIndex.fldpkPartmaterialId_tblPartMaterialIndex")
            sb.AppendLine("= @PartMaterialId")

            ' This runs after the index delete, so no index row is left pointing at a removed
            ' material.
            sb.AppendLine("--Delete all entries from  tblPartMaterial")
            sb.AppendLine("Delete From tblPartMaterial")
            sb.AppendLine("where fldpkNameIdentifierID_tblPartMaterial= @PartMaterialId")

            Return sb.ToString
        End Function

        ''' <summary>
        ''' Favorites are materials whose user flag is 1. The result has one row per
        ''' material-to-group link, so a flagged material indexed into two groups gives two rows
        ''' with the same _MaterialId and different _Id values.
        ''' </summary>
        Friend Shared Function FavoritesGetAll() As String
            Dim sb As New StringBuilder

            ' _Id here is the group id from the index table, not the material id; the material id
            ' is returned as _MaterialId.
            sb.AppendLine("SELECT     tblPartMaterialIndex.fldpkPartMaterialGroupId_tblPartMaterialIndex AS _Id, tblPartMaterialStandard.fldName_tblPartMaterialStandard AS _Standard,")
            sb.AppendLine("tblPartMaterialStandard.fldNameIdentifierId_tblPartMaterialStandard AS _StandardId, tblPartMaterial.fldName_tblPartMaterial AS _Material,")
            sb.AppendLine("tblPartMaterial.fldpkNameIdentifierId_tblPartMaterial AS _MaterialId, tblPartMaterialClass.fldName_tblPartMaterialClass AS _Class,")
            sb.AppendLine("tblPartMaterialCondition.fldName_tblPartMaterialCondition AS _Condition")
            ' Every join is an inner join, so a flagged material is left out when it has no index
            ' row, when its group lacks a matching condition or class, or when its standard is
            ' missing.
            sb.AppendLine("FROM         tblPartMaterial INNER JOIN")
            sb.AppendLine("tblPartMaterialIndex ON")
            sb.AppendLine("tblPartMaterial.fldpkNameIdentifierId_tblPartMaterial = tblPartMaterialIndex.fldpkPartmaterialId_tblPartMaterialIndex INNER JOIN")
            sb.AppendLine("tblPartMaterialGroup ON")
            sb.AppendLine("tblPartMaterialIndex.fldpkPartMaterialGroupId_tblPartMaterialIndex = tblPartMaterialGroup.fldpkID_tblPartMaterialGroup INNER JOIN")
            sb.AppendLine("tblPartMaterialCondition ON")
            sb.AppendLine("tblPartMaterialGroup.fldfkPartMaterialConditionID_tblPartMaterialGroup = tblPartMaterialCondition.fldpkNameIdentifierID_tblPartMaterialCondition INNER")
            sb.AppendLine("JOIN")
            sb.AppendLine("tblPartMaterialClass ON")
            sb.AppendLine("tblPartMaterialGroup.fldfkPartMaterialClassID_tblPartMaterialGroup = tblPartMaterialClass.fldpkNameIdentifierID_tblPartMaterialClass INNER JOIN")
            sb.AppendLine("tblPartMaterialStandard ON")
            sb.AppendLine("tblPartMaterial.fldfkPartMaterialStandardId_tblPartMaterial = tblPartMaterialStandard.fldNameIdentifierId_tblPartMaterialStandard")
            sb.AppendLine("WHERE     (tblPartMaterial.fldUserFlag_tblPartMaterial = 1)")
            ' The sort uses the select-list aliases, which SQL Server allows in ORDER BY.
            sb.AppendLine("ORDER BY _Material, _Class, _Condition")


            Return sb.ToString
        End Function

        Friend Shared Function FavoritesGetByStandardId() As String
            Dim sb As New StringBuilder


            sb.AppendLine("SELECT     tblPartMaterialIndex.fldpkPartMaterialGroupId_tblPartMaterialIndex AS _Id, tblPartMaterialStandard.fldName_tblPartMaterialStandard AS _Standard,")
            sb.AppendLine("tblPartMaterialStandard.fldNameIdentifierId_tblPartMaterialStandard AS _StandardId, tblPartMaterial.fldName_tblPartMaterial AS _Material,")
            sb.AppendLine("tblPartMaterial.fldpkNameIdentifierId_tblPartMaterial AS _MaterialId, tblPartMaterialClass.fldName_tblPartMaterialClass AS _Class,")
            sb.AppendLine("tblPartMaterialCondition.fldName_tblPartMaterialCondition AS _Condition")
            sb.AppendLine("FROM         tblPartMaterial INNER JOIN")
            sb.AppendLine("tblPartMaterialIndex ON")
            sb.AppendLine("tblPartMaterial.fldpkNameIdentifierId_tblPartMaterial = tblPartMaterialIndex.fldpkPartmaterialId_tblPartMaterialIndex INNER JOIN")
            sb.AppendLine("tblPartMaterialGroup ON")
            sb.AppendLine("tblPartMaterialIndex.fldpkPartMaterialGroupId_tblPartMaterialIndex = tblPartMaterialGroup.fldpkID_tblPartMaterialGroup INNER JOIN")
            sb.AppendLine("tblPartMaterialCondition ON")
            sb.AppendLine("tblPartMaterialGroup.fldfkPartMaterialConditionID_tblPartMaterialGroup = tblPartMaterialCondition.fldpkNameIdentifierID_tblPartMaterialCondition INNER")
            sb.AppendLine("JOIN")
            sb.AppendLine("tblPartMaterialClass ON")
            sb.AppendLine("tblPartMaterialGroup.fldfkPartMaterialClassID_tblPartMaterialGroup = tblPartMaterialClass.fldpkNameIdentifierID_tblPartMaterialClass INNER JOIN")
            sb.AppendLine("tblPartMaterialStandard ON")
            sb.AppendLine("tblPartMaterial.fldfkPartMaterialStandardId_tblPartMaterial = tblPartMaterialStandard.fldNameIdentifierId_tblPartMaterialStandard")
            sb.AppendLine("WHERE (tblPartMaterial.fldUserFlag_tblPartMaterial = 1) and tblPartMaterial.fldfkPartMaterialStandardId_tblPartMaterial = @StandardId")
            sb.AppendLine("ORDER BY _Material, _Class, _Condition")


            Return sb.ToString
        End Function

        ''' <summary>
        ''' The returned columns _Id, _UserFlag, _Name and _StandardId have the same names and order
        ''' as those of GetByClassCondition, GetByGroupId, GetById and GetByStandardId, so one
        ''' reader mapping can serve all five.
        ''' </summary>
        Friend Shared Function GetAll() As String
            Dim sb As New StringBuilder

            sb.AppendLine("SELECT tblPartMaterial.fldpkNameIdentifierId_tblPartMaterial AS _Id,")
            sb.AppendLine("tblPartMaterial.fldUserFlag_tblPartMaterial as _UserFlag,")
            sb.AppendLine("tblPartMaterial.fldName_tblPartMaterial AS _Name,")
            sb.AppendLine("tblPartMaterial.fldfkPartMaterialStandardId_tblPartMaterial AS _StandardId")
            sb.AppendLine("FROM tblPartMaterial")
            sb.AppendLine("ORDER BY _Name")

            Return sb.ToString
        End Function

        Friend Shared Function GetByClassCondition() As String
            Dim sb As New StringBuilder

            sb.AppendLine("SELECT     tblPartMaterial.fldpkNameIdentifierId_tblPartMaterial AS _Id, tblPartMaterial.fldUserFlag_tblPartMaterial AS _UserFlag,")
            sb.AppendLine("tblPartMaterial.fldName_tblPartMaterial AS _Name, tblPartMaterial.fldfkPartMaterialStandardId_tblPartMaterial AS _StandardId")
            sb.AppendLine("FROM         tblPartMaterialIndex INNER JOIN")
            sb.AppendLine("tblPartMaterial ON tblPartMaterialIndex.fldpkPartmaterialId_tblPartMaterialIndex = tblPartMaterial.fldpkNameIdentifierId_tblPartMaterial INNER JOIN")
            sb.AppendLine("tblPartMaterialGroup ON tblPartMaterialIndex.fldpkPartMaterialGroupId_tblPartMaterialIndex = tblPartMaterialGroup.fldpkID_tblPartMaterialGroup")
            sb.AppendLine("WHERE tblPartMaterialGroup.fldfkPartMaterialClassID_tblPartMaterialGroup = @ClassId and tblPartMaterialGroup.fldfkPartMaterialConditionID_tblPartMaterialGroup = @ConditionId and")
            sb.AppendLine("tblPartMaterial.fldfkPartMaterialStandardId_tblPartMaterial = @StandardId")
            sb.AppendLine("ORDER BY _Name")
            Return sb.ToString
        End Function

        Friend Shared Function GetByGroupId() As String
            Dim sb As New StringBuilder


            sb.AppendLine("SELECT tblPartMaterial.fldpkNameIdentifierId_tblPartMaterial AS _Id,")
            sb.AppendLine("tblPartMaterial.fldUserFlag_tblPartMaterial as _UserFlag,")
            sb.AppendLine("tblPartMaterial.fldName_tblPartMaterial AS _Name,")
            sb.AppendLine("tblPartMaterial.fldfkPartMaterialStandardId_tblPartMaterial AS _StandardId")
            sb.AppendLine("FROM tblPartMaterialIndex INNER JOIN")
            sb.AppendLine("tblPartMaterial ON")
            sb.AppendLine("tblPartMaterialIndex.fldpkPartmaterialId_tblPartMaterialIndex = tblPartMaterial.fldpkNameIdentifierId_tblPartMaterial")
            sb.AppendLine("WHERE tblPartMaterialIndex.fldpkPartmaterialGroupId_tblPartMaterialIndex  = @GroupId")
            sb.AppendLine("ORDER BY _Name")
            Return sb.ToString
        End Function

        Friend Shared Function GetById() As String
            Dim sb As New StringBuilder

            sb.AppendLine("SELECT tblPartMaterial.fldpkNameIdentifierId_tblPartMaterial AS _Id,")
            sb.AppendLine("tblPartMaterial.fldUserFlag_tblPartMaterial as _UserFlag,")
            sb.AppendLine("tblPartMaterial.fldName_tblPartMaterial AS _Name,")
            sb.AppendLine("tblPartMaterial.fldfkPartMaterialStandardId_tblPartMaterial AS _StandardId")
            sb.AppendLine("FROM tblPartMaterial")
            sb.AppendLine("WHERE tblPartMaterial.fldpkNameIdentifierId_tblPartMaterial = @Id")
            sb.AppendLine("ORDER BY _Name")
            Return sb.ToString
        End Function

        Friend Shared Function GetByStandardId() As String
            Dim sb As New StringBuilder

            sb.AppendLine("SELECT tblPartMaterial.fldpkNameIdentifierId_tblPartMaterial AS _Id,")
            sb.AppendLine("tblPartMaterial.fldUserFlag_tblPartMaterial as _UserFlag,")
            sb.AppendLine("tblPartMaterial.fldName_tblPartMaterial AS _Name,")
            sb.AppendLine("tblPartMaterial.fldfkPartMaterialStandardId_tblPartMaterial AS _StandardId")
            sb.AppendLine("FROM tblPartMaterial")
            sb.AppendLine("Where tblPartMaterial.fldfkPartMaterialStandardId_tblPartMaterial = @StandardId")
            sb.AppendLine("ORDER BY _Name")


            Return sb.ToString
        End Function

        Friend Shared Function GetStandard() As String
            Dim sb As New StringBuilder

            sb.AppendLine("SELECT tblPartMaterialStandard.fldNameIdentifierId_tblPartMaterialStandard")
            sb.AppendLine("AS _Id, tblPartMaterialStandard.fldName_tblPartMaterialStandard AS _Name")
            sb.AppendLine("FROM tblPartMaterial INNER JOIN")
            sb.AppendLine("tblPartMaterialStandard ON")
            sb.AppendLine("tblPartMaterial.fldfkPartMaterialStandardId_tblPartMaterial = tblPartMaterialStandard.fldNameIdentifierId_tblPartMaterialStandard")
            sb.AppendLine("WHERE tblPartMaterial.fldpkNameIdentifierId_tblPartMaterial = @MaterialId")


            Return sb.ToString
        End Function

        ''' <summary>
        ''' Adds one link row; the standard is stored on the link itself as well as on the material.
        ''' </summary>
        Friend Shared Function IndexAdd() As String
            Dim sb As New StringBuilder

            sb.AppendLine("INSERT INTO tblPartMaterialIndex")
            sb.AppendLine("(")
            sb.AppendLine("fldpkPartmaterialId_tblPartMaterialIndex,")
            sb.AppendLine("fldpkPartmaterialGroupId_tblPartMaterialIndex,")
            sb.AppendLine("fldStandard_tblPartMaterialIndex")
            sb.AppendLine(")")
            sb.AppendLine("VALUES")
            sb.AppendLine("(")
            sb.AppendLine("@MaterialId,")
            sb.AppendLine("@GroupId,")
            sb.AppendLine("@StandardId")
            sb.AppendLine(")")

            Return sb.ToString
        End Function

        Friend Shared Function IndexDelete() As String
            Dim sb As New StringBuilder

            sb.AppendLine("Delete From TblPartMaterialIndex")
            sb.AppendLine("Where (fldpkPartmaterialGroupId_tblPartMaterialIndex= @GroupId) and (fldpkPartmaterialId_tblPartMaterialIndex = @MaterialId)")

            Return sb.ToString
        End Function

        ''' <summary>
        ''' Removes every link of a material but keeps the material row, unlike the first statement
        ''' of Delete, which does the same before removing the material.
        ''' </summary>
        Friend Shared Function IndexDeleteAllMaterial() As String
            Dim sb As New StringBuilder

            sb.AppendLine("Delete From TblPartMaterialIndex")
            sb.AppendLine("Where fldpkPartmaterialId_tblPartMaterialIndex = @MaterialId")

            Return sb.ToString
        End Function

        Friend Shared Function IndexGetAll() As String
            Dim sb As New StringBuilder

            sb.AppendLine("SELECT     fldpkPartmaterialId_tblPartMaterialIndex AS _MaterialId, fldpkPartMaterialGroupId_tblPartMaterialIndex AS _GroupId,")
            sb.AppendLine("fldStandard_tblPartMaterialIndex AS _StandardId")
            sb.AppendLine("FROM      tblPartMaterialIndex")

            Return sb.ToString
        End Function

        ''' <summary>
        ''' Filters links by the group's class and condition only; unlike GetByClassCondition, the
        ''' standard is returned but not used as a filter.
        ''' </summary>
        Friend Shared Function IndexGetByClassCondition() As String
            Dim sb As New StringBuilder

            sb.AppendLine("SELECT     tblPartMaterialIndex.fldpkPartmaterialId_tblPartMaterialIndex AS _MaterialId,  tblPartMaterialIndex.fldpkPartMaterialGroupId_tblPartMaterialIndex AS _GroupId,")
            sb.AppendLine("fldStandard_tblPartMaterialIndex AS _StandardId")
            sb.AppendLine("FROM tblPartMaterialIndex INNER JOIN")
            sb.AppendLine("tblPartMaterialGroup ON tblPartMaterialIndex.fldpkPartMaterialGroupId_tblPartMaterialIndex = tblPartMaterialGroup.fldpkID_tblPartMaterialGroup")
            sb.AppendLine("Where (tblPartMaterialGroup.fldfkPartMaterialClassID_tblPartMaterialGroup = @ClassId) and")
            sb.AppendLine("(tblPartMaterialGroup.fldfkPartMaterialConditionID_tblPartMaterialGroup = @ConditionId)")
            Return sb.ToString
        End Function

        Friend Shared Function IndexGetByGroupId() As String
            Dim sb As New StringBuilder

            sb.AppendLine("SELECT     fldpkPartmaterialId_tblPartMaterialIndex AS _MaterialId, fldpkPartMaterialGroupId_tblPartMaterialIndex AS _GroupId,")
            sb.AppendLine("fldStandard_tblPartMaterialIndex AS _StandardId")
            sb.AppendLine("FROM      tblPartMaterialIndex")
            ' The parameter is spelled @Groupid here, so the caller must add it under that name.
            sb.AppendLine("Where fldpkPartMaterialGroupId_tblPartMaterialIndex = @Groupid")

            Return sb.ToString
        End Function

        ''' <summary>
        ''' Looks up a single link by its group and material pair.
        ''' </summary>
        Friend Shared Function IndexGetById() As String
            Dim sb As New StringBuilder

            sb.AppendLine("SELECT     fldpkPartmaterialId_tblPartMaterialIndex AS _MaterialId, fldpkPartMaterialGroupId_tblPartMaterialIndex AS _GroupId,")
            sb.AppendLine("fldStandard_tblPartMaterialIndex AS _StandardId")
            sb.AppendLine("FROM      tblPartMaterialIndex")
            sb.AppendLine("Where fldpkPartMaterialGroupId_tblPartMaterialIndex = @Groupid and fldpkPartmaterialId_tblPartMaterialIndex = @MaterialId")

            Return sb.ToString
        End Function

        Friend Shared Function IndexUpdate() As String
            Dim sb As New StringBuilder

            sb.AppendLine("UPDATE tblPartMaterialIndex")
            sb.AppendLine("SET fldpkPartmaterialId_tblPartMaterialIndex = @MaterialId,")
            sb.AppendLine("fldpkPartMaterialGroupId_tblPartMaterialIndex = @GroupId,")
            sb.AppendLine("fldStandard_tblPartMaterialIndex = @StandardId")
            sb.AppendLine("Where fldpkPartMaterialGroupId_tblPartMaterialIndex = @GroupId and fldpkPartmaterialId_tblPartMaterialIndex = @MaterialId")

            Return sb.ToString

        End Function

        Friend Shared Function Update() As String
            Dim sb As New StringBuilder

            sb.AppendLine("UPDATE tblPartMaterial")
            sb.AppendLine("SET")
            sb.AppendLine("fldpkNameIdentifierID_tblPartMaterial = @Id,")
            sb.AppendLine("fldfkPartMaterialStandardId_tblPartMaterial = @StandardId,")
            sb.AppendLine("tblPartMaterial.fldUserFlag_tblPartMaterial = @UserFlag,")
            sb.AppendLine("fldName_tblPartMaterial = @Name")
            sb.AppendLine("Where fldpkNameIdentifierID_tblPartMaterial = @Id")

            Return sb.ToString
        End Function

        ''' <summary>
        ''' Changes only the favorite flag; FavoritesGetAll and FavoritesGetByStandardId list the
        ''' rows whose flag is 1.
        ''' </summary>
        Friend Shared Function UpdateFavoriteFlag() As String
            Dim sb As New StringBuilder

            sb.AppendLine("UPDATE tblPartMaterial")
            sb.AppendLine("SET  tblPartMaterial.fldUserFlag_tblPartMaterial = @UserFlag")
            sb.AppendLine("Where fldpkNameIdentifierID_tblPartMaterial = @Id")

            Return sb.ToString
        End Function

    End Class
End Namespace
