Namespace SQLProcedures
''' <summary>
''' SQL Statements related to the operation
''' </summary>
Friend Class Operation

#Region " Functions "
    Friend Shared Function Add() As String

        Dim sSQLStatement As New System.Text.StringBuilder

        sSQLStatement.AppendLine("INSERT INTO tblOperation")
        sSQLStatement.AppendLine("(")
        sSQLStatement.AppendLine("fldpkNameIdentifierID_tblOperation,")
        sSQLStatement.AppendLine("fldName_tblOperation,")
        sSQLStatement.AppendLine("fldStandard_tblOperation")
        sSQLStatement.AppendLine(")")
        sSQLStatement.AppendLine("VALUES")
        sSQLStatement.AppendLine("(")
        sSQLStatement.AppendLine("@Id,")
        sSQLStatement.AppendLine("@Name,")
        sSQLStatement.AppendLine("@StandardId")
        sSQLStatement.AppendLine(")")

        Return sSQLStatement.ToString

    End Function

    Friend Shared Function Delete() As String

        Dim sSQLStatement As New System.Text.StringBuilder

        ' The "--" lines are SQL line comments. They only work because AppendLine ends each one
        ' with a line break; without it, the DELETE that follows would be commented out too.
        sSQLStatement.AppendLine("--Delete SpeedfeedData")
        sSQLStatement.AppendLine("Delete from tblSpeedFeedData")
        sSQLStatement.AppendLine("Where fldfkOperationID_tblSpeedFeedData = @OperationId")

        sSQLStatement.AppendLine("--Delete all entries from  tblCutterMaterial")
        sSQLStatement.AppendLine("Delete From tblOperation")
        sSQLStatement.AppendLine("where fldpkNameIdentifierID_tblOperation= @OperationId")

        Return sSQLStatement.ToString

    End Function

    ''' <summary>
    ''' Columns are aliased as _Id, _Name and _StandardId for the code that reads them, and ORDER BY
    ''' refers to the _Name alias, so rows come back sorted by name.
    ''' </summary>
    Friend Shared Function GetAll() As String

        Dim sSQLStatement As New System.Text.StringBuilder

        sSQLStatement.AppendLine("SELECT tblOperation.fldpkNameIdentifierID_tblOperation AS _Id,")
        sSQLStatement.AppendLine("tblOperation.fldName_tblOperation AS _Name,")
        sSQLStatement.AppendLine("tblOperation.fldStandard_tblOperation as _StandardId")
        sSQLStatement.AppendLine("FROM tblOperation")
        sSQLStatement.AppendLine("ORDER BY _Name")

        Return sSQLStatement.ToString

    End Function

    ''' <summary>
    ''' Returns the same columns as GetAll, limited to one standard. No row comes back when the
    ''' standard has no operations.
    ''' </summary>
    Friend Shared Function GetAllByStandard() As String

        Dim sSQLStatement As New System.Text.StringBuilder

        sSQLStatement.AppendLine("SELECT tblOperation.fldpkNameIdentifierID_tblOperation AS _Id,")
        sSQLStatement.AppendLine("tblOperation.fldName_tblOperation AS _Name,")
        sSQLStatement.AppendLine("tblOperation.fldStandard_tblOperation as _StandardId")
        sSQLStatement.AppendLine("FROM tblOperation")
        ' The WHERE clause has to sit before ORDER BY. Apart from this filter on @StandardId, the
        ' statement is identical to GetAll.
        sSQLStatement.AppendLine("Where tblOperation.fldStandard_tblOperation = @StandardId")

        sSQLStatement.AppendLine("ORDER BY _Name")

        Return sSQLStatement.ToString

    End Function

    Friend Shared Function GetById() As String

        Dim sSQLStatement As New System.Text.StringBuilder

        sSQLStatement.AppendLine("SELECT tblOperation.fldpkNameIdentifierID_tblOperation AS _ID,")
        sSQLStatement.AppendLine("tblOperation.fldName_tblOperation AS _Name,")
        sSQLStatement.AppendLine("tblOperation.fldStandard_tblOperation as _StandardId")
        sSQLStatement.AppendLine("FROM tblOperation")
        sSQLStatement.AppendLine("where tblOperation.fldpkNameIdentifierID_tblOperation  =  @OperationId")

        Return sSQLStatement.ToString

    End Function

    Friend Shared Function Update() As String

        Dim sSQLStatement As New System.Text.StringBuilder

        sSQLStatement.AppendLine("UPDATE tblOperation")
        sSQLStatement.AppendLine("SET fldName_tblOperation = @Name,")
        sSQLStatement.AppendLine("fldStandard_tblOperation = @StandardId")

        sSQLStatement.AppendLine("Where fldpkNameIdentifierID_tblOperation = @Id")

        Return sSQLStatement.ToString

    End Function

#End Region

End Class
End Namespace
