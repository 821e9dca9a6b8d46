' Builds parameterized SQL text for the process tables. Each shared function returns a fresh
' string and runs nothing itself, so the caller executes it and binds the @ parameters it names.
' The statements cover tblProcess rows, the tblProcessIndex pairs that link a process to feature
' cases, and the tblProcessMaterialClassIndex pairs that link a process to material classes. Every
' process getter returns the same five columns aliased _Id, _Name, _Unit, _Rule and _Description,
' and every process-index getter returns _ProcessId and _FeatureCaseId, so rows from different
' getters of one kind share one shape. Delete and IndexDelete also prune feature cases, and their
' value indexes, that are left without any process link.
Namespace SQLProcedures
    Friend Class Process

#Region "CRUD"

        Friend Shared Function Update() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("UPDATE tblProcess")
            sQuery.AppendLine("SET fldDescription_tblProcess = @Description,")
            sQuery.AppendLine("fldRule_tblProcess = @Rule,")
            sQuery.AppendLine("fldfkUnitID_tblProcess = @Unit,")
            sQuery.AppendLine("fldName_tblProcess = @Name")
            sQuery.AppendLine("Where (fldpkNameIdentifierID_tblProcess = @Id)")
            Return sQuery.ToString()
        End Function

        Friend Shared Function Add() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("INSERT INTO tblProcess")
            sQuery.AppendLine("(")
            sQuery.AppendLine("fldpkNameIdentifierID_tblProcess,")
            sQuery.AppendLine("fldRule_tblProcess,")
            sQuery.AppendLine("fldfkUnitID_tblProcess,")
            sQuery.AppendLine("fldDescription_tblProcess,")
            sQuery.AppendLine("fldName_tblProcess")
            sQuery.AppendLine(")")
            sQuery.AppendLine("VALUES")
            sQuery.AppendLine("(")
            sQuery.AppendLine("@Id,")
            sQuery.AppendLine("@Rule,")
            sQuery.AppendLine("@Unit,")
            sQuery.AppendLine("@Description,")
            sQuery.AppendLine("@name")
            sQuery.AppendLine(")")
            Return sQuery.ToString()
        End Function

        Friend Shared Function Delete() As String
            Dim sQuery As New Text.StringBuilder()
            ' Every piece goes through AppendLine because the -- comment lines end at the line
            ' break; without it a comment would swallow the statement after it. Step parameters
            ' are deleted first because they are found by joining process to step, and that join
            ' finds nothing once the steps are gone.
            sQuery.AppendLine("--Delete entries from the processStepParameter table")
            sQuery.AppendLine("delete tblProcessStepParameter")
            sQuery.AppendLine("FROM tblProcess INNER JOIN")
            sQuery.AppendLine("tblProcessStep ON")
            sQuery.AppendLine("tblProcess.fldpkNameIdentifierID_tblProcess = tblProcessStep.fldfkProcessID_tblProcessStep")
            sQuery.AppendLine("INNER JOIN")
            sQuery.AppendLine("tblProcessStepParameter ON")
            sQuery.AppendLine("tblProcessStep.fldpkNameIdentifierID_tblProcessStep = tblProcessStepParameter.fldfkProcessStepID_tblProcessStepParameter")
            sQuery.AppendLine("where tblProcess.fldpkNameIdentifierID_tblProcess = @ProcessId")

            ' Steps are deleted after their parameters, since the parameters point at a step
            ' through fldfkProcessStepID.
            sQuery.AppendLine("--Delete entries from the processstep table")
            sQuery.AppendLine("delete FROM tblProcessStep")
            sQuery.AppendLine("Where tblProcessStep.fldfkProcessID_tblProcessStep = @ProcessId")

            ' Removing the feature-case links here is what lets the cleanup below see which
            ' feature cases have just lost their last process.
            sQuery.AppendLine("--Delete  entries from  tblProcessIndex")
            sQuery.AppendLine("Delete From tblProcessIndex")
            sQuery.AppendLine("Where fldpkProcessIndexId_tblProcessIndex = @ProcessId")

            sQuery.AppendLine("-- Delete  entries from  tblPartmaterialClassIndex")
            sQuery.AppendLine("Delete From tblProcessMaterialClassIndex")
            sQuery.AppendLine("where fldpkProcessId_tblProcessMaterialClassIndex = @ProcessId")

            ' The process row goes last among the process-owned rows, after every table that
            ' refers to its id has been cleared.
            sQuery.AppendLine("-- Delete  entries from  tblProcess")
            sQuery.AppendLine("Delete From tblProcess")
            sQuery.AppendLine("where fldpkNameIdentifierID_tblProcess = @ProcessId")

            ' From here the cleanup covers the whole table, not just this process. Any value index
            ' whose feature case has no tblProcessIndex row is deleted, including one whose
            ' feature case row does not exist, because both left joins then yield NULL. Example:
            ' process 7 is linked to feature cases 3 and 4, and case 4 is also linked to process
            ' 9; once the links of 7 are gone, case 3 has none left and its value indexes go,
            ' while case 4 keeps them.
            sQuery.AppendLine("-- delete the value indexes for feature cases with no processes attached")
            sQuery.AppendLine("Delete tblValueindex")
            sQuery.AppendLine("FROM tblValueIndex LEFT OUTER JOIN")
            sQuery.AppendLine("tblFeatureCase ON")
            sQuery.AppendLine("tblValueIndex.fldpkFeatureCaseId_tblValueIndex = tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase")
            sQuery.AppendLine("LEFT OUTER JOIN")
            sQuery.AppendLine("tblProcessIndex ON")
            sQuery.AppendLine("tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase = tblProcessIndex.fldpkFeatureCaseId_tblProcessIndex")
            sQuery.AppendLine("WHERE tblProcessIndex.fldpkFeatureCaseId_tblProcessIndex IS NULL")

            ' Applies the same orphan test to the feature cases themselves, after their value
            ' indexes are removed, since those rows point at the feature case id. In the example
            ' above, case 3 is deleted and case 4 stays.
            sQuery.AppendLine("-- Delete all Feature Cases with no process attached")
            sQuery.AppendLine("Delete tblFeatureCase")
            sQuery.AppendLine("FROM tblFeatureCase LEFT OUTER JOIN")
            sQuery.AppendLine("tblProcessIndex ON")
            sQuery.AppendLine("tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase = tblProcessIndex.fldpkFeatureCaseId_tblProcessIndex")
            sQuery.AppendLine("WHERE tblProcessIndex.fldpkFeatureCaseId_tblProcessIndex IS NULL")

            Return sQuery.ToString()
        End Function


