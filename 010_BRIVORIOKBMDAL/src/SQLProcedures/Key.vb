' Builds the SQL text for keys, for their links to feature types in tblKeyIndex, and for the value
' rows that hang off a key. Each shared function fills a new StringBuilder line by line and
' returns the text. None of them runs SQL or binds values, so the caller must add every named
' parameter the text uses to its command. The SELECT statements alias columns to _Id, _Name,
' _Caption, _Description, _FeatureTypeId, _KeyId and _Priority, so results from different queries
' share column names.
Namespace SQLProcedures
''' <summary>
''' Key specific SQL procedures
''' </summary>
Friend Class Key

#Region " Functions "

    Friend Shared Function Add() As String

        Dim sSQLStatement As New System.Text.StringBuilder

        sSQLStatement.AppendLine("INSERT INTO tblkey")
        sSQLStatement.AppendLine("(")
        sSQLStatement.AppendLine("fldpkNameIdentifierID_tblKey,")
        sSQLStatement.AppendLine("fldDescription_tblKey,")
        sSQLStatement.AppendLine("fldName_tblkey,")
        sSQLStatement.AppendLine("fldCaption_tblkey")
        sSQLStatement.AppendLine(")")
        sSQLStatement.AppendLine("VALUES")
        sSQLStatement.AppendLine("(")
        sSQLStatement.AppendLine("@Id,")
        sSQLStatement.AppendLine("@Description,")
        sSQLStatement.AppendLine("@Name,")
        sSQLStatement.AppendLine("@Caption")
        sSQLStatement.AppendLine(")")

        Return sSQLStatement.ToString

    End Function

    Friend Shared Function Delete() As String

        Dim sSQLStatement As New System.Text.StringBuilder
        ' The "--" lines are SQL comments. Because AppendLine ends each one with a line break, the
        ' comment stops there and does not swallow the statement on the next line.
        sSQLStatement.AppendLine("--Delete the key indexes")
        sSQLStatement.AppendLine("DELETE FROM tblKeyIndex")
        sSQLStatement.AppendLine("WHERE fldpkKeyID_tblKeyIndex = @Id")
        sSQLStatement.AppendLine("--Delete all values from tblvalueVariable index")
        sSQLStatement.AppendLine("delete from tblValueVariable")
        sSQLStatement.AppendLine("Where fldpkKeyId_tblValueVariable = @Id")
        sSQLStatement.AppendLine("--Delete the value indexes")
        ' This step must run before the values are deleted further down. Value index rows are
        ' found only through the join from tblValue to tblKey, so once the values are gone this
        ' join would match nothing and the index rows would be left behind.
        sSQLStatement.AppendLine("DELETE tblvalueindex")
        sSQLStatement.AppendLine("FROM tblValue INNER JOIN")
        sSQLStatement.AppendLine("tblValueIndex ON")
        sSQLStatement.AppendLine("tblValue.fldpkNameIdentifierID_tblValue = tblValueIndex.fldpkValueId_tblValueIndex")
        sSQLStatement.AppendLine("INNER JOIN")
        sSQLStatement.AppendLine("tblKey ON")
        sSQLStatement.AppendLine("tblValue.fldfkkeyId_tblValue = tblKey.fldpkNameIdentifierID_tblKey")
        sSQLStatement.AppendLine("Where fldpkNameIdentifierID_tblKey = @Id and")
        sSQLStatement.AppendLine("tblValueIndex.fldpkValueId_tblValueIndex = tblValue.fldpkNameIdentifierID_tblValue")
        sSQLStatement.AppendLine("--Delete the values")
        sSQLStatement.AppendLine("delete from tblValue")
        sSQLStatement.AppendLine("where fldfkkeyId_tblValue = @Id")
        sSQLStatement.AppendLine("--Delete the keys")
        sSQLStatement.AppendLine("delete from tblKey")
        sSQLStatement.AppendLine("where fldpkNameIdentifierID_tblKey = @Id")

        Return sSQLStatement.ToString

    End Function

    ''' <summary>
    ''' Returns every key with no parameters, sorted by name. ORDER BY may name the select alias
    ''' _Name directly.
    ''' </summary>
    Friend Shared Function GetAll() As String

        Dim sSQLStatement As New System.Text.StringBuilder

        sSQLStatement.AppendLine("SELECT      tblKey.fldpkNameIdentifierID_tblKey as _Id,")
        sSQLStatement.AppendLine("fldName_tblkey AS _Name,")
        sSQLStatement.AppendLine("tblKey.fldCaption_tblKey AS _Caption,")
        sSQLStatement.AppendLine("tblKey.fldDescription_tblKey AS _Description")
        sSQLStatement.AppendLine("FROM tblkey")
        sSQLStatement.AppendLine("ORDER BY _Name")

        Return sSQLStatement.ToString

    End Function


    ''' <summary>
    ''' The LEFT OUTER JOIN keeps every key, and the IS NULL filter keeps only keys with no link
    ''' row. For example, a key linked to feature type 5 joins with 5 and is dropped, while an
    ''' unlinked key joins with NULL and is returned.
    ''' </summary>
    Friend Shared Function GetAllOrphans() As String
        Dim sSQLStatement As New System.Text.StringBuilder

        sSQLStatement.AppendLine("SELECT tblKey.fldpkNameIdentifierID_tblKey AS _Id,")
        sSQLStatement.AppendLine("fldName_tblkey AS _Name,")
        sSQLStatement.AppendLine("tblKey.fldCaption_tblKey AS _Caption,")
        sSQLStatement.AppendLine("tblKey.fldDescription_tblKey AS _Description")
        sSQLStatement.AppendLine("FROM tblkey  LEFT")
        sSQLStatement.AppendLine("OUTER JOIN")
        sSQLStatement.AppendLine("tblKeyIndex ON")
        sSQLStatement.AppendLine("tblKey.fldpkNameIdentifierID_tblKey = tblKeyIndex.fldpkKeyID_tblKeyIndex")
        sSQLStatement.AppendLine("WHERE (tblKeyIndex.fldpkFeatureTypeID_tblKeyIndex IS NULL)")
        sSQLStatement.AppendLine("ORDER BY _Name")

        Return sSQLStatement.ToString
    End Function


    ''' <summary>
    ''' Returns one row per key and feature type link, plus one row with NULL _FeatureTypeId and
    ''' _Priority for each unlinked key. A key linked to three feature types therefore appears three
    ''' times. There is no ORDER BY, so row order is not fixed.
    ''' </summary>
    Friend Shared Function GetAllWithFeatureTypeIds() As String

        Dim sSQLStatement As New System.Text.StringBuilder

        sSQLStatement.AppendLine("SELECT     tblKeyIndex.fldpkFeatureTypeID_tblKeyIndex AS _FeatureTypeId, tblKeyIndex.fldPriority_tblKeyIndex AS _Priority,")
        sSQLStatement.AppendLine("tblKey.fldpkNameIdentifierID_tblKey AS _Id,    tblKey.fldName_tblkey AS _Name, tblKey.fldCaption_tblKey AS _Caption, tblKey.fldDescription_tblKey AS _Description")
        sSQLStatement.AppendLine("FROM         tblKey  LEFT OUTER JOIN")
        sSQLStatement.AppendLine("tblKeyIndex ON tblKey.fldpkNameIdentifierID_tblKey = tblKeyIndex.fldpkKeyID_tblKeyIndex")

        Return sSQLStatement.ToString

    End Function

    Friend Shared Function GetByFeatureTypeId() As String

        Dim sSQLStatement As New System.Text.StringBuilder

        sSQLStatement.AppendLine("SELECT tblKey.fldpkNameIdentifierID_tblKey as _Id,")
        sSQLStatement.AppendLine("tblKey.fldName_tblkey AS _Name,")
        sSQLStatement.AppendLine("tblKey.fldCaption_tblKey AS _Caption,")
        sSQLStatement.AppendLine("tblKey.fldDescription_tblKey AS _Description")
        sSQLStatement.AppendLine("FROM tblKey INNER JOIN")
        sSQLStatement.AppendLine("tblKeyIndex ON")
        sSQLStatement.AppendLine("tblKey.fldpkNameIdentifierID_tblKey = tblKeyIndex.fldpkKeyID_tblKeyIndex")
        sSQLStatement.AppendLine("WHERE (tblKeyIndex.fldpkFeatureTypeID_tblKeyIndex = @Id)")
        sSQLStatement.AppendLine("ORDER BY tblKeyIndex.fldPriority_tblKeyIndex")

        Return sSQLStatement.ToString

    End Function

    Friend Shared Function GetById() As String

        Dim sSQLStatement As New System.Text.StringBuilder

        sSQLStatement.AppendLine("SELECT tblKey.fldpkNameIdentifierID_tblKey as _Id,")
        sSQLStatement.AppendLine("tblKey.fldName_tblkey AS _Name,")
        sSQLStatement.AppendLine("tblKey.fldCaption_tblKey AS _Caption,")
        sSQLStatement.AppendLine("tblKey.fldDescription_tblKey AS _Description")
        sSQLStatement.AppendLine("FROM tblkey")
        sSQLStatement.AppendLine("Where  tblkey.fldpkNameIdentifierID_tblkey = @ID")
        sSQLStatement.AppendLine("ORDER BY _Name")

        Return sSQLStatement.ToString

    End Function

    ''' <summary>
    ''' returns sql statement for retrieving all the distinct keys used by the feature types of a part type
    ''' </summary>
    Friend Shared Function GetByPartTypeId() As String

        ' Follows the chain key, key index, feature type, feature type index, part type, filtered
        ' by @PartTypeId. DISTINCT collapses a key that is reached through several feature types
        ' or index rows of the same part type into a single row.
        Dim sSQLStatement As New System.Text.StringBuilder

        sSQLStatement.AppendLine("SELECT distinct tblKey.fldpkNameIdentifierID_tblKey as _Id,")
        sSQLStatement.AppendLine("tblKey.fldName_tblkey AS _Name,")
        sSQLStatement.AppendLine("tblKey.fldCaption_tblKey AS _Caption,")
        sSQLStatement.AppendLine("tblKey.fldDescription_tblKey AS _Description")
        sSQLStatement.AppendLine("FROM         tblKey INNER JOIN")
        sSQLStatement.AppendLine("tblKeyIndex ON tblKey.fldpkNameIdentifierID_tblKey = tblKeyIndex.fldpkKeyID_tblKeyIndex INNER JOIN")
        sSQLStatement.AppendLine("tblFeatureType ON tblKeyIndex.fldpkFeatureTypeID_tblKeyIndex = tblFeatureType.fldpkNameIdentifierID_tblFeatureType INNER JOIN")
        sSQLStatement.AppendLine("tblFeatureTypeIndex ON tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex INNER JOIN")
        sSQLStatement.AppendLine("tblPartType ON tblFeatureTypeIndex.fldpkPartTypeID_tblFeatureTypeIndex = tblPartType.fldpkNameIdentifierID_tblPartType")
        sSQLStatement.AppendLine("WHERE (tblPartType.fldpkNameIdentifierID_tblPartType = @PartTypeId)")

        Return sSQLStatement.ToString

    End Function

    Friend Shared Function GetIdFromName() As String

        Dim sSQLStatement As New System.Text.StringBuilder

        sSQLStatement.AppendLine("SELECT tblKey.fldpkNameIdentifierID_tblKey as _Id")
        sSQLStatement.AppendLine("FROM tblkey")
        sSQLStatement.AppendLine("Where  tblkey.fldName_tblkey = @Name")

        Return sSQLStatement.ToString

    End Function

