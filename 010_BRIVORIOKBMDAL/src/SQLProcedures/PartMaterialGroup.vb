' Builds the SQL text for the tblPartMaterialGroup table. Each shared function returns a
' parameterised command string assembled line by line with a StringBuilder; nothing here opens a
' connection or binds values, so the caller must supply every @ parameter named in the returned
' text. A group row ties a class id, a condition id and a standard id to its own primary id. The
' select functions alias these columns to _Id, _ClassId, _ConditionId and _StandardId, and code
' reading the results depends on those aliases. Both delete scripts remove the dependent rows in
' tblPartMaterialIndex and tblSpeedFeedData before the group rows themselves.
Imports System.Text

Namespace SQLProcedures
''' <summary>
''' Shared functions only: no instance state is kept, so every call builds a fresh string.
''' </summary>
Public Class PartMaterialGroup

#Region "Queries"

    Friend Shared Function Add() As String
        Dim sb As New StringBuilder
        sb.AppendLine("INSERT INTO tblPartMaterialGroup")
        sb.AppendLine("(")
        sb.AppendLine("fldpkID_tblPartMaterialGroup,")
        sb.AppendLine("fldfkPartMaterialClassID_tblPartMaterialGroup,")
        sb.AppendLine("fldfkPartMaterialConditionID_tblPartMaterialGroup,")
        sb.AppendLine("fldStandard_tblPartMaterialGroup")
        sb.AppendLine(")")
        sb.AppendLine("VALUES")
        sb.AppendLine("(")
        sb.AppendLine("@Id,")
        sb.AppendLine("@ClassId,")
        sb.AppendLine("@ConditionId,")
        sb.AppendLine("@StandardId")
        sb.AppendLine(")")

        Return sb.ToString()
    End Function

    Friend Shared Function Delete() As String
        Dim sb As New StringBuilder
        ' AppendLine ends each "--" line with a line break, so the SQL comment stops there and
        ' does not swallow the DELETE that follows.
        sb.AppendLine("--Delete all entries from  partmaterialindex")
        sb.AppendLine("Delete  from tblPartMaterialIndex")
        sb.AppendLine("where fldpkPartMaterialGroupId_tblPartMaterialIndex= @PartMaterialGroupId")

        sb.AppendLine("--Delete all entries from SpeedFeedData")
        sb.AppendLine("Delete from tblSpeedFeedData")
        sb.AppendLine("Where fldfkPartMaterialGroupID_tblSpeedFeedData = @PartMaterialGroupId")

        sb.AppendLine("--Delete all entries from tblPartMaterialgroup")
        sb.AppendLine("Delete From tblPartMaterialGroup")
        sb.AppendLine("where fldpkID_tblPartMaterialGroup = @PartMaterialGroupId")

        Return sb.ToString()
    End Function

    Friend Shared Function DeleteByClass_Condition() As String
        Dim sb As New StringBuilder

        sb.AppendLine("--Delete all entries from  partmaterialindex")
        sb.AppendLine("Delete  from tblPartMaterialIndex")
        ' In T-SQL's DELETE ... FROM form, the first table named is the one rows are removed from,
        ' and the joined FROM clause only decides which of its rows match.
        sb.AppendLine("FROM         tblPartMaterialGroup INNER JOIN")
        sb.AppendLine("tblPartMaterialIndex ON tblPartMaterialGroup.fldpkID_tblPartMaterialGroup = tblPartMaterialIndex.fldpkPartMaterialGroupId_tblPartMaterialIndex")
        sb.AppendLine("Where    tblPartMaterialGroup.fldfkPartMaterialClassID_tblPartMaterialGroup =  @ClassId and")
        sb.AppendLine("tblPartMaterialGroup.fldfkPartMaterialConditionID_tblPartMaterialGroup = @ConditionId")

        sb.AppendLine("--Delete all entries from SpeedFeedData")
        sb.AppendLine("Delete from tblSpeedFeedData")
        sb.AppendLine("FROM         tblPartMaterialGroup INNER JOIN")
        sb.AppendLine("tblSpeedFeedData ON tblPartMaterialGroup.fldpkID_tblPartMaterialGroup = tblSpeedFeedData.fldfkPartMaterialGroupID_tblSpeedFeedData")
        sb.AppendLine("Where    tblPartMaterialGroup.fldfkPartMaterialClassID_tblPartMaterialGroup =  @ClassId and")
        sb.AppendLine("tblPartMaterialGroup.fldfkPartMaterialConditionID_tblPartMaterialGroup = @ConditionId")

        sb.AppendLine("--Delete all entries from tblPartMaterialgroup")
        sb.AppendLine("Delete From tblPartMaterialGroup")
        sb.AppendLine("where  fldfkPartMaterialClassID_tblPartMaterialGroup =  @ClassId and")
        sb.AppendLine("fldfkPartMaterialConditionID_tblPartMaterialGroup = @ConditionId")

            Return sb.ToString()
    End Function

    ''' <summary>
    ''' Only the id column is returned, and the caller decides existence by whether any row comes
    ''' back. The filter has no standard, so a matching class/condition pair under any standard
    ''' counts.
    ''' </summary>
    Friend Shared Function Exists() As String
        Dim sb As New StringBuilder
        sb.AppendLine("SELECT fldpkID_tblPartMaterialGroup AS _Id")
        sb.AppendLine("FROM tblPartMaterialGroup")
        sb.AppendLine("Where fldfkPartMaterialClassID_tblPartMaterialGroup = @ClassId and")
        sb.AppendLine("fldfkPartMaterialConditionID_tblPartMaterialGroup = @ConditionId")
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Returns every group row with no filter and no ORDER BY, so row order is whatever the server
    ''' yields.
    ''' </summary>
    Friend Shared Function GetAll() As String
        Dim sb As New StringBuilder
        sb.AppendLine("SELECT fldpkID_tblPartMaterialGroup AS _Id,")
        sb.AppendLine("fldfkPartMaterialClassID_tblPartMaterialGroup as _ClassId,")
        sb.AppendLine("fldfkPartMaterialConditionID_tblPartMaterialGroup as _ConditionId,")
        sb.AppendLine("fldStandard_tblPartMaterialGroup as _StandardId")
        sb.AppendLine("FROM tblPartMaterialGroup")
        Return sb.ToString()
    End Function
    Friend Shared Function GetAllByStandard() As String
        Dim sb As New StringBuilder
        sb.AppendLine("SELECT fldpkID_tblPartMaterialGroup AS _Id,")
        sb.AppendLine("fldfkPartMaterialClassID_tblPartMaterialGroup as _ClassId,")
        sb.AppendLine("fldfkPartMaterialConditionID_tblPartMaterialGroup as _ConditionId,")
        sb.AppendLine("fldStandard_tblPartMaterialGroup as _StandardId")
        sb.AppendLine("FROM tblPartMaterialGroup")
        sb.AppendLine("where fldStandard_tblPartMaterialGroup = @StandardId")
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' All three of class, condition and standard must match, and the result carries the full
    ''' column set under the same aliases as GetAll.
    ''' </summary>
    Friend Shared Function GetByClass_Condition() As String
        Dim sb As New StringBuilder
        sb.AppendLine("SELECT fldpkID_tblPartMaterialGroup AS _Id,")
        sb.AppendLine("fldfkPartMaterialClassID_tblPartMaterialGroup as _ClassId,")
        sb.AppendLine("fldfkPartMaterialConditionID_tblPartMaterialGroup as _ConditionId,")
        sb.AppendLine("fldStandard_tblPartMaterialGroup as _StandardId")
        sb.AppendLine("FROM tblPartMaterialGroup")
        sb.AppendLine("Where fldfkPartMaterialClassID_tblPartMaterialGroup = @ClassId and")
        sb.AppendLine("fldfkPartMaterialConditionID_tblPartMaterialGroup = @ConditionId and")
        sb.AppendLine("fldStandard_tblPartMaterialGroup = @StandardId")

        Return sb.ToString()
    End Function

    Friend Shared Function GetByClassId() As String
        Dim sb As New StringBuilder
        sb.AppendLine("SELECT fldpkID_tblPartMaterialGroup AS _Id,")
        sb.AppendLine("fldfkPartMaterialClassID_tblPartMaterialGroup as _ClassId,")
        sb.AppendLine("fldfkPartMaterialConditionID_tblPartMaterialGroup as _ConditionId,")
        sb.AppendLine("fldStandard_tblPartMaterialGroup as _StandardId")
        sb.AppendLine("FROM tblPartMaterialGroup")
        ' The two literals are concatenated into one line of SQL, and the space between them keeps
        ' "@ClassId" and "and" apart.
        sb.AppendLine("Where fldfkPartMaterialClassID_tblPartMaterialGroup = @ClassId " & _
                      " and fldStandard_tblPartMaterialGroup = @StandardId")
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' The standard is part of the filter, so an existing id stored under a different standard
    ''' returns no rows.
    ''' </summary>
    Friend Shared Function GetById() As String
        Dim sb As New StringBuilder
        sb.AppendLine("SELECT fldpkID_tblPartMaterialGroup AS _Id,")
        sb.AppendLine("fldfkPartMaterialClassID_tblPartMaterialGroup as _ClassId,")
        sb.AppendLine("fldfkPartMaterialConditionID_tblPartMaterialGroup as _ConditionId,")
        sb.AppendLine("fldStandard_tblPartMaterialGroup as _StandardId")
        sb.AppendLine("FROM tblPartMaterialGroup")
        sb.AppendLine("where fldpkID_tblPartMaterialGroup = @Id and" & _
                      " fldStandard_tblPartMaterialGroup = @StandardId")

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' This walks from tblPartMaterial through tblPartMaterialIndex to tblPartMaterialGroup. A
    ''' material indexed to several groups under the same standard yields one row per group, and one
    ''' with no index rows yields none.
    ''' </summary>
    Friend Shared Function GetByMaterialId() As String
        Dim sb As New StringBuilder
        sb.AppendLine("SELECT fldpkID_tblPartMaterialGroup AS _Id,")
        sb.AppendLine("fldfkPartMaterialClassID_tblPartMaterialGroup as _ClassId,")
        sb.AppendLine("fldfkPartMaterialConditionID_tblPartMaterialGroup as _ConditionId,")
        sb.AppendLine("fldStandard_tblPartMaterialGroup as _StandardId")
        sb.AppendLine("FROM tblPartMaterial INNER JOIN")
        sb.AppendLine("tblPartMaterialIndex ON")
        sb.AppendLine("tblPartMaterial.fldpkNameIdentifierId_tblPartMaterial = tblPartMaterialIndex.fldpkPartmaterialId_tblPartMaterialIndex")
        sb.AppendLine("INNER JOIN")
        sb.AppendLine("tblPartMaterialGroup ON")
        sb.AppendLine("tblPartMaterialIndex.fldpkPartMaterialGroupId_tblPartMaterialIndex")
        sb.AppendLine("= tblPartMaterialGroup.fldpkID_tblPartMaterialGroup")
        sb.AppendLine("WHERE tblPartMaterial.fldpkNameIdentifierId_tblPartMaterial = @MaterialId and" & _
                      " fldStandard_tblPartMaterialGroup = @StandardId")
        Return sb.ToString()
    End Function

    Friend Shared Function Update() As String
        Dim sb As New StringBuilder
        sb.AppendLine("UPDATE tblPartMaterialGroup")
        sb.AppendLine("SET   fldfkPartMaterialClassID_tblPartMaterialGroup = @ClassId,")
        sb.AppendLine("fldfkPartMaterialConditionID_tblPartMaterialGroup = @ConditionId,")
        sb.AppendLine("fldStandard_tblPartMaterialGroup = @StandardId")
        sb.AppendLine("Where fldpkID_tblPartMaterialGroup = @Id")

        Return sb.ToString()
    End Function

#End Region

End Class
End Namespace