#End Region

#Region "List Getters"


        Friend Shared Function GetAll() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("SELECT tblProcess.fldpkNameIdentifierID_tblProcess AS _Id,")
            sQuery.AppendLine("tblProcess.fldName_tblProcess AS _Name,")
            sQuery.AppendLine("tblProcess.fldfkUnitID_tblProcess AS _Unit,")
            sQuery.AppendLine("tblProcess.fldRule_tblProcess AS _Rule,")
            sQuery.AppendLine("tblProcess.fldDescription_tblProcess AS _Description")
            sQuery.AppendLine("FROM tblProcess")
            Return sQuery.ToString()
        End Function

        ''' <summary>
        ''' The right outer join keeps every process, and the IS NULL filter keeps only those with
        ''' no tblProcessIndex row, that is, processes not linked to any feature case.
        ''' </summary>
        Friend Shared Function GetAllOrphans() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("SELECT tblProcess.fldpkNameIdentifierID_tblProcess AS _Id,")
            sQuery.AppendLine("tblProcess.fldName_tblProcess AS _Name,")
            sQuery.AppendLine("tblProcess.fldfkUnitID_tblProcess AS _Unit,")
            sQuery.AppendLine("tblProcess.fldRule_tblProcess AS _Rule,")
            sQuery.AppendLine("tblProcess.fldDescription_tblProcess AS _Description")
            sQuery.AppendLine("FROM tblProcessIndex RIGHT OUTER JOIN")
            sQuery.AppendLine("tblProcess ON")
            sQuery.AppendLine("tblProcessIndex.fldpkProcessIndexId_tblProcessIndex = tblProcess.fldpkNameIdentifierID_tblProcess")
            sQuery.AppendLine("WHERE (tblProcessIndex.fldpkProcessIndexId_tblProcessIndex IS NULL)")
            Return sQuery.ToString()
        End Function

        ''' <summary>
        ''' DISTINCT merges the repeated rows that duplicate process/feature-case pairs in
        ''' tblProcessIndex would produce. A feature case with no links returns an empty set.
        ''' </summary>
        Friend Shared Function GetByFeatureCaseID() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("SELECT Distinct tblProcess.fldpkNameIdentifierID_tblProcess AS _Id,")
            sQuery.AppendLine("tblProcess.fldName_tblProcess AS _Name,")
            sQuery.AppendLine("tblProcess.fldfkUnitID_tblProcess AS _Unit,")
            sQuery.AppendLine("tblProcess.fldRule_tblProcess AS _Rule,")
            sQuery.AppendLine("tblProcess.fldDescription_tblProcess AS _Description")
            sQuery.AppendLine("FROM tblProcessIndex INNER JOIN")
            sQuery.AppendLine("tblProcess ON")
            sQuery.AppendLine("tblProcessIndex.fldpkProcessIndexId_tblProcessIndex = tblProcess.fldpkNameIdentifierID_tblProcess")
            sQuery.AppendLine("WHERE (tblProcessIndex.fldpkFeatureCaseId_tblProcessIndex = @Id)")
            Return sQuery.ToString()
        End Function

        Friend Shared Function GetByID() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("SELECT tblProcess.fldpkNameIdentifierID_tblProcess AS _Id,")
            sQuery.AppendLine("tblProcess.fldName_tblProcess AS _Name,")
            sQuery.AppendLine("tblProcess.fldfkUnitID_tblProcess AS _Unit,")
            sQuery.AppendLine("tblProcess.fldRule_tblProcess AS _Rule,")
            sQuery.AppendLine("tblProcess.fldDescription_tblProcess AS _Description")
            sQuery.AppendLine("FROM tblProcess")
            sQuery.AppendLine("WHERE (fldpkNameIdentifierID_tblProcess  = @Id)")
            Return sQuery.ToString()
        End Function

        ''' <summary>
        ''' Walks process to index to feature case to feature type to part-type index. A process
        ''' linked to several feature cases whose types belong to the same part type would appear
        ''' once per path, so DISTINCT collapses those rows. The parentheses around the first column
        ''' do not limit DISTINCT to that column; it applies to the whole row.
        ''' </summary>
        Friend Shared Function GetByPartTypeID() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("SELECT distinct(tblProcess.fldpkNameIdentifierID_tblProcess) AS _Id,")
            sQuery.AppendLine("tblProcess.fldName_tblProcess AS _Name,")
            sQuery.AppendLine("tblProcess.fldfkUnitID_tblProcess AS _Unit,")
            sQuery.AppendLine("tblProcess.fldRule_tblProcess AS _Rule,")
            sQuery.AppendLine("tblProcess.fldDescription_tblProcess AS _Description")
            sQuery.AppendLine("FROM         tblProcess INNER JOIN")
            sQuery.AppendLine("tblProcessIndex ON tblProcess.fldpkNameIdentifierID_tblProcess = tblProcessIndex.fldpkProcessIndexId_tblProcessIndex INNER JOIN")
            sQuery.AppendLine("tblFeatureCase ON tblProcessIndex.fldpkFeatureCaseId_tblProcessIndex = tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase INNER JOIN")
            sQuery.AppendLine("tblFeatureType ON tblFeatureCase.fldfkFeatureTypeId_tblFeatureCase = tblFeatureType.fldpkNameIdentifierID_tblFeatureType INNER JOIN")
            sQuery.AppendLine("tblFeatureTypeIndex ON tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex")
            sQuery.AppendLine("WHERE (fldpkPartTypeID_tblFeatureTypeIndex =  @PartTypeId)")

            Return sQuery.ToString()
        End Function


        Friend Shared Function GetByUnit() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("SELECT tblProcess.fldpkNameIdentifierID_tblProcess AS _Id,")
            sQuery.AppendLine("tblProcess.fldName_tblProcess AS _Name,")
            sQuery.AppendLine("tblProcess.fldfkUnitID_tblProcess AS _Unit,")
            sQuery.AppendLine("tblProcess.fldRule_tblProcess AS _Rule,")
            sQuery.AppendLine("tblProcess.fldDescription_tblProcess AS _Description")
            sQuery.AppendLine("FROM tblProcess")
            sQuery.AppendLine("Where tblProcess.fldfkUnitID_tblProcess = @Unit")
            Return sQuery.ToString()
        End Function