#End Region

#Region " Index - Functions "

    ''' <summary>
    ''' Inserts one link row from three parameters. The priority is stored exactly as the caller
    ''' gives it; this statement does not compute or renumber priorities.
    ''' </summary>
    Friend Shared Function IndexAdd() As String

        Dim sSQLStatement As New System.Text.StringBuilder

        sSQLStatement.AppendLine("INSERT INTO tblKeyIndex")
        sSQLStatement.AppendLine("(")
        sSQLStatement.AppendLine("fldpkFeaturetypeID_tblKeyIndex,")
        sSQLStatement.AppendLine("fldpkKeyID_tblKeyIndex,")
        sSQLStatement.AppendLine("fldPriority_tblKeyIndex")

        sSQLStatement.AppendLine(")")
        sSQLStatement.AppendLine("VALUES")
        sSQLStatement.AppendLine("(")

        sSQLStatement.AppendLine("@FeatureTypeId,")
        sSQLStatement.AppendLine("@KeyId,")
        sSQLStatement.AppendLine("@Priority")

        sSQLStatement.AppendLine(")")

        Return sSQLStatement.ToString

    End Function

    Friend Shared Function IndexDelete() As String

        Dim sSQLStatement As New System.Text.StringBuilder

        sSQLStatement.AppendLine("--Delete all entries from  tblPropertyIndex")
        sSQLStatement.AppendLine("Delete From tblKeyIndex")
        sSQLStatement.AppendLine("Where (fldpkKeyID_tblKeyIndex= @KeyId) and (fldpkFeatureTypeID_tblKeyIndex= @FeatureTypeId)")

        Return sSQLStatement.ToString

    End Function

    ''' <summary>
    ''' Returns all link rows across every feature type, sorted by priority only. Links from
    ''' different feature types therefore come back interleaved.
    ''' </summary>
    Friend Shared Function IndexGetAll() As String

        Dim sSQLStatement As New System.Text.StringBuilder

        sSQLStatement.AppendLine("SELECT     fldpkFeatureTypeID_tblKeyIndex AS _FeatureTypeId, fldpkKeyID_tblKeyIndex AS _KeyId, fldPriority_tblKeyIndex AS _Priority")
        sSQLStatement.AppendLine("FROM         tblKeyIndex")
        sSQLStatement.AppendLine("ORDER BY _Priority")

        Return sSQLStatement.ToString

    End Function

    Friend Shared Function IndexGetDescending() As String

        Dim sSQLStatement As New System.Text.StringBuilder

        sSQLStatement.AppendLine("SELECT fldPriority_tblKeyIndex AS _Priority")
        sSQLStatement.AppendLine("FROM tblKeyIndex")
        sSQLStatement.AppendLine("WHERE (fldpkFeatureTypeID_tblKeyIndex =@Id)")
        sSQLStatement.AppendLine("ORDER BY fldPriority_tblKeyIndex DESC")

        Return sSQLStatement.ToString

    End Function

    ''' <summary>
    ''' Uses the same join chain as GetByPartTypeId but returns the link rows themselves. DISTINCT
    ''' removes the repeats that appear when a feature type is joined through more than one feature
    ''' type index row for the part type.
    ''' </summary>
    Friend Shared Function IndexGetByPartTypeId() As String

        Dim sSQLStatement As New System.Text.StringBuilder

        sSQLStatement.AppendLine("SELECT   distinct    fldpkFeatureTypeID_tblKeyIndex AS _FeatureTypeId, fldpkKeyID_tblKeyIndex AS _KeyId, fldPriority_tblKeyIndex AS _Priority")
        sSQLStatement.AppendLine("FROM         tblKeyIndex INNER JOIN")
        sSQLStatement.AppendLine("tblFeatureType ON tblKeyIndex.fldpkFeatureTypeID_tblKeyIndex = tblFeatureType.fldpkNameIdentifierID_tblFeatureType INNER JOIN")
        sSQLStatement.AppendLine("tblFeatureTypeIndex ON tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex INNER JOIN")
        sSQLStatement.AppendLine("tblPartType ON tblFeatureTypeIndex.fldpkPartTypeID_tblFeatureTypeIndex = tblPartType.fldpkNameIdentifierID_tblPartType")
        sSQLStatement.AppendLine("WHERE (tblPartType.fldpkNameIdentifierID_tblPartType = @PartTypeId)")

        Return sSQLStatement.ToString

    End Function

    ''' <summary>
    ''' Returns sql statement to retrieve the highest key index priority of a feature type
    ''' </summary>
    Friend Shared Function IndexGetHighestPriority() As String

        ' TOP 1 combined with descending order returns the largest priority alone; for priorities
        ' 1, 4 and 2 it returns 4. A feature type with no links yields no row, not zero.
        Dim sSQLStatement As New System.Text.StringBuilder

        sSQLStatement.AppendLine("SELECT Top 1 fldPriority_tblKeyIndex AS _Priority")
        sSQLStatement.AppendLine("FROM tblKeyIndex")
        sSQLStatement.AppendLine("WHERE fldpkFeaturetypeid_tblKeyIndex = @FeatureTypeId")
        sSQLStatement.AppendLine("ORDER BY fldPriority_tblKeyIndex desc")

        Return sSQLStatement.ToString

    End Function

    Friend Shared Function IndexUpdate() As String

        Dim sSQLStatement As New System.Text.StringBuilder

        sSQLStatement.AppendLine("UPDATE tblKeyIndex")
        sSQLStatement.AppendLine("SET   fldpkKeyID_tblKeyIndex = @KeyIdOriginal,")
        sSQLStatement.AppendLine("fldpkFeatureTypeID_tblKeyIndex = @FeatureTypeIdOriginal,")
        sSQLStatement.AppendLine("fldPriority_tblKeyIndex = @Priority")
        sSQLStatement.AppendLine("Where fldpkKeyID_tblKeyIndex = @KeyId and")
        sSQLStatement.AppendLine("fldpkFeatureTypeID_tblKeyIndex =  @FeatureTypeId")

        Return sSQLStatement.ToString

    End Function

    Friend Shared Function Update() As String

        Dim sSQLStatement As New System.Text.StringBuilder

        sSQLStatement.AppendLine("UPDATE tblKey")
        sSQLStatement.AppendLine("SET fldDescription_tblkey = @Description,")
        sSQLStatement.AppendLine("fldName_tblkey = @Name,")
        sSQLStatement.AppendLine("fldCaption_tblkey = @Caption")

        sSQLStatement.AppendLine("Where (fldpkNameIdentifierID_tblkey = @Id)")

        Return sSQLStatement.ToString

    End Function

#End Region

End Class
End Namespace
