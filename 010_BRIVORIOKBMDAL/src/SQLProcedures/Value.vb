' Builds parameterised SQL text for the value tables: tblValue rows (each tied to a tblKey row)
' and the tblValueIndex pairs that link a value to a feature case. Every function creates a fresh
' StringBuilder and returns only the statement text; the caller must supply the named @ parameters
' and run it. No state is shared between calls, so they can be called in any order. The two
' part-type queries walk from a value or index row through keys or feature cases to the
' feature-type-to-part-type index.
Namespace SQLProcedures
Public Class Value
#Region "Methods"

#Region "Value"

        Friend Shared Function Add() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("INSERT INTO tblvalue")
            sql.AppendLine("(")
            sql.AppendLine("fldpkNameIdentifierID_tblValue,")
            sql.AppendLine("fldRecognitionRules_tblValue,")
            sql.AppendLine("fldfkKeyID_tblValue,")
            sql.AppendLine("fldPriority_tblValue,")
            sql.AppendLine("fldName_tblValue")
            sql.AppendLine(")")
            sql.AppendLine("VALUES")
            sql.AppendLine("(")
            sql.AppendLine("@Id,")
            sql.AppendLine("@RecognitionRule,")
            sql.AppendLine("@KeyId,")
            sql.AppendLine("@Priority,")
            sql.AppendLine("@Name")
            sql.AppendLine(")")

            Return sql.ToString
        End Function
        Friend Shared Function Delete() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("--Delete all entries from  tblPropertyIndex")

            sql.AppendLine("--Delete From tblPropertyIndex")
            sql.AppendLine("--Where fldpkPropertyID_tblPropertyIndex= @Id")

            sql.AppendLine("--Delete all values from tblvalueVariable index")
            sql.AppendLine("delete from tblValueVariable")
            sql.AppendLine("Where fldpkValueId_tblValueVariable = @Id")

            sql.AppendLine("--Delete all values from tblvalue index")
            sql.AppendLine("delete from tblvalueindex")
            sql.AppendLine("Where fldpkValueId_tblValueIndex = @Id")

            sql.AppendLine("--Delete all entries from  tblValue")
			sql.AppendLine("Delete From tblValue")
			sql.AppendLine("where fldpkNameIdentifierID_tblValue = @Id")

            Return sql.ToString
        End Function


        Friend Shared Function GetById() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT fldpkNameIdentifierID_tblValue as _Id,")
            sql.AppendLine("fldfkkeyId_tblValue as _KeyId,")
            sql.AppendLine("fldName_tblValue as _Name,")
            sql.AppendLine("fldPriority_tblValue as _Priority,")
            sql.AppendLine("fldRecognitionRules_tblValue as _Rule")
            sql.AppendLine("FROM tblvalue INNER JOIN")
            sql.AppendLine("tblkey ON")
            sql.AppendLine("tblvalue.fldfkKeyID_tblValue= tblkey.fldpkNameIdentifierID_tblkey")
            sql.AppendLine("WHERE fldpkNameIdentifierID_tblValue =  (@Id)")
			sql.AppendLine("ORDER BY _Priority")
            Return sql.ToString
        End Function


#End Region

