Namespace SQLProcedures
  ''' <summary>
  ''' Each shared function builds a fresh command text on every call. Parameters marked with @ are
  ''' not filled in here, so the caller must bind every one of them by the exact name used in that
  ''' text.
  ''' </summary>
  Friend Class FeatureType
#Region "Featuretype"
    Friend Shared Function Add1() As String
      Dim sql As New Text.StringBuilder
      sql.AppendLine("INSERT INTO tblFeatureType")
      sql.AppendLine("(")
      sql.AppendLine("fldpkNameIdentifierId_tblFeatureType,")
      sql.AppendLine("fldfkESPfeatureTypeID_tblFeatureType,")
      sql.AppendLine("fldfkUnitID_tblFeatureType,")
      sql.AppendLine("fldRecognitionRules_tblFeatureType,")
      sql.AppendLine("fldDescription_tblFeatureType,")
      sql.AppendLine("fldName_tblFeatureType")
      sql.AppendLine(")")
      sql.AppendLine("VALUES")
      sql.AppendLine("(")
      ' The values match the column list above by position only. @Unit reaches the unit column
      ' because both are third, so reordering one list without the other stores values in the
      ' wrong columns without any error.
      sql.AppendLine("@Id,")
      sql.AppendLine("@EspFeatureType,")
      sql.AppendLine("@Unit,")
      sql.AppendLine("@RecognitionRule,")
      sql.AppendLine("@Description,")
      sql.AppendLine("@Name")
      sql.AppendLine(")")
      Return sql.ToString
    End Function
    ''' <summary>
    ''' This produces the same text and parameters as Add1. The part-type link still has to be added
    ''' separately through IndexAdd.
    ''' </summary>
    Friend Shared Function AddWithoutFeatureTypeIndex() As String
      ' The two texts are separate copies. A column added to tblFeatureType has to be added to
      ' both lists in both methods for the two inserts to stay the same.
      Dim sql As New Text.StringBuilder
      sql.AppendLine("INSERT INTO tblFeatureType")
      sql.AppendLine("(")
      sql.AppendLine("fldpkNameIdentifierId_tblFeatureType,")
      sql.AppendLine("fldfkESPfeatureTypeID_tblFeatureType,")
      sql.AppendLine("fldfkUnitID_tblFeatureType,")
      sql.AppendLine("fldRecognitionRules_tblFeatureType,")
      sql.AppendLine("fldDescription_tblFeatureType,")
      sql.AppendLine("fldName_tblFeatureType")
      sql.AppendLine(")")
      sql.AppendLine("VALUES")
      sql.AppendLine("(")
      sql.AppendLine("@Id,")
      sql.AppendLine("@EspFeatureType,")
      sql.AppendLine("@Unit,")
      sql.AppendLine("@RecognitionRule,")
      sql.AppendLine("@Description,")
      sql.AppendLine("@Name")
      sql.AppendLine(")")
      Return sql.ToString
    End Function

    Friend Shared Function Delete() As String
      Dim sql As New Text.StringBuilder
      ' Lines starting with -- are SQL comments. Each one ends at the line break AppendLine adds,
      ' so the DELETE on the next line still runs.
      sql.AppendLine("--Delete  entries from  tblfeatureTypeIndex")
      ' The two link tables are matched on @Id directly rather than through a join. Their rows are
      ' therefore found whether or not the feature type row or its feature cases still exist.
      sql.AppendLine("Delete From tblfeatureTypeIndex")
      sql.AppendLine("Where fldpkFeatureTypeID_tblfeatureTypeIndex = @Id")

      sql.AppendLine("-- Delete  entries from  tblKeyIndex")
      sql.AppendLine("Delete From tblKeyIndex")
      sql.AppendLine("where fldpkFeatureTypeID_tblKeyIndex  = @Id")

      ' This T-SQL DELETE ... FROM join form removes only the tblValueIndex rows reached through
      ' feature cases of @Id. It has to run before the tblFeatureCase delete below, because after
      ' that step the join finds nothing.
      sql.AppendLine("-- Delete all Value indexes attached to a feature case attached to our feature type")
      sql.AppendLine("Delete tblValueIndex")
      ' The join also passes through tblFeatureType, so it finds value index rows only while the
      ' feature type row for @Id is present. For example, if cases 7 and 8 point to feature type 3
      ' but no tblFeatureType row 3 exists, this step and the process index step delete nothing.
      ' The plain tblFeatureCase delete further down still removes the cases in that situation.
      sql.AppendLine("FROM tblFeatureType INNER JOIN")
      sql.AppendLine("tblFeatureCase ON")
      sql.AppendLine("tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblFeatureCase.fldfkFeatureTypeId_tblFeatureCase")
      sql.AppendLine("INNER JOIN")
      sql.AppendLine("tblValueIndex ON")
      sql.AppendLine("tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase = tblValueIndex.fldpkFeatureCaseId_tblValueIndex")
      sql.AppendLine("WHERE tblFeatureCase.fldfkFeatureTypeId_tblFeatureCase = @Id")

      ' This uses the same join pattern as the value index step, for the same reason. Process
      ' index rows are reachable only while their feature cases still exist.
      sql.AppendLine("-- Delete All Process indexes")
      sql.AppendLine("Delete tblProcessIndex")
      sql.AppendLine("FROM tblFeatureType INNER JOIN")
      sql.AppendLine("tblFeatureCase ON")
      sql.AppendLine("tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblFeatureCase.fldfkFeatureTypeId_tblFeatureCase")
      sql.AppendLine("INNER JOIN")
      sql.AppendLine("tblProcessIndex ON")
      sql.AppendLine("tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase = tblProcessIndex.fldpkFeatureCaseId_tblProcessIndex")
      sql.AppendLine("Where tblFeatureCase.fldfkFeatureTypeId_tblFeatureCase = @Id")

      ' The feature cases are removed only after both of their index tables have been cleared
      ' above.
      sql.AppendLine("-- delete All Feature Cases")
      ' The match uses only the case's feature type column. Every case of @Id is removed,
      ' including cases that never had value or process index rows.
      sql.AppendLine("Delete from tblFeatureCase")
      sql.AppendLine("Where fldfkFeatureTypeId_tblFeatureCase = @id")

      ' The feature type row goes last, once nothing in the tables above still refers to it.
      sql.AppendLine("--Delete  entries from  tblFeatureType")
      sql.AppendLine("Delete From tblFeatureType")
      sql.AppendLine("where fldpkNameIdentifierID_tblFeatureType = @Id")

      Return sql.ToString
    End Function
    ''' <summary>
    ''' Returns every feature type with no filter and no join, so each row appears once and linked
    ''' and unlinked feature types are both listed. The aliases _Id, _Name, _Unit, _EspfeatureType,
    ''' _Rule and _Description are the names callers read columns by. Every select list below except
    ''' GetAllWithPartTypeIds uses the same six aliases.
    ''' </summary>
    Friend Shared Function GetAll() As String
      Dim sql As New Text.StringBuilder
      sql.AppendLine("SELECT  tblFeatureType.fldpkNameIdentifierID_tblFeatureType AS _Id,")
      sql.AppendLine("fldName_tblFeatureType AS _Name,")
      sql.AppendLine("tblFeatureType.fldfkUnitID_tblFeatureType AS _Unit,")
      sql.AppendLine("tblFeatureType.fldfkESPFeatureTypeID_tblFeatureType as _EspfeatureType,")
      sql.AppendLine("tblFeatureType.fldRecognitionRules_tblFeatureType AS _Rule,")
      sql.AppendLine("tblFeatureType.fldDescription_tblFeatureType AS _Description")
      sql.AppendLine("FROM tblFeatureType")
      ' ORDER BY can use the SELECT alias _Name. Every list query here sorts by name this way.
      sql.AppendLine("ORDER BY  _Name")
      Return sql.ToString
    End Function
    ''' <summary>
    ''' The LEFT OUTER JOIN returns one row per part-type link. A feature type with three links
    ''' appears three times, and one with no links appears once with a NULL _PartTypeId. Callers
    ''' must expect duplicate _Id values.
    ''' </summary>
    Friend Shared Function GetAllWithPartTypeIds() As String
      Dim sql As New Text.StringBuilder
      ' This select names the ESP feature type column _ESPFeatureTypeId instead of _EspfeatureType
      ' and puts _PartTypeId first. A caller reading these rows by column name must use these
      ' names for this query.
      sql.AppendLine("SELECT     tblFeatureTypeIndex.fldpkPartTypeID_tblFeatureTypeIndex AS _PartTypeId, tblFeatureType.fldpkNameIdentifierID_tblFeatureType AS _Id,")
      sql.AppendLine("tblFeatureType.fldName_tblFeatureType AS _Name, tblFeatureType.fldfkESPFeatureTypeID_tblFeatureType AS _ESPFeatureTypeId,")
      sql.AppendLine("tblFeatureType.fldfkUnitID_tblFeatureType AS _Unit, tblFeatureType.fldRecognitionRules_tblFeatureType AS _Rule,")
      sql.AppendLine("tblFeatureType.fldDescription_tblFeatureType AS _Description")
      sql.AppendLine("FROM         tblFeatureType LEFT OUTER JOIN")
      sql.AppendLine("tblFeatureTypeIndex ON tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex")
      sql.AppendLine("ORDER BY _Name")
      Return sql.ToString
    End Function
    Friend Shared Function GetByEspFeatureType() As String
      Dim sql As New Text.StringBuilder
      sql.AppendLine("SELECT  tblFeatureType.fldpkNameIdentifierID_tblFeatureType AS _Id,")
      sql.AppendLine("fldName_tblFeatureType AS _Name,")
      sql.AppendLine("tblFeatureType.fldfkUnitID_tblFeatureType AS _Unit,")
      sql.AppendLine("tblFeatureType.fldfkESPFeatureTypeID_tblFeatureType as _EspfeatureType,")
      sql.AppendLine("tblFeatureType.fldRecognitionRules_tblFeatureType AS _Rule,")
      sql.AppendLine("tblFeatureType.fldDescription_tblFeatureType AS _Description")
      sql.AppendLine("FROM tblFeatureType")
      sql.AppendLine("WHERE (tblFeatureType.fldfkESPFeatureTypeID_tblFeatureType = @EspFeatureType)")
      sql.AppendLine("ORDER BY  _Name")
      Return sql.ToString
    End Function
    Friend Shared Function GetByID() As String
      Dim sql As New Text.StringBuilder
      sql.AppendLine("SELECT  tblFeatureType.fldpkNameIdentifierID_tblFeatureType AS _Id,")
      sql.AppendLine("fldName_tblFeatureType AS _Name,")
      sql.AppendLine("tblFeatureType.fldfkUnitID_tblFeatureType AS _Unit,")
      sql.AppendLine("tblFeatureType.fldfkESPFeatureTypeID_tblFeatureType as _EspfeatureType,")
      sql.AppendLine("tblFeatureType.fldRecognitionRules_tblFeatureType AS _Rule,")
      sql.AppendLine("tblFeatureType.fldDescription_tblFeatureType AS _Description")
      sql.AppendLine("FROM tblFeatureType")
      sql.AppendLine("WHERE (tblFeatureType.fldpkNameIdentifierID_tblFeatureType = @Id)")
      sql.AppendLine("ORDER BY  _Name")
      Return sql.ToString
    End Function
    Friend Shared Function GetByKeyId() As String
      Dim sql As New Text.StringBuilder
      sql.AppendLine("SELECT  tblFeatureType.fldpkNameIdentifierID_tblFeatureType AS _Id,")
      sql.AppendLine("fldName_tblFeatureType AS _Name,")
      sql.AppendLine("tblFeatureType.fldfkUnitID_tblFeatureType AS _Unit,")
      sql.AppendLine("tblFeatureType.fldfkESPFeatureTypeID_tblFeatureType as _EspfeatureType,")
      sql.AppendLine("tblFeatureType.fldRecognitionRules_tblFeatureType AS _Rule,")
      sql.AppendLine("tblFeatureType.fldDescription_tblFeatureType AS _Description")
      sql.AppendLine("FROM        tblFeatureType INNER JOIN")
      sql.AppendLine("tblKeyIndex ON tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblKeyIndex.fldpkFeatureTypeID_tblKeyIndex")
      sql.AppendLine("WHERE     tblKeyIndex.fldpkKeyID_tblKeyIndex = @KeyId")
      sql.AppendLine("ORDER BY _Name")
      Return sql.ToString
    End Function
    Friend Shared Function GetByPartType() As String
      Dim sql As New Text.StringBuilder
      sql.AppendLine("SELECT  tblFeatureType.fldpkNameIdentifierID_tblFeatureType AS _Id,")
      sql.AppendLine("fldName_tblFeatureType AS _Name,")
      sql.AppendLine("tblFeatureType.fldfkUnitID_tblFeatureType AS _Unit,")
      sql.AppendLine("tblFeatureType.fldfkESPFeatureTypeID_tblFeatureType as _EspfeatureType,")
      sql.AppendLine("tblFeatureType.fldRecognitionRules_tblFeatureType AS _Rule,")
      sql.AppendLine("tblFeatureType.fldDescription_tblFeatureType AS _Description")
      sql.AppendLine("FROM         tblFeatureType INNER JOIN")
      sql.AppendLine("tblFeatureTypeIndex ON tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex")
      sql.AppendLine("WHERE     (tblFeatureTypeIndex.fldpkPartTypeID_tblFeatureTypeIndex = @Id)")
      sql.AppendLine("ORDER BY _Name")
      Return sql.ToString
    End Function
    ''' <summary>
    ''' All conditions are combined with AND, so a row must match the part type and the ESP feature
    ''' type together.
    ''' </summary>
    Friend Shared Function GetByPartType_EspfeatureType() As String
      ' The inner join reaches only linked feature types, and @Id again names the part type. For
      ' example, a feature type with ESP feature type 2 that is linked to part types 4 and 5 is
      ' returned once for @Id = 4 and @EspFeatureType = 2. The same feature type is not returned
      ' at all for @EspFeatureType = 3.
      Dim sql As New Text.StringBuilder
      sql.AppendLine("SELECT  tblFeatureType.fldpkNameIdentifierID_tblFeatureType AS _Id,")
      sql.AppendLine("tblFeatureType.fldName_tblFeatureType AS _Name,")
      sql.AppendLine("tblFeatureType.fldfkUnitID_tblFeatureType AS _Unit,")
      sql.AppendLine("tblFeatureType.fldfkESPFeatureTypeID_tblFeatureType as _EspfeatureType,")
      sql.AppendLine("tblFeatureType.fldRecognitionRules_tblFeatureType AS _Rule,")
      sql.AppendLine("tblFeatureType.fldDescription_tblFeatureType AS _Description")
      ' This SQL line comment is harmless only because AppendLine ends the line. Anything appended
      ' onto the same line would be commented out as well.
      sql.AppendLine("--tblFeatureTypeIndex.fldpkPartTypeID_tblFeatureTypeIndex")
      sql.AppendLine("FROM tblFeatureType")
      sql.AppendLine("INNER JOIN")
      sql.AppendLine("tblFeatureTypeIndex ON")
      sql.AppendLine("tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex")
      sql.AppendLine("WHERE (tblFeatureTypeIndex.fldpkPartTypeID_tblFeatureTypeIndex = @Id) and (tblFeatureType.fldfkESPFeatureTypeID_tblFeatureType = @EspFeatureType)")
      sql.AppendLine("ORDER BY  _Name")
      Return sql.ToString
    End Function
    Friend Shared Function GetByPartType_EspfeatureType_Unit() As String
      Dim sql As New Text.StringBuilder
      sql.AppendLine("SELECT  tblFeatureType.fldpkNameIdentifierID_tblFeatureType AS _Id,")
      sql.AppendLine("tblFeatureType.fldName_tblFeatureType AS _Name,")
      sql.AppendLine("tblFeatureType.fldfkUnitID_tblFeatureType AS _Unit,")
      sql.AppendLine("tblFeatureType.fldfkESPFeatureTypeID_tblFeatureType as _EspfeatureType,")
      sql.AppendLine("tblFeatureType.fldRecognitionRules_tblFeatureType AS _Rule,")
      sql.AppendLine("tblFeatureType.fldDescription_tblFeatureType AS _Description")
      sql.AppendLine("--tblFeatureTypeIndex.fldpkPartTypeID_tblFeatureTypeIndex")
      sql.AppendLine("FROM tblFeatureType")
      sql.AppendLine("INNER JOIN")
      sql.AppendLine("tblFeatureTypeIndex ON")
      sql.AppendLine("tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex")
      ' The WHERE clause is split over three appended lines, and the trailing "and" on each line
      ' joins it to the next. Removing a condition therefore also means removing the "and" that
      ' leads into it.
      sql.AppendLine("WHERE (tblFeatureTypeIndex.fldpkPartTypeID_tblFeatureTypeIndex = @Id) and")
      sql.AppendLine("(tblFeatureType.fldfkESPFeatureTypeID_tblFeatureType = @EspFeatureType) and")
      sql.AppendLine("(tblFeatureType.fldfkUnitID_tblFeatureType = @Unit)")
      sql.AppendLine("ORDER BY  _Name")
      Return sql.ToString
    End Function
    Friend Shared Function GetByPartType_Unit() As String
      Dim sql As New Text.StringBuilder
      sql.AppendLine("SELECT  tblFeatureType.fldpkNameIdentifierID_tblFeatureType AS _Id,")
      sql.AppendLine("tblFeatureType.fldName_tblFeatureType AS _Name,")
      sql.AppendLine("tblFeatureType.fldfkUnitID_tblFeatureType AS _Unit,")
      sql.AppendLine("tblFeatureType.fldfkESPFeatureTypeID_tblFeatureType as _EspfeatureType,")
      sql.AppendLine("tblFeatureType.fldRecognitionRules_tblFeatureType AS _Rule,")
      sql.AppendLine("tblFeatureType.fldDescription_tblFeatureType AS _Description")
      sql.AppendLine("--tblFeatureTypeIndex.fldpkPartTypeID_tblFeatureTypeIndex")
      sql.AppendLine("FROM tblFeatureType")
      sql.AppendLine("INNER JOIN")
      sql.AppendLine("tblFeatureTypeIndex ON")
      sql.AppendLine("tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex")
      sql.AppendLine("WHERE (tblFeatureTypeIndex.fldpkPartTypeID_tblFeatureTypeIndex = @Id) and (tblFeatureType.fldfkUnitID_tblFeatureType = @Unit)")
      sql.AppendLine("ORDER BY  _Name")
      Return sql.ToString
    End Function
    ''' <summary>
    ''' This needs no join because the unit lives on tblFeatureType itself. Linked and unlinked
    ''' feature types are both returned.
    ''' </summary>
    Friend Shared Function GetByUnit() As String
      Dim sql As New Text.StringBuilder
      sql.AppendLine("SELECT  tblFeatureType.fldpkNameIdentifierID_tblFeatureType AS _Id,")
      sql.AppendLine("tblFeatureType.fldName_tblFeatureType AS _Name,")
      sql.AppendLine("tblFeatureType.fldfkUnitID_tblFeatureType AS _Unit,")
      sql.AppendLine("tblFeatureType.fldfkESPFeatureTypeID_tblFeatureType as _EspfeatureType,")
      sql.AppendLine("tblFeatureType.fldRecognitionRules_tblFeatureType AS _Rule,")
      sql.AppendLine("tblFeatureType.fldDescription_tblFeatureType AS _Description")
      sql.AppendLine("--tblFeatureTypeIndex.fldpkPartTypeID_tblFeatureTypeIndex")
      sql.AppendLine("FROM tblFeatureType")
      sql.AppendLine("WHERE (tblFeatureType.fldfkUnitID_tblFeatureType = @Unit)")
      sql.AppendLine("ORDER BY  _Name")
      Return sql.ToString
    End Function
    ''' <summary>
    ''' Both conditions test columns of tblFeatureType. Like GetByUnit, this needs no join and
    ''' returns orphans as well as linked feature types.
    ''' </summary>
    Friend Shared Function GetByUnit_EspFeatureType() As String
      Dim sql As New Text.StringBuilder
      sql.AppendLine("SELECT  tblFeatureType.fldpkNameIdentifierID_tblFeatureType AS _Id,")
      sql.AppendLine("tblFeatureType.fldName_tblFeatureType AS _Name,")
      sql.AppendLine("tblFeatureType.fldfkUnitID_tblFeatureType AS _Unit,")
      sql.AppendLine("tblFeatureType.fldfkESPFeatureTypeID_tblFeatureType as _EspfeatureType,")
      sql.AppendLine("tblFeatureType.fldRecognitionRules_tblFeatureType AS _Rule,")
      sql.AppendLine("tblFeatureType.fldDescription_tblFeatureType AS _Description")
      sql.AppendLine("--tblFeatureTypeIndex.fldpkPartTypeID_tblFeatureTypeIndex")
      sql.AppendLine("FROM tblFeatureType")
      sql.AppendLine("WHERE (tblFeatureType.fldfkUnitID_tblFeatureType = @Unit) and (tblFeatureType.fldfkESPFeatureTypeID_tblFeatureType = @EspFeatureType)")
      sql.AppendLine("ORDER BY  _Name")
      Return sql.ToString
    End Function
    ''' <summary>
    ''' The LEFT OUTER JOIN combined with the IS NULL test keeps only feature types that have no
    ''' tblFeatureTypeIndex row at all, meaning they are linked to no part type. Each one appears
    ''' exactly once.
    ''' </summary>
    Friend Shared Function GetOrphans() As String
      Dim sql As New Text.StringBuilder
      sql.AppendLine("SELECT  tblFeatureType.fldpkNameIdentifierID_tblFeatureType AS _Id,")
      sql.AppendLine("tblFeatureType.fldName_tblFeatureType AS _Name,")
      sql.AppendLine("tblFeatureType.fldfkUnitID_tblFeatureType AS _Unit,")
      sql.AppendLine("tblFeatureType.fldfkESPFeatureTypeID_tblFeatureType as _EspfeatureType,")
      sql.AppendLine("tblFeatureType.fldRecognitionRules_tblFeatureType AS _Rule,")
      sql.AppendLine("tblFeatureType.fldDescription_tblFeatureType AS _Description")
      sql.AppendLine("FROM tblFeatureType")
      sql.AppendLine("LEFT OUTER JOIN")
      sql.AppendLine("tblFeatureTypeIndex ON")
      sql.AppendLine("tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex")
      ' The NULL test has to look at a column of tblFeatureTypeIndex, because the LEFT JOIN fills
      ' those columns with NULL only when no link matched. For example, feature type A linked to
      ' part types 1 and 2 produces two joined rows with non-NULL values, and both are dropped.
      ' Feature type B with no link produces one row with NULL and is kept. Moving this test into
      ' the ON clause would keep every feature type instead.
      sql.AppendLine("WHERE (tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex")
      sql.AppendLine("IS NULL)")
      sql.AppendLine("ORDER BY _Name")
      Return sql.ToString
    End Function
    ''' <summary>
    ''' This applies the same orphan test, then narrows the result to one ESP feature type.
    ''' </summary>
    Friend Shared Function GetOrphansByESPFeatureType() As String
      ' This text spells the ESP feature type parameter @ESPFeatureType, a different case from the
      ' @EspFeatureType used by GetByEspFeatureType. The caller binds the spelling each text uses.
      Dim sql As New Text.StringBuilder
      sql.AppendLine("SELECT  tblFeatureType.fldpkNameIdentifierID_tblFeatureType AS _Id,")
      sql.AppendLine("tblFeatureType.fldName_tblFeatureType AS _Name,")
      sql.AppendLine("tblFeatureType.fldfkUnitID_tblFeatureType AS _Unit,")
      sql.AppendLine("tblFeatureType.fldfkESPFeatureTypeID_tblFeatureType as _EspfeatureType,")
      sql.AppendLine("tblFeatureType.fldRecognitionRules_tblFeatureType AS _Rule,")
      sql.AppendLine("tblFeatureType.fldDescription_tblFeatureType AS _Description")
      sql.AppendLine("FROM tblFeatureType")
      sql.AppendLine("LEFT OUTER JOIN")
      sql.AppendLine("tblFeatureTypeIndex ON")
      sql.AppendLine("tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex")
      sql.AppendLine("WHERE (tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex")
      ' The added condition is joined with AND, so the IS NULL check still applies in full. Only
      ' orphans with the given ESP feature type remain.
      sql.AppendLine("IS NULL) and (tblFeatureType.fldfkESPFeatureTypeID_tblFeatureType = @ESPFeatureType)")
      sql.AppendLine("ORDER BY _Name")
      Return sql.ToString
    End Function

    ''' <summary>
    ''' This applies the same orphan test, then narrows the result to one unit.
    ''' </summary>
    Friend Shared Function GetOrphansByUnit() As String
      ' The orphan test is narrowed by @Unit only, and the ESP feature type is not checked.
      ' Orphans of every ESP feature type that have this unit are returned.
      Dim sql As New Text.StringBuilder
      sql.AppendLine("SELECT  tblFeatureType.fldpkNameIdentifierID_tblFeatureType AS _Id,")
      sql.AppendLine("tblFeatureType.fldName_tblFeatureType AS _Name,")
      sql.AppendLine("tblFeatureType.fldfkUnitID_tblFeatureType AS _Unit,")
      sql.AppendLine("tblFeatureType.fldfkESPFeatureTypeID_tblFeatureType as _EspfeatureType,")
      sql.AppendLine("tblFeatureType.fldRecognitionRules_tblFeatureType AS _Rule,")
      sql.AppendLine("tblFeatureType.fldDescription_tblFeatureType AS _Description")
      sql.AppendLine("FROM tblFeatureType")
      sql.AppendLine("LEFT OUTER JOIN")
      sql.AppendLine("tblFeatureTypeIndex ON")
      sql.AppendLine("tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex")
      ' The parenthesis opened on this line closes on the next. AppendLine's line break counts as
      ' whitespace in SQL, so the two lines read as one IS NULL comparison.
      sql.AppendLine("WHERE (tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex")
      sql.AppendLine("IS NULL) and (tblFeatureType.fldfkUnitID_tblFeatureType = @Unit)")
      sql.AppendLine("ORDER BY _Name")
      Return sql.ToString
    End Function
    ''' <summary>
    ''' This applies the same orphan test. Both the unit and the ESP feature type must match.
    ''' </summary>
    Friend Shared Function GetOrphansByUnit_ESPFeatureType() As String
      Dim sql As New Text.StringBuilder
      sql.AppendLine("SELECT  tblFeatureType.fldpkNameIdentifierID_tblFeatureType AS _Id,")
      sql.AppendLine("tblFeatureType.fldName_tblFeatureType AS _Name,")
      sql.AppendLine("tblFeatureType.fldfkUnitID_tblFeatureType AS _Unit,")
      sql.AppendLine("tblFeatureType.fldfkESPFeatureTypeID_tblFeatureType as _EspfeatureType,")
      sql.AppendLine("tblFeatureType.fldRecognitionRules_tblFeatureType AS _Rule,")
      sql.AppendLine("tblFeatureType.fldDescription_tblFeatureType AS _Description")
      sql.AppendLine("FROM tblFeatureType")
      sql.AppendLine("LEFT OUTER JOIN")
      sql.AppendLine("tblFeatureTypeIndex ON")
      sql.AppendLine("tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex")
      sql.AppendLine("WHERE (tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex")
      sql.AppendLine("IS NULL) and (tblFeatureType.fldfkUnitID_tblFeatureType = @Unit) and")
      sql.AppendLine("(tblFeatureType.fldfkESPFeatureTypeID_tblFeatureType = @ESPFeatureType)")
      sql.AppendLine("ORDER BY _Name")
      Return sql.ToString
    End Function
