' Builds the SQL command text for the feature-case table and returns each statement as a string;
' the caller supplies the connection and binds the named parameters. Every function keeps no state
' and rebuilds its text on each call, one clause per line. The readers all return the same two
' columns under the aliases _Id and _FeatureTypeId, so one row-mapping routine can read any of
' them; they differ only in which rows they filter or join. Delete is a multi-statement batch
' whose order matters.
Namespace SQLProcedures
Friend Class FeatureCase
    Friend Shared Function Add() As String

        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("INSERT INTO tblFeatureCase")
        sqlstring.AppendLine("(")
        sqlstring.AppendLine("fldpkFeatureCaseId_tblFeatureCase,")
        sqlstring.AppendLine("fldfkFeatureTypeId_tblFeatureCase")
        sqlstring.AppendLine(")")
        sqlstring.AppendLine("VALUES")
        sqlstring.AppendLine("(")
        sqlstring.AppendLine("@Id,")
        sqlstring.AppendLine("@FeatureTypeId")
        sqlstring.AppendLine(")")
        Return sqlstring.ToString()
    End Function
    
    Friend Shared Function Delete() As String
        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("--Delete all values from tblvalueindex")
        sqlstring.AppendLine("delete from tblvalueindex")
        sqlstring.AppendLine("Where fldpkFeatureCaseId_tblValueIndex = @Id")
        sqlstring.AppendLine("--Delete  entries from  tblProcessIndex")
        sqlstring.AppendLine("Delete From tblProcessIndex")
        sqlstring.AppendLine("Where (fldpkFeatureCaseId_tblProcessIndex  = @Id )")
        ' This statement runs before the feature-case delete, so value-index rows go while their
        ' feature case still exists; the left joins also catch value-index rows whose feature case
        ' is already gone.
        sqlstring.AppendLine("-- delete the value indexes for feature cases with no processes attached")
        sqlstring.AppendLine("Delete tblValueindex")
        sqlstring.AppendLine("FROM tblValueIndex LEFT OUTER JOIN")
        sqlstring.AppendLine("tblFeatureCase ON")
        sqlstring.AppendLine("tblValueIndex.fldpkFeatureCaseId_tblValueIndex = tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase")
        sqlstring.AppendLine("LEFT OUTER JOIN")
        sqlstring.AppendLine("tblProcessIndex ON")
        sqlstring.AppendLine("tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase = tblProcessIndex.fldpkFeatureCaseId_tblProcessIndex")
        sqlstring.AppendLine("WHERE tblProcessIndex.fldpkFeatureCaseId_tblProcessIndex IS NULL")
        sqlstring.AppendLine("-- Delete all Feature Cases with no process attached")
        sqlstring.AppendLine("Delete tblFeatureCase")
        sqlstring.AppendLine("FROM tblFeatureCase LEFT OUTER JOIN")
        sqlstring.AppendLine("tblProcessIndex ON")
        sqlstring.AppendLine("tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase = tblProcessIndex.fldpkFeatureCaseId_tblProcessIndex")
        sqlstring.AppendLine("WHERE tblProcessIndex.fldpkFeatureCaseId_tblProcessIndex IS NULL")
        Return sqlstring.ToString()
    End Function
    ''' <summary>
    ''' There is no filter and no ORDER BY, so row order is whatever the database returns.
    ''' </summary>
    Friend Shared Function GetAll() As String
        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("SELECT fldpkFeatureCaseId_tblFeatureCase AS _Id,")
        sqlstring.AppendLine("fldfkFeatureTypeId_tblFeatureCase AS _FeatureTypeId")
        sqlstring.AppendLine("FROM tblFeatureCase")
        Return sqlstring.ToString()
    End Function
    Friend Shared Function GetByFeatureCaseId() As String
        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("SELECT fldpkFeatureCaseId_tblFeatureCase AS _Id,")
        sqlstring.AppendLine("fldfkFeatureTypeId_tblFeatureCase AS _FeatureTypeId")
        sqlstring.AppendLine("FROM tblFeatureCase")
        sqlstring.AppendLine("Where fldpkFeatureCaseId_tblFeatureCase = @FeatureCaseId")
        Return sqlstring.ToString()
    End Function
    Friend Shared Function GetByFeatureType() As String
        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("SELECT fldpkFeatureCaseId_tblFeatureCase AS _Id,")
        sqlstring.AppendLine("fldfkFeatureTypeId_tblFeatureCase AS _FeatureTypeId")
        sqlstring.AppendLine("FROM tblFeatureCase")
        sqlstring.AppendLine("Where fldfkFeatureTypeId_tblFeatureCase = @FeatureTypeId")
        Return sqlstring.ToString()
    End Function
    Friend Shared Function GetByFeatureTypeOnly() As String
        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("SELECT fldpkFeatureCaseId_tblFeatureCase AS _Id,")
        sqlstring.AppendLine("fldfkFeatureTypeId_tblFeatureCase AS _FeatureTypeId")
        sqlstring.AppendLine("FROM         tblFeatureCase LEFT OUTER JOIN")
        sqlstring.AppendLine("tblValueIndex ON tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase = tblValueIndex.fldpkFeatureCaseId_tblValueIndex")
        sqlstring.AppendLine("WHERE     (tblValueIndex.fldpkValueId_tblValueIndex IS NULL) and")
        sqlstring.AppendLine("(fldfkFeatureTypeId_tblFeatureCase = @FeatureTypeId)")
        Return sqlstring.ToString()
    End Function
    ''' <summary>
    ''' A feature case can reach the part type through several feature-type-index rows, so DISTINCT
    ''' removes the repeated rows; it applies to both selected columns together, not only to the one
    ''' in parentheses.
    ''' </summary>
    Friend Shared Function GetByPartTypeid() As String
        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("SELECT Distinct(fldpkFeatureCaseId_tblFeatureCase) AS _Id,")
        sqlstring.AppendLine("fldfkFeatureTypeId_tblFeatureCase AS _FeatureTypeId")
        sqlstring.AppendLine("FROM         tblFeatureCase INNER JOIN")
        sqlstring.AppendLine("tblFeatureType ON tblFeatureCase.fldfkFeatureTypeId_tblFeatureCase = tblFeatureType.fldpkNameIdentifierID_tblFeatureType INNER JOIN")
        sqlstring.AppendLine("tblFeatureTypeIndex ON tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex")
        sqlstring.AppendLine("WHERE (fldpkPartTypeID_tblFeatureTypeIndex =  @PartTypeId)")
        Return sqlstring.ToString()
    End Function
   
    ''' <summary>
    ''' The inner joins need a matching value row, so value-index rows whose value no longer exists
    ''' yield nothing; with no DISTINCT, a case indexed twice against the same value appears twice.
    ''' </summary>
    Friend Shared Function GetByValue() As String
        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("SELECT fldpkFeatureCaseId_tblFeatureCase AS _Id,")
        sqlstring.AppendLine("fldfkFeatureTypeId_tblFeatureCase AS _FeatureTypeId")
        sqlstring.AppendLine("FROM  tblValue INNER JOIN")
        sqlstring.AppendLine("tblValueIndex ON tblValue.fldpkNameIdentifierID_tblValue =")
        sqlstring.AppendLine("tblValueIndex.fldpkValueId_tblValueIndex INNER JOIN")
        sqlstring.AppendLine("tblFeatureCase ON tblValueIndex.fldpkFeatureCaseId_tblValueIndex =")
        sqlstring.AppendLine("tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase")
        sqlstring.AppendLine("Where tblValueIndex.fldpkValueId_tblValueIndex = @ValueId")
        Return sqlstring.ToString()
    End Function

    Friend Shared Function Update() As String
        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.AppendLine("UPDATE tblFeatureCase")
        sqlstring.AppendLine("SET   fldpkFeatureCaseId_tblFeatureCase = @Id,")
        sqlstring.AppendLine("fldfkFeatureTypeId_tblFeatureCase = @FeatureTypeId")
        sqlstring.AppendLine("Where fldpkFeatureCaseId_tblFeatureCase = @Id")

        Return sqlstring.ToString()

    End Function


End Class

End Namespace
