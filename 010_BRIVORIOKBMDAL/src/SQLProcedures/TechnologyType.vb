Namespace SQLProcedures
Friend Class TechnologyType
#Region "Snippet: SQLUpdateTechnologyType"
    Friend Shared Function Update() As String
        Dim strSQLCmd As New Text.StringBuilder

        ' Only the name changes. The row is picked by @Id, and an @Id that matches no row updates
        ' nothing.
        strSQLCmd.AppendLine("UPDATE tblTechnologyType")
        strSQLCmd.AppendLine("SET fldName_tlbTechnologyType =@Name")
        strSQLCmd.AppendLine("Where (fldpkID_tlbTechnologyType= @Id)")

        ' AppendLine ends each fragment with a line break, which keeps the clauses separated in
        ' the returned text.
        Return strSQLCmd.ToString

    End Function
#End Region
#Region "Snippet: SQLGetAllTechnologyType"
    Friend Shared Function GetAll() As String
        Dim strSQLCmd As New Text.StringBuilder

        ' The _Id and _Name aliases are the column names the caller reads, so renaming them means
        ' changing every reader of this result.
        strSQLCmd.AppendLine("SELECT fldpkID_tlbTechnologyType AS _Id,")
        strSQLCmd.AppendLine("fldName_tlbTechnologyType AS _Name")
        strSQLCmd.AppendLine("FROM tblTechnologyType")
        ' Sorting uses the _Name alias from the select list, so rows come back ordered by name.
        strSQLCmd.AppendLine("ORDER BY _Name")

        Return strSQLCmd.ToString
    End Function
#End Region
#Region "Snippet: SQLGetTechnologyTypeById"
    Friend Shared Function GetById() As String
        Dim strSQLCmd As New Text.StringBuilder

        ' Uses the same _Id and _Name aliases as GetAll, so one reader mapping serves both
        ' queries; an @Id with no match gives an empty result.
        strSQLCmd.AppendLine("SELECT fldpkID_tlbTechnologyType AS _Id,")
        strSQLCmd.AppendLine("fldName_tlbTechnologyType AS _Name")
        strSQLCmd.AppendLine("FROM tblTechnologyType")
        strSQLCmd.AppendLine("Where (fldpkID_tlbTechnologyType= @Id)")

        Return strSQLCmd.ToString
    End Function
#End Region
#Region "Snippet: SQLDeleteTechnologyType"
    Friend Shared Function Delete() As String
        Dim strSQLCmd As New Text.StringBuilder

        strSQLCmd.AppendLine("Delete From tblTechnologyType")
        ' Only rows whose key equals @Id are removed; an unmatched @Id deletes nothing.
        strSQLCmd.AppendLine("Where (fldpkID_tlbTechnologyType= @Id)")

        Return strSQLCmd.ToString
    End Function
#End Region
#Region "Snippet: SQLAddTechnologyType"
    Friend Shared Function Add() As String
        Dim strSQLCmd As New Text.StringBuilder

        strSQLCmd.AppendLine("INSERT INTO tblTechnologyType")
        strSQLCmd.AppendLine("(")
        ' The key column is listed, so the caller supplies the key value through @Id rather than
        ' leaving it out of the insert.
        strSQLCmd.AppendLine("fldpkID_tlbTechnologyType,")
        strSQLCmd.AppendLine("fldName_tlbTechnologyType")
        strSQLCmd.AppendLine(")")
        strSQLCmd.AppendLine("VALUES")
        strSQLCmd.AppendLine("(")
        strSQLCmd.AppendLine("@Id,")
        strSQLCmd.AppendLine("@Name")
        strSQLCmd.AppendLine(")")

        Return strSQLCmd.ToString
    End Function
#End Region
End Class
End Namespace