#End Region

#Region "Index Table Getters"


        Friend Shared Function IndexAdd() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("INSERT INTO tblProcessIndex")
            sQuery.AppendLine("(")
            sQuery.AppendLine("fldpkProcessIndexId_tblProcessIndex,")
            sQuery.AppendLine("fldpkFeatureCaseId_tblProcessIndex")
            sQuery.AppendLine(")")
            sQuery.AppendLine("VALUES")
            sQuery.AppendLine("(")
            sQuery.AppendLine("@ProcessId,")
            sQuery.AppendLine("@FeatureCaseId")
            sQuery.AppendLine(")")
            Return sQuery.ToString()
        End Function

        ''' <summary>
        ''' Removes exactly one process/feature-case pair, then runs the same table-wide orphan
        ''' cleanup as Delete. Unlinking a feature case from its last process therefore also deletes
        ''' that feature case and its value indexes, while the process row and its steps stay
        ''' untouched.
        ''' </summary>
        Friend Shared Function IndexDelete() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("--Delete  entries from  tblProcessIndex")
            sQuery.AppendLine("Delete From tblProcessIndex")
            sQuery.AppendLine("Where (fldpkProcessIndexId_tblProcessIndex = @ProcessId) and")
            sQuery.AppendLine("(fldpkFeatureCaseId_tblProcessIndex  = @FeatureCaseId )")

            sQuery.AppendLine("-- delete the value indexes for feature cases with no processes attached")
            sQuery.AppendLine("Delete tblValueindex")
            sQuery.AppendLine("FROM tblValueIndex LEFT OUTER JOIN")
            sQuery.AppendLine("tblFeatureCase ON")
            sQuery.AppendLine("tblValueIndex.fldpkFeatureCaseId_tblValueIndex = tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase")
            sQuery.AppendLine("LEFT OUTER JOIN")
            sQuery.AppendLine("tblProcessIndex ON")
            sQuery.AppendLine("tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase = tblProcessIndex.fldpkFeatureCaseId_tblProcessIndex")
            sQuery.AppendLine("WHERE tblProcessIndex.fldpkFeatureCaseId_tblProcessIndex IS NULL")

            sQuery.AppendLine("-- Delete all Feature Cases with no process attached")
            sQuery.AppendLine("Delete tblFeatureCase")
            sQuery.AppendLine("FROM tblFeatureCase LEFT OUTER JOIN")
            sQuery.AppendLine("tblProcessIndex ON")
            sQuery.AppendLine("tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase = tblProcessIndex.fldpkFeatureCaseId_tblProcessIndex")
            sQuery.AppendLine("WHERE tblProcessIndex.fldpkFeatureCaseId_tblProcessIndex IS NULL")

            Return sQuery.ToString()
        End Function

        Friend Shared Function IndexGetAll() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("SELECT fldpkProcessIndexId_tblProcessIndex AS _ProcessId, fldpkFeatureCaseId_tblProcessIndex AS _FeatureCaseId")
            sQuery.AppendLine("FROM tblProcessIndex")
            Return sQuery.ToString()
        End Function

        ''' <summary>
        ''' Returns every process linked to one feature case, as link pairs rather than full process
        ''' rows.
        ''' </summary>
        Friend Shared Function IndexGetByFeatureCaseId() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("SELECT      fldpkProcessIndexId_tblProcessIndex AS _ProcessId, fldpkFeatureCaseId_tblProcessIndex AS _FeatureCaseId")
            sQuery.AppendLine("FROM         tblProcessIndex")
            sQuery.AppendLine("Where fldpkFeatureCaseId_tblProcessIndex = @FeatureCaseId")
            Return sQuery.ToString()
        End Function


        ''' <summary>
        ''' Uses the same join path as GetByPartTypeID but returns the link pairs. DISTINCT removes
        ''' repeats that arise when a part type is reached through more than one feature-type index
        ''' row.
        ''' </summary>
        Friend Shared Function IndexGetByPartTypeId() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("SELECT  distinct  fldpkProcessIndexId_tblProcessIndex AS _ProcessId, fldpkFeatureCaseId_tblProcessIndex AS _FeatureCaseId")
            sQuery.AppendLine("FROM         tblProcessIndex INNER JOIN")
            sQuery.AppendLine("tblFeatureCase ON tblProcessIndex.fldpkFeatureCaseId_tblProcessIndex = tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase INNER JOIN")
            sQuery.AppendLine("tblFeatureType ON tblFeatureCase.fldfkFeatureTypeId_tblFeatureCase = tblFeatureType.fldpkNameIdentifierID_tblFeatureType INNER JOIN")
            sQuery.AppendLine("tblFeatureTypeIndex ON tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex")
            sQuery.AppendLine("WHERE (fldpkPartTypeID_tblFeatureTypeIndex =  @PartTypeId)")
            Return sQuery.ToString()
        End Function

        Friend Shared Function IndexGetByProcessId() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("SELECT     fldpkProcessIndexId_tblProcessIndex AS _ProcessId, fldpkFeatureCaseId_tblProcessIndex AS _FeatureCaseId")
            sQuery.AppendLine("FROM         tblProcessIndex")
            sQuery.AppendLine("Where fldpkProcessIndexId_tblProcessIndex = @ProcessId")
            Return sQuery.ToString()
        End Function

        Friend Shared Function IndexUpdate() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("UPDATE tblProcessIndex")
            sQuery.AppendLine("SET   fldpkProcessIndexId_tblProcessIndex = @ProcessId,")
            sQuery.AppendLine("fldpkFeatureCaseId_tblProcessIndex = @FeatureCaseId")
            sQuery.AppendLine("Where fldpkProcessIndexId_tblProcessIndex = @ProcessIdOriginal and")
            sQuery.AppendLine("fldpkFeatureCaseId_tblProcessIndex =  @FeatureCaseIdOriginal")
            Return sQuery.ToString()
        End Function

#End Region

#Region "MaterialClassIndex"

        ''' <summary>
        ''' Links a process to a material class. Delete removes these rows by process id alone.
        ''' </summary>
        Friend Shared Function MaterialClassIndexAdd() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("INSERT INTO tblProcessMaterialClassIndex")
            sQuery.AppendLine("(")
            sQuery.AppendLine("fldpkProcessId_tblProcessMaterialClassIndex,")
            sQuery.AppendLine("fldpkMaterialClassId_tblProcessMaterialClassIndex")
            sQuery.AppendLine(")")
            sQuery.AppendLine("VALUES")
            sQuery.AppendLine("(")
            sQuery.AppendLine("@ProcessId,")
            sQuery.AppendLine("@MaterialClassId")
            sQuery.AppendLine(")")
            Return sQuery.ToString()
        End Function

        ''' <summary>
        ''' Removes one process/material-class pair and runs no cleanup afterwards, unlike
        ''' IndexDelete.
        ''' </summary>
        Friend Shared Function MaterialClassIndexDelete() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("Delete From tblProcessMaterialClassIndex")
            sQuery.AppendLine("Where (fldpkProcessId_tblProcessMaterialClassIndex = @ProcessId) and (fldpkMaterialClassId_tblProcessMaterialClassIndex = @MaterialClassId)")

            Return sQuery.ToString()
        End Function

        ''' <summary>
        ''' Works as an existence check: it returns one row holding the process id when the pair
        ''' exists and an empty result otherwise.
        ''' </summary>
        Friend Shared Function MaterialClassIndexGet() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("SELECT fldpkProcessId_tblProcessMaterialClassIndex as _Id")
            sQuery.AppendLine("FROM tblProcessMaterialClassIndex")
            sQuery.AppendLine("WHERE fldpkMaterialClassId_tblProcessMaterialClassIndex = @MaterialClassId  and")
            sQuery.AppendLine("fldpkProcessId_tblProcessMaterialClassIndex = @Processid")
            Return sQuery.ToString()
        End Function

        ''' <summary>
        ''' Lists every process/material-class pair in the table, with no filter and no ordering.
        ''' </summary>
        Friend Shared Function MaterialClassIndexGetAll() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("SELECT fldpkProcessId_tblProcessMaterialClassIndex as _ProcessId, fldpkMaterialClassId_tblProcessMaterialClassIndex as _MaterialClassId")
            sQuery.AppendLine("FROM tblProcessMaterialClassIndex")
            Return sQuery.ToString()
        End Function


        ''' <summary>
        ''' Follows the same pattern as IndexUpdate: the @...Original values locate the existing
        ''' pair, and the plain parameters hold its replacement.
        ''' </summary>
        Friend Shared Function MaterialClassIndexUpdate() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("UPDATE tblProcessMaterialClassIndex")
            sQuery.AppendLine("SET   fldpkProcessId_tblProcessMaterialClassIndex = @ProcessId,")
            sQuery.AppendLine("fldpkMaterialClassId_tblProcessMaterialClassIndex = @MaterialClassId")
            sQuery.AppendLine("Where fldpkProcessId_tblProcessMaterialClassIndex = @ProcessIdOriginal and")
            sQuery.AppendLine("fldpkMaterialClassId_tblProcessMaterialClassIndex = @MaterialClassIdOriginal")
            Return sQuery.ToString()

        End Function

#End Region

    End Class
End Namespace