#End Region

#Region "FeatureTypeIndex"
    ''' <summary>
    ''' A link row is keyed by the part type and feature type pair. Inserting a pair that already
    ''' exists returns duplicate rows from the joined queries above, unless the table rejects it.
    ''' </summary>
    Friend Shared Function IndexAdd() As String
      ' Binds @PartTypeId and @FeatureTypeId. Once this row exists, the feature type drops out of
      ' every GetOrphans query and appears in GetByPartType and the GetByPartType_ variants for
      ' that part type.
      Dim sql As New Text.StringBuilder
      sql.AppendLine("INSERT INTO tblFeatureTypeIndex")
      sql.AppendLine("(")
      sql.AppendLine("fldpkParttypeID_tblFeatureTypeIndex,")
      sql.AppendLine("fldpkFeatureTypeID_tblFeatureTypeIndex")
      sql.AppendLine(")")
      sql.AppendLine("VALUES")
      sql.AppendLine("(")
      sql.AppendLine("@PartTypeId,")
      sql.AppendLine("@FeatureTypeId")
      sql.AppendLine(")")
      Return sql.ToString
    End Function
    Friend Shared Function IndexDelete() As String
      Dim sql As New Text.StringBuilder
      ' The part type parameter is named @PartId here, unlike @PartTypeId in IndexAdd and
      ' IndexGetByPartType, so the same value is bound under a different name. Both columns must
      ' match, so only the link for that one pair is removed and the feature type's other links
      ' stay. Removing its last link makes the feature type an orphan.
      sql.AppendLine("Delete From tblFeatureTypeIndex")
      sql.AppendLine("Where (fldpkPartTypeID_tblFeatureTypeIndex= @PartId) and (fldpkFeatureTypeID_tblFeatureTypeIndex= @FeatureTypeId)")
      Return sql.ToString
    End Function
    ''' <summary>
    ''' There is no WHERE and no ORDER BY. Every link row is returned in whatever order the server
    ''' produces, so a caller that needs a stable order has to sort the rows itself.
    ''' </summary>
    Friend Shared Function IndexGetAll() As String
      Dim sql As New Text.StringBuilder
      sql.AppendLine("SELECT     fldpkPartTypeID_tblFeatureTypeIndex AS _PartTypeId, fldpkFeatureTypeID_tblFeatureTypeIndex AS _FeatureTypeId")
      sql.AppendLine("FROM         tblFeatureTypeIndex")
      Return sql.ToString
    End Function
    ''' <summary>
    ''' Returns the links of one feature type, one row per linked part type. An orphan gives an
    ''' empty result, not an error.
    ''' </summary>
    Friend Shared Function IndexGetByFeatureType() As String
      Dim sql As New Text.StringBuilder
      sql.AppendLine("SELECT     fldpkPartTypeID_tblFeatureTypeIndex AS _PartTypeId, fldpkFeatureTypeID_tblFeatureTypeIndex AS _FeatureTypeId")
      sql.AppendLine("FROM         tblFeatureTypeIndex")
      sql.AppendLine("Where fldpkFeatureTypeID_tblFeatureTypeIndex = @FeatureTypeId")
      Return sql.ToString
    End Function
    Friend Shared Function IndexGetByPartType() As String
      Dim sql As New Text.StringBuilder
      sql.AppendLine("SELECT     fldpkPartTypeID_tblFeatureTypeIndex AS _PartTypeId, fldpkFeatureTypeID_tblFeatureTypeIndex AS _FeatureTypeId")
      sql.AppendLine("FROM         tblFeatureTypeIndex")
      sql.AppendLine("Where fldpkPartTypeID_tblFeatureTypeIndex = @PartTypeId")
      Return sql.ToString
    End Function
    ''' <summary>
    ''' The row is located by the @...Original pair, and both columns are then overwritten. If no
    ''' row matches the original pair, nothing changes and no error is raised.
    ''' </summary>
    Friend Shared Function IndexUpdate() As String
      ' Each SET assigns a new value, while the WHERE is checked against the row as it was, so
      ' both columns can change in one statement. For example, to move the link of feature type 9
      ' from part type 5 to part type 6, bind @FeatureTypeIdOriginal = 9, @PartTypeIdOriginal = 5,
      ' @FeatureTypeId = 9 and @PartTypeId = 6. Passing the original value again for a column
      ' leaves that column as it was.
      Dim sql As New Text.StringBuilder
      sql.AppendLine("UPDATE tblFeatureTypeIndex")
      sql.AppendLine("SET   fldpkFeatureTypeID_tblFeatureTypeIndex = @FeatureTypeId,")
      sql.AppendLine("fldpkPartTypeID_tblFeatureTypeIndex = @PartTypeId")
      sql.AppendLine("Where fldpkFeatureTypeID_tblFeatureTypeIndex = @FeatureTypeIdOriginal and")
      sql.AppendLine("fldpkPartTypeID_tblFeatureTypeIndex =  @PartTypeIdOriginal")
      Return sql.ToString
    End Function