#Region "Index"

        ''' <summary>
        ''' Inserts one (value, feature case) pair; the two columns together identify the row, so
        ''' IndexDelete and IndexUpdate match on both.
        ''' </summary>
        Friend Shared Function IndexAdd() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("INSERT INTO tblValueIndex")
            sql.AppendLine("(")
            sql.AppendLine("fldpkValueId_tblValueIndex,")
            sql.AppendLine("fldpkFeatureCaseId_tblValueIndex")
            sql.AppendLine(")")
            sql.AppendLine("VALUES")
            sql.AppendLine("(")
            sql.AppendLine("@ValueId,")
            sql.AppendLine("@FeatureCaseId")
            sql.AppendLine(")")

            Return sql.ToString
        End Function
        ''' <summary>
        ''' Removes a single pair, unlike Delete, which removes every index row for a value.
        ''' </summary>
        Friend Shared Function IndexDelete() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("delete from tblvalueindex")
            sql.AppendLine("Where fldpkValueId_tblValueIndex = @ValueId and fldpkFeatureCaseId_tblValueIndex = @FeatureCaseId")

            Return sql.ToString
        End Function
        ''' <summary>
        ''' Returns every pair in tblValueIndex with no filter or ordering.
        ''' </summary>
        Friend Shared Function IndexGetAll() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT     fldpkValueId_tblValueIndex AS _ValueId, fldpkFeatureCaseId_tblValueIndex AS _FeatureCaseId")
            sql.AppendLine("FROM         tblValueIndex")

            Return sql.ToString
        End Function
        Friend Shared Function IndexGetByValueId() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT     fldpkValueId_tblValueIndex AS _ValueId, fldpkFeatureCaseId_tblValueIndex AS _FeatureCaseId")
            sql.AppendLine("FROM         tblValueIndex")
            sql.AppendLine("where fldpkValueId_tblValueIndex  = @ValueId")

            Return sql.ToString
        End Function
        ''' <summary>
        ''' Joins index rows through tblFeatureCase and tblFeatureType to tblFeatureTypeIndex; a
        ''' pair can match several index rows for the same part type, and DISTINCT collapses those
        ''' duplicates so each pair appears once.
        ''' </summary>
        Friend Shared Function IndexGetPartTypeId() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT   distinct    fldpkValueId_tblValueIndex AS _ValueId, fldpkFeatureCaseId_tblValueIndex AS _FeatureCaseId")
            sql.AppendLine("FROM         tblValueIndex INNER JOIN")
            sql.AppendLine("tblFeatureCase ON tblValueIndex.fldpkFeatureCaseId_tblValueIndex = tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase INNER JOIN")
            sql.AppendLine("tblFeatureType ON tblFeatureCase.fldfkFeatureTypeId_tblFeatureCase = tblFeatureType.fldpkNameIdentifierID_tblFeatureType INNER JOIN")
            sql.AppendLine("tblFeatureTypeIndex ON tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex")
            sql.AppendLine("WHERE (fldpkPartTypeID_tblFeatureTypeIndex =  @PartTypeId)")
            Return sql.ToString
        End Function

        Friend Shared Function IndexUpdate() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("UPDATE tblValueIndex")
            sql.AppendLine("SET   fldpkValueId_tblValueIndex = @ValueId,")
            sql.AppendLine("fldpkFeatureCaseId_tblValueIndex = @FeatureCaseId")
            sql.AppendLine("Where fldpkValueId_tblValueIndex = @ValueIdOriginal and")
            sql.AppendLine("fldpkFeatureCaseId_tblValueIndex =  @FeatureCaseIdOriginal")
            Return sql.ToString
        End Function

        ''' <summary>
        ''' Same column aliases and key join as GetById but without a WHERE clause, so values with
        ''' no matching tblKey row are left out and the rest come back sorted by priority.
        ''' </summary>
        Friend Shared Function GetAll() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT fldpkNameIdentifierID_tblValue as _Id,")
            sql.AppendLine("fldfkkeyId_tblValue as _KeyId,")
            sql.AppendLine("fldName_tblValue as _Name,")
            sql.AppendLine("fldPriority_tblValue as _Priority,")
            sql.AppendLine("fldRecognitionRules_tblValue as _Rule")
            sql.AppendLine("FROM tblValue INNER JOIN")
            sql.AppendLine("tblKey ON")
            sql.AppendLine("tblvalue.fldfkKeyID_tblValue = tblKey.fldpkNameIdentifierID_tblkey")
            sql.AppendLine("ORDER BY _Priority")
            Return sql.ToString
        End Function


        Friend Shared Function GetByKeyId() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT fldpkNameIdentifierID_tblValue as _Id,")
            sql.AppendLine("fldfkkeyId_tblValue as _KeyId,")
            sql.AppendLine("fldName_tblValue as _Name,")
            sql.AppendLine("fldPriority_tblValue as _Priority,")
            sql.AppendLine("fldRecognitionRules_tblValue as _Rule")
            sql.AppendLine("FROM tblvalue INNER JOIN")
            sql.AppendLine("tblkey ON")
            sql.AppendLine("tblvalue.fldfkKeyID_tblvalue = tblkey.fldpkNameIdentifierID_tblKey")
            sql.AppendLine("WHERE fldfkKeyID_tblvalue =  (@KeyId)")
            sql.AppendLine("ORDER BY _Priority")
            Return sql.ToString
        End Function

        ''' <summary>
        ''' DISTINCT applies to the whole selected row, not just the parenthesised id. Example: if a
        ''' value's key is linked in tblKeyIndex to two feature types that are both indexed under
        ''' part type 5, the joins yield that value twice, and DISTINCT reduces it to one row.
        ''' </summary>
        Friend Shared Function GetByPartTypeId() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT  distinct(fldpkNameIdentifierID_tblValue) as _Id,")
            sql.AppendLine("fldfkkeyId_tblValue as _KeyId,")
            sql.AppendLine("fldName_tblValue as _Name,")
            sql.AppendLine("fldPriority_tblValue as _Priority,")
            sql.AppendLine("fldRecognitionRules_tblValue as _Rule")
            sql.AppendLine("FROM         tblValue INNER JOIN")
            sql.AppendLine("tblKey ON tblValue.fldfkkeyId_tblValue = tblKey.fldpkNameIdentifierID_tblKey INNER JOIN")
            sql.AppendLine("tblKeyIndex ON tblKey.fldpkNameIdentifierID_tblKey = tblKeyIndex.fldpkKeyID_tblKeyIndex INNER JOIN")
            sql.AppendLine("tblFeatureType ON tblKeyIndex.fldpkFeatureTypeID_tblKeyIndex = tblFeatureType.fldpkNameIdentifierID_tblFeatureType INNER JOIN")
            sql.AppendLine("tblFeatureTypeIndex ON tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex")
            sql.AppendLine("WHERE (fldpkPartTypeID_tblFeatureTypeIndex =  @PartTypeId)")
            Return sql.ToString
        End Function


        Friend Shared Function Update() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("UPDATE tblValue")
            sql.AppendLine("SET fldRecognitionRules_tblvalue = @Rule,")
            sql.AppendLine("fldfkKeyid_tblValue = @KeyId,")
            sql.AppendLine("fldPriority_tblValue = @Priority,")
            sql.AppendLine("fldName_tblValue = @Name")
            sql.AppendLine("Where fldpknameidentifierID_tblvalue = @Id")
			Return sql.ToString
		End Function

		Friend Shared Function Update1() As String
			Dim sql As New Text.StringBuilder
			sql.AppendLine("UPDATE tblValue")
			sql.AppendLine("SET fldRecognitionRules_tblvalue = @RecognitionRule,")
			sql.AppendLine("fldfkKeyid_tblValue = @KeyId,")
			sql.AppendLine("fldPriority_tblValue = @Priority,")
			sql.AppendLine("fldName_tblValue = @Name")
			sql.AppendLine("Where fldpknameidentifierID_tblvalue = @Id")
			Return sql.ToString
		End Function
#End Region

#End Region

End Class
End Namespace
