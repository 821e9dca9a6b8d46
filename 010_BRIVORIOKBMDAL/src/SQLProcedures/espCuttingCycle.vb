' Supplies the SQL text for the cutting-cycle table: an insert, a delete by key, an update and
' several readers. Each reader returns the same four columns aliased _Id, _Name, _TechType and
' _ToolType, so a single mapper can read any of them. The caller binds the named parameters and
' executes the text, and these functions hold no state.
Namespace SQLProcedures
Friend Class espCuttingCycle
    Friend Shared Function Add() As String

        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("INSERT INTO tblESPCuttingCycle")
        sqlstring.AppendLine("(")
        sqlstring.AppendLine("fldpkID_tblESPCuttingCycle,")
        sqlstring.AppendLine("fldName_tblESPCuttingCycle,")
        sqlstring.AppendLine("fldfkTechnologyType_tlbTechnologyType,")
        sqlstring.AppendLine("fldfkToolType_tlbTechnologyType")
        sqlstring.AppendLine(")")
        sqlstring.AppendLine("VALUES")
        sqlstring.AppendLine("(")
        sqlstring.AppendLine("@Id,")
        sqlstring.AppendLine("@Name,")
        sqlstring.AppendLine("@TechType,")
        sqlstring.AppendLine("@ToolType")
        sqlstring.AppendLine(")")
        Return sqlstring.ToString()
    End Function

    ''' <summary>
    ''' The filter is on the primary key, so at most one row is removed, and no other table is
    ''' touched by this statement.
    ''' </summary>
    Friend Shared Function Delete() As String
        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("Delete From tblESPCuttingCycle")
        sqlstring.AppendLine("Where (fldpkID_tblESPCuttingCycle= @Id)")
        Return sqlstring.ToString()
    End Function
    Friend Shared Function GetAll() As String
        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("SELECT fldpkID_tblESPCuttingCycle AS _Id,")
        sqlstring.AppendLine("fldName_tblESPCuttingCycle AS _Name,")
        sqlstring.AppendLine("fldfkTechnologyType_tlbTechnologyType as _TechType,")
        sqlstring.AppendLine("fldfkToolType_tlbTechnologyType as _ToolType")
        sqlstring.AppendLine("FROM tblESPCuttingCycle")
        ' Sorting by the alias _Name works because ORDER BY is evaluated after the select list.
        sqlstring.AppendLine("ORDER BY _Name")
        Return sqlstring.ToString()
    End Function
    ''' <summary>
    ''' The join condition matches the filter, so this returns the same rows as GetByTechnologyType
    ''' but unsorted; the inner join drops only cycles whose technology-type row is missing.
    ''' </summary>
    Friend Shared Function GetByCycleType() As String
        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("SELECT tblESPCuttingCycle.fldpkID_tblESPCuttingCycle AS _Id,")
        sqlstring.AppendLine("tblESPCuttingCycle.fldName_tblESPCuttingCycle AS _Name,")
        sqlstring.AppendLine("tblESPCuttingCycle.fldfkTechnologyType_tlbTechnologyType as _TechType,")
        sqlstring.AppendLine("fldfkToolType_tlbTechnologyType as _ToolType")
        sqlstring.AppendLine("FROM tblESPCuttingCycle INNER JOIN")
        sqlstring.AppendLine("tblTechnologyType ON")
        sqlstring.AppendLine("tblESPCuttingCycle.fldfkTechnologyType_tlbTechnologyType = tblTechnologyType.fldpkID_tlbTechnologyType")
        sqlstring.AppendLine("WHERE tblTechnologyType.fldpkID_tlbTechnologyType = @Id")
        Return sqlstring.ToString()

    End Function
    ''' <summary>
    ''' The filter on the primary key yields at most one row, so the ORDER BY does not change the
    ''' result.
    ''' </summary>
    Friend Shared Function GetById() As String
        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("SELECT fldpkID_tblESPCuttingCycle AS _Id,")
        sqlstring.AppendLine("fldName_tblESPCuttingCycle AS _Name,")
        sqlstring.AppendLine("fldfkTechnologyType_tlbTechnologyType as _TechType,")
        sqlstring.AppendLine("fldfkToolType_tlbTechnologyType as _ToolType")
        sqlstring.AppendLine("FROM tblESPCuttingCycle")
        sqlstring.AppendLine("where fldpkID_tblESPCuttingCycle = @id")
        sqlstring.AppendLine("ORDER BY _Name")
        Return sqlstring.ToString()
    End Function
    Friend Shared Function GetByTechnologyType() As String
        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("SELECT tblESPCuttingCycle.fldpkID_tblESPCuttingCycle AS _Id,")
        sqlstring.AppendLine("tblESPCuttingCycle.fldName_tblESPCuttingCycle AS _Name,")
        sqlstring.AppendLine("tblESPCuttingCycle.fldfkTechnologyType_tlbTechnologyType as _TechType,")
        sqlstring.AppendLine("fldfkToolType_tlbTechnologyType as _ToolType")
        sqlstring.AppendLine("FROM tblESPCuttingCycle INNER JOIN")
        sqlstring.AppendLine("tblTechnologyType ON")
        sqlstring.AppendLine("tblESPCuttingCycle.fldfkTechnologyType_tlbTechnologyType = tblTechnologyType.fldpkID_tlbTechnologyType")
        sqlstring.AppendLine("WHERE tblTechnologyType.fldpkID_tlbTechnologyType = @Id")
        sqlstring.AppendLine("ORDER BY _Name")


        Return sqlstring.ToString()
    End Function

    ''' <summary>
    ''' The key is used only to find the row. Name, technology type and tool type are all
    ''' overwritten, so the caller must pass the current values for any column it does not mean to
    ''' change.
    ''' </summary>
    Friend Shared Function Update() As String

        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("UPDATE tblESPCuttingCycle")
        sqlstring.AppendLine("SET fldName_tblESPCuttingCycle =@Name,")
        sqlstring.AppendLine("fldfkTechnologyType_tlbTechnologyType = @TechType,")
        sqlstring.AppendLine("fldfkToolType_tlbTechnologyType = @ToolType")
        sqlstring.AppendLine("Where (fldpkID_tblESPCuttingCycle= @Id)")
        Return sqlstring.ToString()

    End Function


End Class
End Namespace