#End Region

#Region "FeatureType - Combo"

    Friend Shared Function GetByKey() As String
      Dim sql As New Text.StringBuilder
      sql.AppendLine("SELECT tblFeatureType.fldpkNameIdentifierID_tblFeatureType AS _Id,")
      sql.AppendLine("tblFeatureType.fldName_tblFeatureType AS _Name,")
      sql.AppendLine("tblFeatureType.fldfkESPFeatureTypeID_tblFeatureType as _EspfeatureType,")
      sql.AppendLine("tblFeatureType.fldfkUnitID_tblFeatureType AS _Unit,")
      sql.AppendLine("tblFeatureType.fldRecognitionRules_tblFeatureType AS _Rule,")
      sql.AppendLine("tblFeatureType.fldDescription_tblFeatureType AS _Description")
      sql.AppendLine("FROM     tblFeatureType INNER JOIN")
      sql.AppendLine("tblKeyIndex ON tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblKeyIndex.fldpkFeatureTypeID_tblKeyIndex INNER JOIN")
      sql.AppendLine("tblKey ON tblKeyIndex.fldpkKeyID_tblKeyIndex = tblKey.fldpkNameIdentifierID_tblKey")
      sql.AppendLine("WHERE (tblKeyIndex.fldpkKeyID_tblKeyIndex = @Id)")
      sql.AppendLine("ORDER BY  _Name")
      Return sql.ToString
    End Function
