Namespace SQLProcedures
    ''' <summary>
    ''' Builds the SQL text for the steps of a process. A step belongs to one process through
    ''' fldfkProcessID, and fldPriority sets its place within that process.
    ''' </summary>
    Friend Class ProcessStep

#Region "CRUD"

        Friend Shared Function Add() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("INSERT INTO tblProcessStep")
            sQuery.AppendLine("(")
            sQuery.AppendLine("fldpkNameIdentifierID_tblProcessStep,")
            sQuery.AppendLine("fldPriority_tblProcessStep,")
            sQuery.AppendLine("fldfkProcessID_tblProcessStep,")
            sQuery.AppendLine("fldfkESPCuttingCycleID_tblProcessStep,")
            sQuery.AppendLine("fldName_tblProcessStep")
            sQuery.AppendLine(")")
            sQuery.AppendLine("VALUES")
            sQuery.AppendLine("(")
            ' The five parameter names here are the same ones Update binds, so one set of values
            ' can serve both statements.
            sQuery.AppendLine("@Id,")
            sQuery.AppendLine("@Priority,")
            sQuery.AppendLine("@ProcessId,")
            sQuery.AppendLine("@EspCuttingCycleId,")
            sQuery.AppendLine("@Name")
            sQuery.AppendLine(")")
            Return sQuery.ToString()
        End Function

        ''' <summary>
        ''' Parameters are deleted before the step in the same batch, so none are left pointing at a
        ''' step id that no longer exists.
        ''' </summary>
        Friend Shared Function Delete() As String
            Dim sQuery As New Text.StringBuilder()
            ' The -- comments are safe only because AppendLine ends each line. If they were joined
            ' with plain Append, everything after "--" would become part of the comment and the
            ' deletes would never run.
            sQuery.AppendLine("--Delete all values from tblProcessStepParameter index")
            sQuery.AppendLine("delete from tblProcessStepParameter")
            sQuery.AppendLine("Where fldfkProcessStepID_tblProcessStepParameter = @Id")
            sQuery.AppendLine("--Delete all entries from  tblProcessStep")
            ' If @Id matches no step, both deletes affect zero rows and the batch still completes.
            sQuery.AppendLine("Delete From tblProcessStep")
            sQuery.AppendLine("where fldPKNameIdentifierId_tblProcessStep = @Id")
            Return sQuery.ToString()
        End Function

        ''' <summary>
        ''' Sorted by name, not priority; GetByProcessId gives steps in their processing order.
        ''' </summary>
        Friend Shared Function GetAll() As String
            ' Every select in this class aliases the columns to the same five names, _Id through
            ' _ESPCuttingCycleID, so all their results have the same shape.
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("SELECT fldpkNameIdentifierID_tblProcessStep as _Id,")
            sQuery.AppendLine("fldfkProcessID_tblProcessStep As _ProcessId,")
            sQuery.AppendLine("fldPriority_tblProcessStep as _Priority,")
            sQuery.AppendLine("fldName_tblProcessStep AS _Name,")
            sQuery.AppendLine("fldfkESPCuttingCycleID_tblProcessStep As _ESPCuttingCycleID")
            sQuery.AppendLine("FROM tblProcessStep")
            ' Ordering by the alias _Name works because SQL Server resolves ORDER BY after the
            ' select list.
            sQuery.AppendLine("Order By _Name")
            Return sQuery.ToString()
        End Function

        Friend Shared Function GetById() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("SELECT fldpkNameIdentifierID_tblProcessStep as _Id,")
            sQuery.AppendLine("fldfkProcessID_tblProcessStep As _ProcessId,")
            sQuery.AppendLine("fldPriority_tblProcessStep as _Priority,")
            sQuery.AppendLine("fldName_tblProcessStep AS _Name,")
            sQuery.AppendLine("fldfkESPCuttingCycleID_tblProcessStep As _ESPCuttingCycleID")
            sQuery.AppendLine("FROM tblProcessStep")
            sQuery.AppendLine("WHERE fldpkNameIdentifierID_tblProcessStep =  (@Id)")
            Return sQuery.ToString()
        End Function

        ''' <summary>
        ''' Returns one row per join path through feature cases and feature types. DISTINCT applies
        ''' to the whole row, not just the id in parentheses.
        ''' </summary>
        Friend Shared Function GetByPartTypeId() As String
            ' The joins run from a step to its process, then to the process index, feature case
            ' and feature type, and finally to the feature type index, which holds the part type.
            ' Being inner joins, they drop any step that is missing a link anywhere in that chain.
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("SELECT distinct(fldpkNameIdentifierID_tblProcessStep) as _Id,")
            sQuery.AppendLine("fldfkProcessID_tblProcessStep As _ProcessId,")
            sQuery.AppendLine("fldPriority_tblProcessStep as _Priority,")
            sQuery.AppendLine("fldName_tblProcessStep AS _Name,")
            sQuery.AppendLine("fldfkESPCuttingCycleID_tblProcessStep As _ESPCuttingCycleID")
            sQuery.AppendLine("FROM         tblProcessStep INNER JOIN")
            sQuery.AppendLine("tblProcess ON tblProcessStep.fldfkProcessID_tblProcessStep = tblProcess.fldpkNameIdentifierID_tblProcess INNER JOIN")
            sQuery.AppendLine("tblProcessIndex ON tblProcess.fldpkNameIdentifierID_tblProcess = tblProcessIndex.fldpkProcessIndexId_tblProcessIndex INNER JOIN")
            sQuery.AppendLine("tblFeatureCase ON tblProcessIndex.fldpkFeatureCaseId_tblProcessIndex = tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase INNER JOIN")
            sQuery.AppendLine("tblFeatureType ON tblFeatureCase.fldfkFeatureTypeId_tblFeatureCase = tblFeatureType.fldpkNameIdentifierID_tblFeatureType INNER JOIN")
            sQuery.AppendLine("tblFeatureTypeIndex ON tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex")
            ' The part type is the only filter, so steps from different processes come back
            ' together. With no ORDER BY, their order is not fixed; callers that need processing
            ' order should sort on _Priority.
            sQuery.AppendLine("WHERE (fldpkPartTypeID_tblFeatureTypeIndex =  @PartTypeId)")

            Return sQuery.ToString()
        End Function


        ''' <summary>
        ''' Sorting by _Priority gives the steps in processing order. Steps with equal priority come
        ''' back in no fixed order.
        ''' </summary>
        Friend Shared Function GetByProcessId() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("SELECT fldpkNameIdentifierID_tblProcessStep as _Id,")
            sQuery.AppendLine("fldfkProcessID_tblProcessStep As _ProcessId,")
            sQuery.AppendLine("fldPriority_tblProcessStep as _Priority,")
            sQuery.AppendLine("fldName_tblProcessStep AS _Name,")
            sQuery.AppendLine("fldfkESPCuttingCycleID_tblProcessStep As _ESPCuttingCycleID")
            sQuery.AppendLine("FROM tblProcessStep")
            sQuery.AppendLine("WHERE fldfkProcessID_tblProcessStep  =  (@ProcessId)")
            ' For example, priorities 3, 1 and 2 come back as the rows with 1, 2 and 3.
            sQuery.AppendLine("Order by _Priority")
            Return sQuery.ToString()
        End Function

        Friend Shared Function Update() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("UPDATE tblProcessStep")
            sQuery.AppendLine("SET fldPriority_tblProcessStep = @Priority,")
            sQuery.AppendLine("fldfkProcessID_tblProcessStep = @ProcessId,")
            sQuery.AppendLine("fldfkESPCuttingCycleID_tblProcessStep = @EspCuttingCycleId,")
            sQuery.AppendLine("fldName_tblProcessStep = @Name")
            ' If no row matches @Id, the statement changes nothing and raises no error of its own.
            sQuery.AppendLine("Where fldpknameidentifierID_tblProcessStep = @Id")
            Return sQuery.ToString()
        End Function

#End Region

    End Class
End Namespace
