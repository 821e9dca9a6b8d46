Namespace SQLProcedures
''' <summary>
''' Statements for tblValueVariable. A variable row is identified by key id, value id and variable
''' name together, as Delete, GetById and Update match on all three.
''' </summary>
Public Class ValueVariable
    ''' <summary>
    ''' Every member is Shared and only builds text, so an instance holds no state and callers never
    ''' need to create one.
    ''' </summary>
    Public Sub New()

    End Sub

#Region "Methods"


    Friend Shared Function Add() As String
        ' AppendLine ends each fragment with a line break. That break is what separates the SQL
        ' tokens of fragments that carry no trailing space.
        Dim sql As New Text.StringBuilder
        sql.AppendLine("INSERT INTO tblValueVariable")
        sql.AppendLine("(")
        sql.AppendLine("fldpkKeyID_tblValueVariable,")
        sql.AppendLine("fldpkValueID_tblValueVariable,")
        sql.AppendLine("fldVariableValue_tblValueVariable,")
        sql.AppendLine("fldVariableName_tblValueVariable")
        sql.AppendLine(")")
        sql.AppendLine("VALUES")
        sql.AppendLine("(")
        sql.AppendLine("@KeyId,")
        sql.AppendLine("@ValueId,")
        sql.AppendLine("@VariableValue,")
        sql.AppendLine("@VariableName")
        sql.AppendLine(")")
        ' Nothing in this statement checks tblValue. The selects below inner join to tblValue, so
        ' they return a row added here only when its value id has a tblValue row.
        Return sql.ToString
    End Function
    Friend Shared Function Delete() As String
        Dim sql As New Text.StringBuilder
        sql.AppendLine("Delete From tblValueVariable")
        sql.AppendLine("Where fldpkKeyID_tblValueVariable = @KeyId and fldpkValueID_tblValueVariable = @ValueId and fldVariableName_tblValueVariable = @ValueVariableName")
        Return sql.ToString
    End Function
    ''' <summary>
    ''' Removes this key's variables under every value.
    ''' </summary>
    Friend Shared Function DeleteByKeyId() As String
        ' Example: with @KeyId = 5, rows (5, 1, "A") and (5, 2, "B") are both removed, while (6,
        ' 1, "A") stays.
        Dim sql As New Text.StringBuilder
        sql.AppendLine("Delete From tblValueVariable")
        sql.AppendLine("Where fldpkKeyID_tblValueVariable = @KeyId")
        Return sql.ToString

    End Function
    ''' <summary>
    ''' Value.Delete runs the same delete inside its own batch.
    ''' </summary>
    Friend Shared Function DeleteByValueId() As String
        ' Matches on the value id alone, so that value's variables go under every key id they are
        ' stored with.
        Dim sql As New Text.StringBuilder
        sql.AppendLine("Delete From tblValueVariable")
        sql.AppendLine("Where fldpkValueID_tblValueVariable = @ValueId")
        Return sql.ToString
    End Function
    ''' <summary>
    ''' Matches on the name alone, so it removes that variable from every key and every value.
    ''' </summary>
    Friend Shared Function DeleteByVariableName() As String
        Dim sql As New Text.StringBuilder
        sql.AppendLine("Delete From tblValueVariable")
        sql.AppendLine("Where fldVariableName_tblValueVariable = @ValueVariableName")
        Return sql.ToString
    End Function

    ''' <summary>
    ''' The inner join leaves out variables whose value id has no tblValue row.
    ''' </summary>
    Friend Shared Function GetAll() As String
        ' Takes no parameters. The result columns carry the underscore aliases, so any reader of
        ' the results sees those names instead of the table's column names.
        Dim sql As New Text.StringBuilder
        sql.AppendLine("SELECT     tblValueVariable.fldpkKeyID_tblValueVariable AS _KeyId, tblValueVariable.fldpkValueID_tblValueVariable AS _ValueId,")
        sql.AppendLine("tblValueVariable.fldVariableValue_tblValueVariable AS _VariableValue, tblValueVariable.fldVariableName_tblValueVariable AS _VariableName")
        sql.AppendLine("FROM         tblValueVariable INNER JOIN")
        sql.AppendLine("tblValue ON tblValueVariable.fldpkValueID_tblValueVariable = tblValue.fldpkNameIdentifierID_tblValue")
        ' ORDER BY refers to the select-list alias, so it sorts by the value id column. Rows that
        ' share a value id have no fixed order among themselves.
        sql.AppendLine("ORDER BY _ValueId")
        Return sql.ToString
    End Function
    ''' <summary>
    ''' All three identifying columns are fixed, so the sort by name has little to order.
    ''' </summary>
    Friend Shared Function GetById() As String
        ' Binds @keyid, @valueid and @VariableName, the same three columns Delete matches. The
        ' result is empty when no row matches or when the matching row's value id has no tblValue
        ' row.
        Dim sql As New Text.StringBuilder
        sql.AppendLine("SELECT     tblValueVariable.fldpkKeyID_tblValueVariable AS _KeyId,")
        sql.AppendLine("tblValueVariable.fldpkValueID_tblValueVariable AS _ValueId,")
        sql.AppendLine("tblValueVariable.fldVariableValue_tblValueVariable AS _VariableValue,")
        sql.AppendLine("tblValueVariable.fldVariableName_tblValueVariable AS _VariableName")
        sql.AppendLine("FROM         tblValueVariable INNER JOIN")
        sql.AppendLine("tblValue ON tblValueVariable.fldpkValueID_tblValueVariable = tblValue.fldpkNameIdentifierID_tblValue")
        sql.AppendLine("Where  tblValueVariable.fldpkKeyID_tblValueVariable = @keyid and  tblValueVariable.fldpkValueID_tblValueVariable = @valueid and")
        sql.AppendLine("tblValueVariable.fldVariableName_tblValueVariable = @VariableName")
        sql.AppendLine("ORDER BY _VariableName")
        Return sql.ToString
    End Function

    ''' <summary>
    ''' Returns all variables of one key across its values. Example: for key 5 with rows under
    ''' values 2 and 1, the value 1 row comes back first.
    ''' </summary>
    Friend Shared Function GetByKeyId() As String
        Dim sql As New Text.StringBuilder
        sql.AppendLine("SELECT     tblValueVariable.fldpkKeyID_tblValueVariable AS _KeyId,")
        sql.AppendLine("tblValueVariable.fldpkValueID_tblValueVariable AS _ValueId,")
        sql.AppendLine("tblValueVariable.fldVariableValue_tblValueVariable AS _VariableValue,")
        sql.AppendLine("tblValueVariable.fldVariableName_tblValueVariable AS _VariableName")
        sql.AppendLine("FROM         tblValueVariable INNER JOIN")
        sql.AppendLine("tblValue ON tblValueVariable.fldpkValueID_tblValueVariable = tblValue.fldpkNameIdentifierID_tblValue")
        ' Only @keyid is bound here. Any value id is accepted, as long as it has a tblValue row
        ' for the join.
        sql.AppendLine("Where  tblValueVariable.fldpkKeyID_tblValueVariable = @keyid")
        sql.AppendLine("ORDER BY _ValueId")
        Return sql.ToString
    End Function

    ''' <summary>
    ''' Returns every variable of one key and value pair, sorted by name.
    ''' </summary>
    Friend Shared Function GetByKeyValueId() As String
        ' Binds @keyid and @valueid but leaves the name open, so one call returns the whole
        ' variable set of that pair rather than a single row.
        Dim sql As New Text.StringBuilder
        sql.AppendLine("SELECT     tblValueVariable.fldpkKeyID_tblValueVariable AS _KeyId,")
        sql.AppendLine("tblValueVariable.fldpkValueID_tblValueVariable AS _ValueId,")
        sql.AppendLine("tblValueVariable.fldVariableValue_tblValueVariable AS _VariableValue,")
        sql.AppendLine("tblValueVariable.fldVariableName_tblValueVariable AS _VariableName")
        sql.AppendLine("FROM         tblValueVariable INNER JOIN")
        sql.AppendLine("tblValue ON tblValueVariable.fldpkValueID_tblValueVariable = tblValue.fldpkNameIdentifierID_tblValue")
        sql.AppendLine("Where  tblValueVariable.fldpkKeyID_tblValueVariable = @keyid and  tblValueVariable.fldpkValueID_tblValueVariable = @valueid")
        sql.AppendLine("ORDER BY _VariableName")
        Return sql.ToString
    End Function
    ''' <summary>
    ''' tblKey must match both the variable's key and its value's key. A variable stored under a key
    ''' other than its value's key is not returned.
    ''' </summary>
    Friend Shared Function GetByPartTypeId() As String
        ' The chain tblKey, tblKeyIndex, tblFeatureType, tblFeatureTypeIndex links a variable's
        ' key to part types. Only @PartTypeId is bound.
        Dim sql As New Text.StringBuilder
        ' DISTINCT collapses the copies the joins create. Without it, a key indexed under two
        ' feature types that both belong to the part type would yield each of its variables twice.
        sql.AppendLine("SELECT  Distinct tblValueVariable.fldpkKeyID_tblValueVariable AS _KeyId, tblValueVariable.fldpkValueID_tblValueVariable AS _ValueId,")
        sql.AppendLine("tblValueVariable.fldVariableValue_tblValueVariable AS _VariableValue, tblValueVariable.fldVariableName_tblValueVariable AS _VariableName")
        sql.AppendLine("FROM         tblValueVariable INNER JOIN")
        sql.AppendLine("tblValue ON tblValueVariable.fldpkValueID_tblValueVariable = tblValue.fldpkNameIdentifierID_tblValue INNER JOIN")
        sql.AppendLine("tblKey ON tblValueVariable.fldpkKeyID_tblValueVariable = tblKey.fldpkNameIdentifierID_tblKey AND")
        sql.AppendLine("tblValue.fldfkkeyId_tblValue = tblKey.fldpkNameIdentifierID_tblKey INNER JOIN")
        sql.AppendLine("tblKeyIndex ON tblKey.fldpkNameIdentifierID_tblKey = tblKeyIndex.fldpkKeyID_tblKeyIndex INNER JOIN")
        sql.AppendLine("tblFeatureType ON tblKeyIndex.fldpkFeatureTypeID_tblKeyIndex = tblFeatureType.fldpkNameIdentifierID_tblFeatureType INNER JOIN")
        sql.AppendLine("tblFeatureTypeIndex ON tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex")
        ' There is no ORDER BY, so the order of the returned rows is not fixed.
        sql.AppendLine("WHERE (fldpkPartTypeID_tblFeatureTypeIndex =  @PartTypeId)")
        Return sql.ToString
    End Function

    ''' <summary>
    ''' Every row has the same value id, so this ORDER BY does not fix the order among the rows.
    ''' </summary>
    Friend Shared Function GetByValueId() As String
        ' Binds @Valueid only and returns that value's variables under every key.
        Dim sql As New Text.StringBuilder
        sql.AppendLine("SELECT     tblValueVariable.fldpkKeyID_tblValueVariable AS _KeyId,")
        sql.AppendLine("tblValueVariable.fldpkValueID_tblValueVariable AS _ValueId,")
        sql.AppendLine("tblValueVariable.fldVariableValue_tblValueVariable AS _VariableValue,")
        sql.AppendLine("tblValueVariable.fldVariableName_tblValueVariable AS _VariableName")
        sql.AppendLine("FROM         tblValueVariable INNER JOIN")
        sql.AppendLine("tblValue ON tblValueVariable.fldpkValueID_tblValueVariable = tblValue.fldpkNameIdentifierID_tblValue")
        sql.AppendLine("Where  tblValueVariable.fldpkValueID_tblValueVariable = @Valueid")
        sql.AppendLine("ORDER BY _ValueId")

        Return sql.ToString

    End Function

    ''' <summary>
    ''' Key id and value id appear only in the WHERE clause. Update can therefore rename a variable
    ''' and change its value, but it never moves the row to another key or value.
    ''' </summary>
    Friend Shared Function Update() As String
        Dim sql As New Text.StringBuilder
        sql.AppendLine("UPDATE tblValueVariable")
        sql.AppendLine("SET     tblValueVariable.fldVariableValue_tblValueVariable = @VariableValue,")
        sql.AppendLine("tblValueVariable.fldVariableName_tblValueVariable = @VariableName")
        sql.AppendLine("Where tblValueVariable.fldpkKeyID_tblValueVariable = @KeyId and  tblValueVariable.fldpkValueID_tblValueVariable = @ValueId  and")
        ' @OldVariableName finds the row, and @VariableName is the name the row ends up with.
        ' Example: to rename "Width" to "W" with value "10", bind @OldVariableName = "Width",
        ' @VariableName = "W" and @VariableValue = "10". To keep the name, bind the same name to
        ' both parameters.
        sql.AppendLine("tblValueVariable.fldVariableName_tblValueVariable = @OldVariableName")
        Return sql.ToString
    End Function

#End Region


End Class
End Namespace
