' Builds SQL text for reading and maintaining part material classes, which are linked to processes
' through a process index table and to materials through material groups. Each function returns
' fixed text for the caller to run with the @ parameters it names. Reads return _Id, _Name,
' _DataSource and _StandardId, and most of them filter by @StandardId. Delete removes the rows
' that refer to a class, in order, before it removes the class itself.
Imports System.Text
Imports System.Data.SqlClient

Namespace SQLProcedures
    Class PartMaterialClass

        Friend Shared Function Add() As String
            Dim sb As New StringBuilder

            sb.AppendLine("INSERT INTO tblPartMaterialClass")
            sb.AppendLine("(")
            sb.AppendLine("fldpkNameIdentifierID_tblPartMaterialClass,")
            sb.AppendLine("FldDataSource_tblPartMaterialClass,")
            sb.AppendLine("fldName_tblPartMaterialClass,")
            sb.AppendLine("fldStandard_tblPartMaterialClass")
            sb.AppendLine(")")
            sb.AppendLine("VALUES")
            sb.AppendLine("(")
            sb.AppendLine("@Id,")
            sb.AppendLine("@DataSource,")
            sb.AppendLine("@Name,")
            sb.AppendLine("@StandardId")
            sb.AppendLine(")")

            Return sb.ToString
        End Function

        Friend Shared Function Delete() As String
            Dim sb As New StringBuilder

            sb.AppendLine("--Delete the ProcessMaterialClass entries")
            sb.AppendLine("Delete from tblProcessMaterialClassIndex")
            sb.AppendLine("Where tblProcessMaterialClassIndex.fldpkMaterialClassId_tblProcessMaterialClassIndex = @PartMaterialClassId")
            ' Removes the material links of every group that belongs to the class.
            sb.AppendLine("--Delete all Partmaterial indexes")
            sb.AppendLine("Delete tblPartMaterialIndex")
            sb.AppendLine("FROM tblPartMaterialIndex INNER JOIN")
            sb.AppendLine("tblPartMaterialGroup ON")
            sb.AppendLine("tblPartMaterialIndex.fldpkPartMaterialGroupId_tblPartMaterialIndex")
            sb.AppendLine("= tblPartMaterialGroup.fldpkID_tblPartMaterialGroup INNER JOIN")
            sb.AppendLine("tblPartMaterialClass ON")
            sb.AppendLine("tblPartMaterialGroup.fldfkPartMaterialClassID_tblPartMaterialGroup")
            sb.AppendLine("= tblPartMaterialClass.fldpkNameIdentifierID_tblPartMaterialClass")
            sb.AppendLine("WHERE tblPartMaterialClass.fldpkNameIdentifierID_tblPartMaterialClass")
            sb.AppendLine("= @PartMaterialClassId")
            ' Removes the speed and feed rows of the class's groups before the groups themselves
            ' are deleted.
            sb.AppendLine("--Delete all SpeedfeedData")
            sb.AppendLine("Delete tblSpeedFeedData")
            sb.AppendLine("FROM tblPartMaterialGroup INNER JOIN")
            sb.AppendLine("tblPartMaterialClass ON")
            sb.AppendLine("tblPartMaterialGroup.fldfkPartMaterialClassID_tblPartMaterialGroup")
            sb.AppendLine("= tblPartMaterialClass.fldpkNameIdentifierID_tblPartMaterialClass")
            sb.AppendLine("INNER JOIN")
            sb.AppendLine("tblSpeedFeedData ON")
            sb.AppendLine("tblPartMaterialGroup.fldpkID_tblPartMaterialGroup = tblSpeedFeedData.fldfkPartMaterialGroupID_tblSpeedFeedData")
            sb.AppendLine("WHERE (tblPartMaterialClass.fldpkNameIdentifierID_tblPartMaterialClass")
            sb.AppendLine("= @PartMaterialClassId)")
            ' The groups can be removed once the index and speed and feed rows that join through
            ' them are gone.
            sb.AppendLine("--Delete entries from PartMaterialGroups")
            sb.AppendLine("Delete tblPartMaterialGroup")
            sb.AppendLine("FROM tblPartMaterialGroup INNER JOIN")
            sb.AppendLine("tblPartMaterialClass ON")
            sb.AppendLine("tblPartMaterialGroup.fldfkPartMaterialClassID_tblPartMaterialGroup")
            sb.AppendLine("= tblPartMaterialClass.fldpkNameIdentifierID_tblPartMaterialClass")
            sb.AppendLine("WHERE (tblPartMaterialGroup.fldfkPartMaterialClassID_tblPartMaterialGroup")
            sb.AppendLine("= @PartMaterialClassId)")
            sb.AppendLine("--Delete all entries from tblProcessMaterialClassIndex")

            sb.AppendLine("Delete From tblProcessMaterialClassIndex")
            sb.AppendLine("where fldpkMaterialClassID_tblProcessMaterialClassIndex = @PartMaterialClassId")
            sb.AppendLine("--Delete all entries from tblPartMaterialClasses")

            ' Removed last, because each earlier join depends on this row.
            sb.AppendLine("Delete From tblPartMaterialClass")
            sb.AppendLine("where fldpkNameIdentifierID_tblPartMaterialClass= @PartMaterialClassId")

            Return sb.ToString
        End Function

        ''' <summary>
        ''' Lists every class regardless of standard, sorted by name.
        ''' </summary>
        Friend Shared Function GetAll() As String
            Dim sb As New StringBuilder

            sb.AppendLine("SELECT tblPartMaterialClass.fldpkNameIdentifierID_tblPartMaterialClass AS _Id,")
            sb.AppendLine("tblPartMaterialClass.fldName_tblPartMaterialClass AS _Name,")
            sb.AppendLine("fldDataSource_tblPartMaterialClass as _DataSource,")
            sb.AppendLine("tblPartMaterialClass.fldStandard_tblPartMaterialClass as _StandardId")
            sb.AppendLine("FROM tblPartMaterialClass")
            sb.AppendLine("ORDER BY _Name")

            Return sb.ToString()
        End Function

        Friend Shared Function GetAllByStandard() As String

            Dim sb As New StringBuilder

            sb.AppendLine("SELECT tblPartMaterialClass.fldpkNameIdentifierID_tblPartMaterialClass AS _Id,")
            sb.AppendLine("tblPartMaterialClass.fldName_tblPartMaterialClass AS _Name,")
            sb.AppendLine("fldDataSource_tblPartMaterialClass as _DataSource,")
            sb.AppendLine("tblPartMaterialClass.fldStandard_tblPartMaterialClass as _StandardId")
            sb.AppendLine("FROM tblPartMaterialClass")
            sb.AppendLine("where  tblPartMaterialClass.fldStandard_tblPartMaterialClass = @StandardId")
            sb.AppendLine("ORDER BY _Name")

            Return sb.ToString()

        End Function

        Friend Shared Function GetByConditionId() As String
            Dim sb As New StringBuilder

            sb.AppendLine("SELECT tblPartMaterialClass.fldpkNameIdentifierID_tblPartMaterialClass")
            sb.AppendLine("AS _Id, tblPartMaterialClass.fldName_tblPartMaterialClass AS _Name,")
            sb.AppendLine("fldDataSource_tblPartMaterialClass as _DataSource,")
            sb.AppendLine("tblPartMaterialClass.fldStandard_tblPartMaterialClass as _StandardId")
            sb.AppendLine("FROM tblPartMaterialGroup INNER JOIN")
            sb.AppendLine("tblPartMaterialClass ON")
            sb.AppendLine("tblPartMaterialGroup.fldfkPartMaterialClassID_tblPartMaterialGroup")
            sb.AppendLine("= tblPartMaterialClass.fldpkNameIdentifierID_tblPartMaterialClass")
            sb.AppendLine("Where tblPartMaterialGroup.fldfkPartMaterialConditionID_tblPartMaterialGroup = @ConditionId and  tblPartMaterialClass.fldStandard_tblPartMaterialClass = @StandardId")
            Return sb.ToString
        End Function

        Friend Shared Function GetById() As String
            Dim sb As New StringBuilder

            sb.AppendLine("SELECT tblPartMaterialClass.fldpkNameIdentifierID_tblPartMaterialClass AS _Id,")
            sb.AppendLine("tblPartMaterialClass.fldName_tblPartMaterialClass AS _Name,")
            sb.AppendLine("fldDataSource_tblPartMaterialClass as _DataSource,")
            sb.AppendLine("tblPartMaterialClass.fldStandard_tblPartMaterialClass as _StandardId")
            sb.AppendLine("FROM tblPartMaterialClass")
            sb.AppendLine("where tblPartMaterialClass.fldpkNameIdentifierID_tblPartMaterialClass  =  @PartMaterialClassId")

            Return sb.ToString
        End Function

        ''' <summary>
        ''' DISTINCT reduces the result to one row per class, even when the material is linked to
        ''' several groups of the same class.
        ''' </summary>
        Friend Shared Function GetByMaterial() As String
            Dim sb As New StringBuilder

            sb.AppendLine("SELECT DISTINCT")
            sb.AppendLine("tblPartMaterialClass.fldpkNameIdentifierID_tblPartMaterialClass AS _Id, tblPartMaterialClass.fldName_tblPartMaterialClass AS _Name,")
            sb.AppendLine("tblPartMaterialClass.FldDataSource_tblPartMaterialClass AS _DataSource,")
            sb.AppendLine("tblPartMaterialClass.fldStandard_tblPartMaterialClass as _StandardId")
            sb.AppendLine("FROM         tblPartMaterialClass INNER JOIN")
            sb.AppendLine("tblPartMaterialGroup ON")
            sb.AppendLine("tblPartMaterialClass.fldpkNameIdentifierID_tblPartMaterialClass = tblPartMaterialGroup.fldfkPartMaterialClassID_tblPartMaterialGroup INNER JOIN")
            sb.AppendLine("tblPartMaterialIndex ON")
            sb.AppendLine("tblPartMaterialGroup.fldpkID_tblPartMaterialGroup = tblPartMaterialIndex.fldpkPartMaterialGroupId_tblPartMaterialIndex INNER JOIN")
            sb.AppendLine("tblPartMaterial ON tblPartMaterialIndex.fldpkPartmaterialId_tblPartMaterialIndex = tblPartMaterial.fldpkNameIdentifierId_tblPartMaterial")
            sb.AppendLine("WHERE     tblPartMaterial.fldpkNameIdentifierId_tblPartMaterial = @MaterialId and  tblPartMaterialClass.fldStandard_tblPartMaterialClass = @StandardId")

            Return sb.ToString
        End Function

        Friend Shared Function GetByProcessId() As String
            Dim sb As New StringBuilder

            sb.AppendLine("SELECT tblPartMaterialClass.fldpkNameIdentifierID_tblPartMaterialClass AS _ID,")
            sb.AppendLine("tblPartMaterialClass.fldName_tblPartMaterialClass AS _Name,")
            sb.AppendLine("fldDataSource_tblPartMaterialClass as _DataSource,")
            sb.AppendLine("tblPartMaterialClass.fldStandard_tblPartMaterialClass as _StandardId")
            sb.AppendLine("FROM tblProcessMaterialClassIndex INNER JOIN")
            sb.AppendLine("tblPartMaterialClass ON")
            sb.AppendLine("tblProcessMaterialClassIndex.fldpkMaterialClassId_tblProcessMaterialClassIndex")
            sb.AppendLine("= tblPartMaterialClass.fldpkNameIdentifierID_tblPartMaterialClass")
            sb.AppendLine("Where tblProcessMaterialClassIndex.fldpkProcessId_tblProcessMaterialClassIndex = @ProcessId and  tblPartMaterialClass.fldStandard_tblPartMaterialClass = @StandardId")

            Return sb.ToString
        End Function

        Friend Shared Function Update() As String
            Dim sb As New StringBuilder

            sb.AppendLine("UPDATE tblPartMaterialClass")
            sb.AppendLine("SET FldDataSource_tblPartMaterialClass = @DataSource,")
            sb.AppendLine("tblPartMaterialClass.fldName_tblPartMaterialClass = @Name,")
            sb.AppendLine("tblPartMaterialClass.fldStandard_tblPartMaterialClass = @StandardId")
            sb.AppendLine("Where fldpkNameIdentifierID_tblPartMaterialClass = @Id")

            Return sb.ToString
        End Function
    End Class
End Namespace
