Namespace SQLProcedures
''' <summary>
''' Builds the SQL text for the unit table, in the same shape as espFeatureType: a key and a name.
''' </summary>
Friend Class espUnit
    Friend Shared Function Add() As String

        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("INSERT INTO tblEspUnit")
        sqlstring.AppendLine("(")
        sqlstring.AppendLine("fldpkID_tblESPUnit,")
        sqlstring.AppendLine("fldName_tblESPUnit")
        sqlstring.AppendLine(")")
        sqlstring.AppendLine("VALUES")
        sqlstring.AppendLine("(")
        sqlstring.AppendLine("@Id,")
        sqlstring.AppendLine("@Name")
        sqlstring.AppendLine(")")

        Return sqlstring.ToString()
    End Function

    Friend Shared Function Delete() As String
        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("Delete From tblespunit")
        sqlstring.AppendLine("Where (fldpkID_tblESPUnit= @Id)")
        Return sqlstring.ToString()
    End Function
    ''' <summary>
    ''' Unfiltered, so all units are returned in name order. An empty table yields no rows.
    ''' </summary>
    Friend Shared Function GetAll() As String
        Dim sqlstring As New System.Text.StringBuilder
        ' The aliases _Id and _Name match espFeatureType's, and ORDER BY relies on _Name.
        sqlstring.AppendLine("SELECT fldpkID_tblESPUnit AS _Id,")
        sqlstring.AppendLine("fldName_tblESPUnit AS _Name")
        sqlstring.AppendLine("FROM tblESPUnit")
        sqlstring.AppendLine("ORDER BY _Name")
        Return sqlstring.ToString()
    End Function
    Friend Shared Function GetById() As String
        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("SELECT fldpkID_tblESPUnit AS _Id,")
        sqlstring.AppendLine("fldName_tblESPUnit AS _Name")
        sqlstring.AppendLine("FROM tblESPUnit")
        sqlstring.AppendLine("where fldpkID_tblESPUnit = @id")
        sqlstring.AppendLine("ORDER BY _Name")
        Return sqlstring.ToString()
    End Function

    ''' <summary>
    ''' Only the name column is set; the key in the WHERE clause is left unchanged. A key with no
    ''' matching row updates nothing.
    ''' </summary>
    Friend Shared Function Update() As String

        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("UPDATE tblespunit")
        sqlstring.AppendLine("SET fldName_tblESPUnit =@Name")
        sqlstring.AppendLine("Where (fldpkID_tblESPUnit= @Id)")
        Return sqlstring.ToString()

    End Function
End Class
End Namespace
