' Builds the SQL text for tblPartMaterialStandard, with each shared function returning a
' parameterised string that callers execute with their own values. The select functions alias
' columns to _Id and _Name. Delete is the broadest script: it clears every table shown here that
' carries the standard's id. Tables that can only be reached through joins are cleared while the
' rows those joins rely on still exist.
Imports System.Text

Namespace SQLProcedures
''' <summary>
''' Friend limits this class to its own assembly, unlike the Public PartMaterialGroup.
''' </summary>
Friend Class PartMaterialStandard

#Region "Queries"

    Friend Shared Function Add() As String
        Dim sb As New StringBuilder
        sb.AppendLine("INSERT INTO tblPartMaterialStandard")
        sb.AppendLine("(")
        sb.AppendLine("fldNameIdentifierId_tblPartMaterialStandard,")
        sb.AppendLine("fldName_tblPartMaterialStandard")
        sb.AppendLine(")")
        sb.AppendLine("VALUES")
        sb.AppendLine("(")
        sb.AppendLine("@Id,")
        sb.AppendLine("@name")
        sb.AppendLine(")")


        Return sb.ToString()
    End Function

    Friend Shared Function Delete() As String
        Dim sb As New StringBuilder

        ' Index rows hold a material id rather than a standard id, so they are found through
        ' tblPartMaterial. This must run before tblPartMaterial is emptied, or the join would
        ' match nothing.
        sb.AppendLine("--Delete all entries from tblPartmaterialIndex")
        sb.AppendLine("Delete tblPartMaterialIndex")
        sb.AppendLine("FROM tblPartMaterialStandard INNER JOIN")
        sb.AppendLine("tblPartMaterial ON")
        sb.AppendLine("tblPartMaterialStandard.fldNameIdentifierId_tblPartMaterialStandard = tblPartMaterial.fldfkPartMaterialStandardId_tblPartMaterial")
        sb.AppendLine("INNER JOIN")
        sb.AppendLine("tblPartMaterialIndex ON")
        sb.AppendLine("tblPartMaterial.fldpkNameIdentifierId_tblPartMaterial = tblPartMaterialIndex.fldpkPartmaterialId_tblPartMaterialIndex")
        sb.AppendLine("WHERE tblPartMaterialStandard.fldNameIdentifierId_tblPartMaterialStandard = @PartMaterialStandardId")


        ' Class-index rows are likewise found through tblPartMaterialClass by its standard column,
        ' so this precedes the class delete further down.
        sb.AppendLine("--Delete all entries from tblProcessMaterialClassIndex")
        sb.AppendLine("DELETE FROM tblProcessMaterialClassIndex")
        sb.AppendLine("FROM         tblPartMaterialClass INNER JOIN")
        sb.AppendLine("tblProcessMaterialClassIndex ON")
        sb.AppendLine("tblPartMaterialClass.fldpkNameIdentifierID_tblPartMaterialClass = tblProcessMaterialClassIndex.fldpkMaterialClassId_tblProcessMaterialClassIndex")
        sb.AppendLine("Where fldstandard_tblPartmaterialClass = @PartMaterialStandardId")

        sb.AppendLine("--Delete all entries from tblPartMaterial")
        sb.AppendLine("Delete From tblPartMaterial")
        sb.AppendLine("where fldfkPartMaterialStandardId_tblPartMaterial= @PartMaterialStandardId")

        ' Speed/feed rows carry the standard id directly, so no join is needed.
        sb.AppendLine("--Delete all entries from tblSpeedfeedData")
        sb.AppendLine("Delete From tblSpeedfeedData")
        sb.AppendLine("where fldStandard_tblSpeedfeedData= @PartMaterialStandardId")

        sb.AppendLine("--Delete all entries from  tblPartMaterialGroup")
        sb.AppendLine("Delete From tblPartMaterialGroup")
        sb.AppendLine("where fldStandard_tblPartMaterialGroup= @PartMaterialStandardId")

        sb.AppendLine("--Delete all entries from  tblPartMaterialClass")
        sb.AppendLine("Delete From tblPartMaterialClass")
        sb.AppendLine("where fldStandard_tblPartMaterialClass= @PartMaterialStandardId")

        sb.AppendLine("--Delete all entries from  tblPartMaterialCondition")
        sb.AppendLine("Delete From tblPartMaterialCondition")
        sb.AppendLine("where fldStandard_tblPartMaterialCondition= @PartMaterialStandardId")

        sb.AppendLine("--Delete all entries from  tblCutterMaterial")
        sb.AppendLine("Delete From tblCutterMaterial")
        sb.AppendLine("where fldStandard_tblCutterMaterial= @PartMaterialStandardId")

        sb.AppendLine("--Delete all entries from  tblOperation")
        sb.AppendLine("Delete From tblOperation")
        sb.AppendLine("where fldStandard_tblOperation = @PartMaterialStandardId")

        ' The standard row goes last, after every other table's rows carrying its id have been
        ' removed.
        sb.AppendLine("--Delete all entries from  tblPartMaterialStandard")
        sb.AppendLine("Delete From tblPartMaterialStandard")
        sb.AppendLine("where fldNameIdentifierId_tblPartMaterialStandard = @PartMaterialStandardId")
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' The ORDER BY uses the select alias _Name, which T-SQL allows in ORDER BY.
    ''' </summary>
    Friend Shared Function GetAll() As String
        Dim sb As New StringBuilder
        sb.AppendLine("SELECT tblPartMaterialStandard.fldNameIdentifierId_tblPartMaterialStandard")
        sb.AppendLine("AS _Id, tblPartMaterialStandard.fldName_tblPartMaterialStandard AS _Name")
        sb.AppendLine("FROM tblPartMaterialStandard")
        sb.AppendLine("ORDER BY _Name")

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Excludes the one standard whose id is written as a literal here, so this query needs no
    ''' parameters. Unlike GetAll, it has no ORDER BY.
    ''' </summary>
    Friend Shared Function GetAllNoCutData() As String
        Dim sb As New StringBuilder
        sb.AppendLine("SELECT tblPartMaterialStandard.fldNameIdentifierId_tblPartMaterialStandard")
        sb.AppendLine("AS _Id, tblPartMaterialStandard.fldName_tblPartMaterialStandard AS _Name")
        sb.AppendLine("FROM tblPartMaterialStandard")
        sb.AppendLine("where tblPartMaterialStandard.fldNameIdentifierId_tblPartMaterialStandard <> '{9fbcf5b2-248a-4113-b7a2-c7469fa844f3}'")

        Return sb.ToString()
    End Function

    Friend Shared Function GetById() As String
        Dim sb As New StringBuilder
        sb.AppendLine("SELECT tblPartMaterialStandard.fldNameIdentifierId_tblPartMaterialStandard")
        sb.AppendLine("AS _Id, tblPartMaterialStandard.fldName_tblPartMaterialStandard AS _Name")
        sb.AppendLine("FROM tblPartMaterialStandard")
        sb.AppendLine("where tblPartMaterialStandard.fldNameIdentifierId_tblPartMaterialStandard =  @PartMaterialStandardId")
        Return sb.ToString()
    End Function


    Friend Shared Function Update() As String
        Dim sb As New StringBuilder
        sb.AppendLine("UPDATE tblPartMaterialStandard")
        sb.AppendLine("SET tblPartMaterialStandard.fldName_tblPartMaterialStandard = @Name")
        sb.AppendLine("Where fldNameIdentifierId_tblPartMaterialStandard = @Id")
        Return sb.ToString()
    End Function
#End Region

End Class
End Namespace
