' Builds the SQL text for cutter material rows as plain strings; each shared function returns one
' statement or batch and runs nothing itself. Callers must run the text on their own command and
' bind the named parameters it uses, which differ by function: @Id for Add and Update,
' @CutterMaterialId for Delete and GetById, and @StandardId for GetAllByStandard, Add and Update.
' The column aliases _Id, _Name and _StandardId are the names callers read from each result set.
Imports System.Text

Namespace SQLProcedures
Friend Class CutterMaterial

    Friend Shared Function Add() As String
        'Adds one entry into the database.
        Dim SQL As New StringBuilder

        SQL.AppendLine("INSERT INTO tblcuttermaterial")
        SQL.AppendLine("(")
        SQL.AppendLine("fldpkNameIdentifierID_tblCutterMaterial,")
        SQL.AppendLine("fldName_tblCutterMaterial,")
        SQL.AppendLine("fldStandard_tblCutterMaterial")
        SQL.AppendLine(")")
        SQL.AppendLine("VALUES")
        SQL.AppendLine("(")
        SQL.AppendLine("@Id,")
        SQL.AppendLine("@Name,")
        SQL.AppendLine("@StandardId")
        SQL.AppendLine(")")

        Return SQL.ToString

    End Function

    Friend Shared Function Delete() As String
        'Deletes one entry from the database.
        '
        'Delete all entries of speed feeds, first, so they don't disappear
        Dim SQL As New StringBuilder

        ' Speed feed rows that point at the material are removed before the material row itself,
        ' so these two statements must stay in this order. Both statements filter on the same
        ' @CutterMaterialId value.
        SQL.AppendLine("--Delete all entries from SpeedFeedData")
        SQL.AppendLine("Delete from tblSpeedFeedData")
        SQL.AppendLine("Where fldfkCutterMaterialID_tblSpeedFeedData = @CutterMaterialId")

        SQL.AppendLine("--Delete all entries from  tblCutterMaterial")
        SQL.AppendLine("Delete From tblCutterMaterial")
        SQL.AppendLine("where fldpkNameIdentifierID_tblCutterMaterial = @CutterMaterialId")


        Return SQL.ToString
    End Function

    Friend Shared Function GetById() As String
        'Returns an entry from the database based on its id.
        Dim SQL As New StringBuilder

        ' Yields no rows when @CutterMaterialId matches no key, and at most one row otherwise,
        ' because the filter is on the primary key column.
        SQL.AppendLine("SELECT tblCutterMaterial.fldpkNameIdentifierID_tblCutterMaterial AS _ID,")
        SQL.AppendLine("tblCutterMaterial.fldName_tblCutterMaterial AS _Name,")
        SQL.AppendLine("tblCutterMaterial.fldStandard_tblCutterMaterial as _StandardId")
        SQL.AppendLine("FROM tblCutterMaterial")
        SQL.AppendLine("where tblCutterMaterial.fldpkNameIdentifierID_tblCutterMaterial  =  @CutterMaterialId")

        Return SQL.ToString
    End Function

    Friend Shared Function GetAll() As String
        'Returns all entries in the database.
        Dim SQL As New StringBuilder

        SQL.AppendLine("SELECT tblCutterMaterial.fldpkNameIdentifierID_tblCutterMaterial AS _Id,")
        SQL.AppendLine("tblCutterMaterial.fldName_tblCutterMaterial AS _Name,")
        SQL.AppendLine("tblCutterMaterial.fldStandard_tblCutterMaterial as _StandardId")
        SQL.AppendLine("FROM tblCutterMaterial")
        ' Rows are ordered by the _Name alias, so the list comes back sorted by material name.
        SQL.AppendLine("ORDER BY _Name")

        Return SQL.ToString
    End Function

    Friend Shared Function GetAllByStandard() As String
        'Returns all entries in the database for one standard.
        Dim SQL As New StringBuilder

        SQL.AppendLine("SELECT tblCutterMaterial.fldpkNameIdentifierID_tblCutterMaterial AS _Id,")
        SQL.AppendLine("tblCutterMaterial.fldName_tblCutterMaterial AS _Name,")
        SQL.AppendLine("tblCutterMaterial.fldStandard_tblCutterMaterial as _StandardId")
        SQL.AppendLine("FROM tblCutterMaterial")
        ' Filters on the standard column, which holds the @StandardId value written by Add and
        ' Update.
        SQL.AppendLine("Where tblCutterMaterial.fldStandard_tblCutterMaterial = @StandardId")
        SQL.AppendLine("ORDER BY _Name")

        Return SQL.ToString
    End Function

    Friend Shared Function Update() As String
        'Updates an entry.
        '
        Dim SQL As New StringBuilder

        SQL.AppendLine("UPDATE  tblCutterMaterial")
        SQL.AppendLine("SET  tblCutterMaterial.fldName_tblCutterMaterial = @Name,")
        SQL.AppendLine("tblCutterMaterial.fldStandard_tblCutterMaterial = @StandardId")
        ' The key itself is never changed; only the name and standard are rewritten, and only for
        ' the row whose key matches @Id.
        SQL.AppendLine("Where fldpkNameIdentifierID_tblCutterMaterial = @Id")

        Return SQL.ToString
    End Function

End Class
End Namespace