#End Region

#Region "Unknown  & obsolete"

    Friend Shared Function Update() As String
      Dim sql As New Text.StringBuilder
      sql.AppendLine("UPDATE tblFeatureType")
      sql.AppendLine("SET fldRecognitionRules_tblFeatureType =@Rule,")
      sql.AppendLine("fldfkESPFeatureTypeID_tblFeatureType = @EspFeatureType,")
      sql.AppendLine("fldfkUnitID_tblFeatureType = @Unit,")
      sql.AppendLine("fldDescription_tblFeatureType = @Description,")
      sql.AppendLine("fldName_tblFeatureType = @Name")
      sql.AppendLine("Where (fldpkNameIdentifierID_tblFeatureType = @Id)")
      Return sql.ToString
    End Function
    Friend Shared Function Update1() As String
      Dim sql As New Text.StringBuilder
      sql.AppendLine("UPDATE tblFeatureType")
      sql.AppendLine("SET fldRecognitionRules_tblFeatureType =@RecognitionRule,")
      sql.AppendLine("fldfkESPFeatureTypeID_tblFeatureType = @EspFeatureType,")
      sql.AppendLine("fldfkUnitID_tblFeatureType = @Unit,")
      sql.AppendLine("fldDescription_tblFeatureType = @Description,")
      sql.AppendLine("fldName_tblFeatureType = @Name")
      sql.AppendLine("Where (fldpkNameIdentifierID_tblFeatureType = @Id)")
      Return sql.ToString
    End Function
#End Region

  End Class
End Namespace
