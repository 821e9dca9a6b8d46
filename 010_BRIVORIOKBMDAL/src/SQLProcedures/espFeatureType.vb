Namespace SQLProcedures
''' <summary>
''' Builds the SQL text for tblESPFeatureType, which holds only a key and a name.
''' </summary>
Friend Class espFeatureType
    Friend Shared Function Update() As String

        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("UPDATE tblESPFeatureType")
        sqlstring.AppendLine("SET fldName_tblESPFeatureType =@Name")
        sqlstring.AppendLine("Where (fldpkID_tblESPFeatureType= @Id)")
        Return sqlstring.ToString()

    End Function
    Friend Shared Function GetById() As String
        Dim sqlstring As New System.Text.StringBuilder
        ' ORDER BY _Name below relies on this alias, so both must change together.
        sqlstring.AppendLine("SELECT fldpkID_tblESPFeatureType AS _Id,")
        sqlstring.AppendLine("fldName_tblESPFeatureType AS _Name")
        sqlstring.AppendLine("FROM tblESPFeatureType")
        sqlstring.AppendLine("where fldpkID_tblESPFeatureType = @id")
        sqlstring.AppendLine("ORDER BY _Name")
        Return sqlstring.ToString()
    End Function
    ''' <summary>
    ''' There is no WHERE clause, so every row comes back, sorted by name. An empty table gives an
    ''' empty result rather than an error.
    ''' </summary>
    Friend Shared Function GetAll() As String
        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("SELECT fldpkID_tblESPFeatureType AS _Id,")
        sqlstring.AppendLine("fldName_tblESPFeatureType AS _Name")
        sqlstring.AppendLine("FROM tblESPFeatureType")
        sqlstring.AppendLine("ORDER BY _Name")
        Return sqlstring.ToString()
    End Function
    Friend Shared Function Delete() As String
        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("Delete From tblESPFeatureType")
        sqlstring.AppendLine("Where (fldpkID_tblESPFeatureType= @Id)")
        Return sqlstring.ToString()
    End Function
    Friend Shared Function Add() As String

        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("INSERT INTO tblESPFeatureType")
        sqlstring.AppendLine("(")
        sqlstring.AppendLine("fldpkID_tblESPFeatureType,")
        sqlstring.AppendLine("fldName_tblESPFeatureType")
        sqlstring.AppendLine(")")
        sqlstring.AppendLine("VALUES")
        sqlstring.AppendLine("(")
        sqlstring.AppendLine("@Id,")
        sqlstring.AppendLine("@Name")
        sqlstring.AppendLine(")")
        Return sqlstring.ToString()
    End Function


End Class
End Namespace
