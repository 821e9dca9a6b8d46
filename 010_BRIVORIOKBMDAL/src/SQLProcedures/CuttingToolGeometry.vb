' Builds SQL text for three tables: two lookup tables of id and name pairs, and a geometry table
' whose rows each belong to one cutting tool. The methods take no arguments and open no
' connection. The caller runs the returned text and binds every @ name itself, so those names are
' the contract between the two. Each method is shared and keeps no state, so calls may come in any
' order. Read queries rename each column to an underscore alias, so both lookup tables return rows
' with the same _Id and _Name columns.
Namespace SQLProcedures
''' <summary>
''' The class has no fields, and each function builds its own StringBuilder, so calls from several
''' threads share nothing.
''' </summary>
Friend Class CuttingToolGeometry

    Friend Shared Function ComGeoTypeAdd() As String
        ' AppendLine ends each fragment with a line break, so tokens never run together even
        ' without trailing spaces. With Append instead, "FROM tblComGeoType" followed by "ORDER BY
        ' _Name" would become "tblComGeoTypeORDER BY".
        Dim sSQL As New Text.StringBuilder
        sSQL.AppendLine("INSERT INTO tblComGeoType")
        sSQL.AppendLine("(")
        sSQL.AppendLine("fldpkID_tblComGeoType,")
        sSQL.AppendLine("fldName_tblComGeoType")
        sSQL.AppendLine(")")
        sSQL.AppendLine("VALUES")
        sSQL.AppendLine("(")
        sSQL.AppendLine("@Id,")
        sSQL.AppendLine("@Name")
        sSQL.AppendLine(")")
        Return sSQL.ToString
    End Function

    Friend Shared Function ComGeoTypeDelete() As String
        Dim sSQL As New Text.StringBuilder
        sSQL.AppendLine("Delete From tblComGeoType")
        sSQL.AppendLine("Where (fldpkID_tblComGeoType= @Id)")
        Return sSQL.ToString
    End Function

    ''' <summary>
    ''' Returns every type sorted by name. ORDER BY refers to the alias _Name, which SQL allows
    ''' because ordering happens after the select list is formed.
    ''' </summary>
    Friend Shared Function ComGeoTypeGetAll() As String
        Dim sSQL As New Text.StringBuilder
        sSQL.AppendLine("SELECT fldpkID_tblComGeoType AS _Id,")
        sSQL.AppendLine("fldName_tblComGeoType AS _Name")
        sSQL.AppendLine("FROM tblComGeoType")
        sSQL.AppendLine("ORDER BY _Name")
        Return sSQL.ToString
    End Function

    Friend Shared Function ComGeoTypeUpdate() As String
        Dim sSQL As New Text.StringBuilder
        sSQL.AppendLine("UPDATE tblComGeoType")
        sSQL.AppendLine("SET fldName_tblComGeoType =@Name")
        sSQL.AppendLine("Where (fldpkID_tblComGeoType= @Id)")
        Return sSQL.ToString
    End Function

    Friend Shared Function GeometryTypeAdd() As String
        Dim sSQL As New Text.StringBuilder
        sSQL.AppendLine("INSERT INTO tblCuttingToolCustomGeometryType")
        sSQL.AppendLine("(")
        sSQL.AppendLine("fldPKId_tblCuttingToolCustomGeometryType,")
        sSQL.AppendLine("fldName_tblCuttingToolCustomGeometryType")
        sSQL.AppendLine(")")
        sSQL.AppendLine("VALUES")
        sSQL.AppendLine("(")
        sSQL.AppendLine("@Id,")
        sSQL.AppendLine("@Name")
        sSQL.AppendLine(")")
        Return sSQL.ToString
    End Function

    ''' <summary>
    ''' Deletes one custom geometry type by key. A missing key deletes nothing and is not an error.
    ''' </summary>
    Friend Shared Function GeometryTypeDelete() As String
        Dim sSQL As New Text.StringBuilder
        sSQL.AppendLine("Delete From tblCuttingToolCustomGeometryType")
        sSQL.AppendLine("Where (fldPKId_tblCuttingToolCustomGeometryType= @Id)")
        Return sSQL.ToString
    End Function

    ''' <summary>
    ''' Returns the same _Id and _Name columns as ComGeoTypeGetAll, so code that reads one lookup
    ''' list can read the other.
    ''' </summary>
    Friend Shared Function GeometryTypeGetAll() As String
        Dim sSQL As New Text.StringBuilder
        sSQL.AppendLine("SELECT fldPKId_tblCuttingToolCustomGeometryType AS _Id,")
        sSQL.AppendLine("fldName_tblCuttingToolCustomGeometryType AS _Name")
        sSQL.AppendLine("FROM tblCuttingToolCustomGeometryType")
        sSQL.AppendLine("ORDER BY _Name")
        Return sSQL.ToString
    End Function

    Friend Shared Function GeometryTypeUpdate() As String
        Dim sSQL As New Text.StringBuilder
        sSQL.AppendLine("UPDATE tblCuttingToolCustomGeometryType")
        sSQL.AppendLine("SET fldName_tblCuttingToolCustomGeometryType =@Name")
        sSQL.AppendLine("Where (fldPKId_tblCuttingToolCustomGeometryType= @Id)")
        Return sSQL.ToString
    End Function

    Friend Shared Function Add() As String
        Dim sSQL As New Text.StringBuilder
        sSQL.AppendLine("INSERT INTO tblCuttingToolGeometry")
        sSQL.AppendLine("(")
        sSQL.AppendLine("fldCuttingToolId_tblCuttingToolGeometry,")
        sSQL.AppendLine("fldComGeoType_tblCuttingToolGeometry,")
        sSQL.AppendLine("fldSPx_tblCuttingToolGeometry,")
        sSQL.AppendLine("fldSPy_tblCuttingToolGeometry,")
        sSQL.AppendLine("fldSPz_tblCuttingToolGeometry,")
        sSQL.AppendLine("fldEPx_tblCuttingToolGeometry,")
        sSQL.AppendLine("fldEPy_tblCuttingToolGeometry,")
        sSQL.AppendLine("fldEPz_tblCuttingToolGeometry,")
        sSQL.AppendLine("fldCPx_tblCuttingToolGeometry,")
        sSQL.AppendLine("fldCPy_tblCuttingToolGeometry,")
        sSQL.AppendLine("fldCPz_tblCuttingToolGeometry,")
        sSQL.AppendLine("fldRadius_tblCuttingToolGeometry,")
        sSQL.AppendLine("fldStartAngle_tblCuttingToolGeometry,")
        sSQL.AppendLine("fldEndAngle_tblCuttingToolGeometry,")
        sSQL.AppendLine("fldCustomType_tblCuttingToolGeometry")
        sSQL.AppendLine(")")
        sSQL.AppendLine("VALUES")
        sSQL.AppendLine("(")
        sSQL.AppendLine("@CuttingToolId,")
        sSQL.AppendLine("@ComGeoType,")
        sSQL.AppendLine("@SPx,")
        sSQL.AppendLine("@SPy,")
        sSQL.AppendLine("@SPz,")
        sSQL.AppendLine("@EPx,")
        sSQL.AppendLine("@EPy,")
        sSQL.AppendLine("@EPz,")
        sSQL.AppendLine("@CPx,")
        sSQL.AppendLine("@CPy,")
        sSQL.AppendLine("@CPz,")
        sSQL.AppendLine("@Radius,")
        sSQL.AppendLine("@StartAngle,")
        sSQL.AppendLine("@EndAngle,")
        sSQL.AppendLine("@CustomType")
        sSQL.AppendLine(")")
        Return sSQL.ToString
    End Function

    ''' <summary>
    ''' Clears every geometry row of one tool at once, unlike DeleteById, which removes a single
    ''' row.
    ''' </summary>
    Friend Shared Function Delete() As String
        Dim sSQL As New Text.StringBuilder
        ' The text itself is an SQL comment. Because AppendLine ends the line, the comment stops
        ' there; with Append it would run on and turn the Delete into part of the comment.
        sSQL.AppendLine("--Delete all the entries from the cuttingtoolgeometry")
        sSQL.AppendLine("Delete from tblCuttingToolGeometry")
        sSQL.AppendLine("Where fldCuttingToolId_tblCuttingToolGeometry = @CuttingToolId")

        Return sSQL.ToString
    End Function

    ''' <summary>
    ''' Removes the one geometry row whose key is @Id; the geometry adapter deletes row by row.
    ''' </summary>
    Friend Shared Function DeleteById() As String
        Dim sSQL As New Text.StringBuilder
        sSQL.AppendLine("Delete from tblCuttingToolGeometry")
        sSQL.AppendLine("Where fldPKId_tblCuttingToolGeometry = @Id")

        Return sSQL.ToString
    End Function

    ''' <summary>
    ''' Reads the geometry rows of all tools, sorted by key, with no filter and no parameters to
    ''' bind.
    ''' </summary>
    Friend Shared Function GetAll() As String
        Dim sSQL As New Text.StringBuilder
        sSQL.AppendLine("SELECT fldPKId_tblCuttingToolGeometry AS _Id,")
        sSQL.AppendLine("fldCuttingToolId_tblCuttingToolGeometry AS _CuttingToolId,")
        sSQL.AppendLine("fldComGeoType_tblCuttingToolGeometry AS _ComGeoType,")
        sSQL.AppendLine("fldSPx_tblCuttingToolGeometry AS _SPx,")
        sSQL.AppendLine("fldSPy_tblCuttingToolGeometry AS _SPy,")
        sSQL.AppendLine("fldSPz_tblCuttingToolGeometry AS _SPz,")
        sSQL.AppendLine("fldEPx_tblCuttingToolGeometry AS _EPx,")
        sSQL.AppendLine("fldEPy_tblCuttingToolGeometry AS _EPy,")
        sSQL.AppendLine("fldEPz_tblCuttingToolGeometry AS _EPz,")
        sSQL.AppendLine("fldCPx_tblCuttingToolGeometry AS _CPx,")
        sSQL.AppendLine("fldCPy_tblCuttingToolGeometry AS _CPy,")
        sSQL.AppendLine("fldCPz_tblCuttingToolGeometry AS _CPz,")
        sSQL.AppendLine("fldRadius_tblCuttingToolGeometry AS _Radius,")
        sSQL.AppendLine("fldStartAngle_tblCuttingToolGeometry AS _StartAngle,")
        sSQL.AppendLine("fldEndAngle_tblCuttingToolGeometry AS _EndAngle,")
        sSQL.AppendLine("fldCustomType_tblCuttingToolGeometry As _CustomType")
        sSQL.AppendLine("FROM tblCuttingToolGeometry")
        sSQL.AppendLine("ORDER BY _Id")
        Return sSQL.ToString
    End Function

    Friend Shared Function GetById() As String
        Dim sSQL As New Text.StringBuilder
        sSQL.AppendLine("SELECT fldPKId_tblCuttingToolGeometry AS _Id,")
        sSQL.AppendLine("fldCuttingToolId_tblCuttingToolGeometry AS _CuttingToolId,")
        sSQL.AppendLine("fldComGeoType_tblCuttingToolGeometry AS _ComGeoType,")
        sSQL.AppendLine("fldSPx_tblCuttingToolGeometry AS _SPx,")
        sSQL.AppendLine("fldSPy_tblCuttingToolGeometry AS _SPy,")
        sSQL.AppendLine("fldSPz_tblCuttingToolGeometry AS _SPz,")
        sSQL.AppendLine("fldEPx_tblCuttingToolGeometry AS _EPx,")
        sSQL.AppendLine("fldEPy_tblCuttingToolGeometry AS _EPy,")
        sSQL.AppendLine("fldEPz_tblCuttingToolGeometry AS _EPz,")
        sSQL.AppendLine("fldCPx_tblCuttingToolGeometry AS _CPx,")
        sSQL.AppendLine("fldCPy_tblCuttingToolGeometry AS _CPy,")
        sSQL.AppendLine("fldCPz_tblCuttingToolGeometry AS _CPz,")
        sSQL.AppendLine("fldRadius_tblCuttingToolGeometry AS _Radius,")
        sSQL.AppendLine("fldStartAngle_tblCuttingToolGeometry AS _StartAngle,")
        sSQL.AppendLine("fldEndAngle_tblCuttingToolGeometry AS _EndAngle,")
        sSQL.AppendLine("fldCustomType_tblCuttingToolGeometry As _CustomType")
        sSQL.AppendLine("FROM tblCuttingToolGeometry")
        sSQL.AppendLine("Where fldCuttingToolId_tblCuttingToolGeometry = @CuttingToolId and fldCustomType_tblCuttingToolGeometry = @CustomType")
        sSQL.AppendLine("ORDER BY _Id")
        Return sSQL.ToString
    End Function

    'get by id all geometry types

    Friend Shared Function GetByIdAllGeoTypes() As String
        ' Builds the same select list as GetById, so rows from either query can be read the same
        ' way.
        Dim sSQL As New Text.StringBuilder
        sSQL.AppendLine("SELECT fldPKId_tblCuttingToolGeometry AS _Id,")
        sSQL.AppendLine("fldCuttingToolId_tblCuttingToolGeometry AS _CuttingToolId,")
        sSQL.AppendLine("fldComGeoType_tblCuttingToolGeometry AS _ComGeoType,")
        sSQL.AppendLine("fldSPx_tblCuttingToolGeometry AS _SPx,")
        sSQL.AppendLine("fldSPy_tblCuttingToolGeometry AS _SPy,")
        sSQL.AppendLine("fldSPz_tblCuttingToolGeometry AS _SPz,")
        sSQL.AppendLine("fldEPx_tblCuttingToolGeometry AS _EPx,")
        sSQL.AppendLine("fldEPy_tblCuttingToolGeometry AS _EPy,")
        sSQL.AppendLine("fldEPz_tblCuttingToolGeometry AS _EPz,")
        sSQL.AppendLine("fldCPx_tblCuttingToolGeometry AS _CPx,")
        sSQL.AppendLine("fldCPy_tblCuttingToolGeometry AS _CPy,")
        sSQL.AppendLine("fldCPz_tblCuttingToolGeometry AS _CPz,")
        sSQL.AppendLine("fldRadius_tblCuttingToolGeometry AS _Radius,")
        sSQL.AppendLine("fldStartAngle_tblCuttingToolGeometry AS _StartAngle,")
        sSQL.AppendLine("fldEndAngle_tblCuttingToolGeometry AS _EndAngle,")
        sSQL.AppendLine("fldCustomType_tblCuttingToolGeometry As _CustomType")
        sSQL.AppendLine("FROM tblCuttingToolGeometry")
        ' Filters by tool only, so this returns every row GetById could return for any @CustomType
        ' value. It also returns rows whose custom type is NULL, which GetById can never return.
        sSQL.AppendLine("Where fldCuttingToolId_tblCuttingToolGeometry = @CuttingToolId")
        sSQL.AppendLine("ORDER BY _Id")
        Return sSQL.ToString

    End Function


    ''' <summary>
    ''' Every column is set from a parameter, so all fifteen must be bound even when only one value
    ''' changes. @Id, the row's key, picks the one row to change; a tool may have several.
    ''' </summary>
    Friend Shared Function Update() As String
        Dim sSQL As New Text.StringBuilder
        sSQL.AppendLine("UPDATE tblCuttingToolGeometry")
        ' The tool column is written too, so an update can move a row to another tool. Passing the
        ' row's current tool keeps it where it is.
        sSQL.AppendLine("SET fldCuttingToolId_tblCuttingToolGeometry = @CuttingToolId,")
        sSQL.AppendLine("fldComGeoType_tblCuttingToolGeometry = @ComGeoType,")
        sSQL.AppendLine("fldSPx_tblCuttingToolGeometry = @SPx,")
        sSQL.AppendLine("fldSPy_tblCuttingToolGeometry = @SPy,")
        sSQL.AppendLine("fldSPz_tblCuttingToolGeometry = @SPz,")
        sSQL.AppendLine("fldEPx_tblCuttingToolGeometry = @EPx,")
        sSQL.AppendLine("fldEPy_tblCuttingToolGeometry = @EPy,")
        sSQL.AppendLine("fldEPz_tblCuttingToolGeometry = @EPz,")
        sSQL.AppendLine("fldCPx_tblCuttingToolGeometry = @CPx,")
        sSQL.AppendLine("fldCPy_tblCuttingToolGeometry = @CPy,")
        sSQL.AppendLine("fldCPz_tblCuttingToolGeometry = @CPz,")
        sSQL.AppendLine("fldRadius_tblCuttingToolGeometry = @Radius,")
        sSQL.AppendLine("fldStartAngle_tblCuttingToolGeometry = @StartAngle,")
        sSQL.AppendLine("fldEndAngle_tblCuttingToolGeometry = @EndAngle,")
        sSQL.AppendLine("fldCustomType_tblCuttingToolGeometry = @CustomType")
        sSQL.AppendLine("WHERE (fldPKId_tblCuttingToolGeometry = @Id)")

        Return sSQL.ToString
    End Function

End Class
End Namespace
