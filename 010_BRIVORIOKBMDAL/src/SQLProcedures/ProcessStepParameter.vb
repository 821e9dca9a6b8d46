' Builds parameterized SQL text for tblProcessStepParameter rows; each function returns a string
' for the caller to execute with the named @ parameters bound. A parameter row is found by the
' pair of its process step id and CLFileCode: Delete, GetById and Update filter on both, while
' DeleteAll and GetByProcessStepId use the step id alone. All reads except GetByPartTypeId return
' _Value, _CLFileCode and _ProcessStepId and order them by step id.
Namespace SQLProcedures
    Friend Class ProcessStepParameter

#Region "CRUD"

        ''' <summary>
        ''' No separate key column is listed, so the new row is identified only by the step id and
        ''' CLFileCode it is given.
        ''' </summary>
        Friend Shared Function Add() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("INSERT INTO tblProcessStepParameter")
            sQuery.AppendLine("(")
            sQuery.AppendLine("fldValue_tblProcessStepParameter,")
            sQuery.AppendLine("fldCLFileCode_tblProcessStepParameter,")
            sQuery.AppendLine("fldfkProcessStepID_tblProcessStepParameter")
            sQuery.AppendLine(")")
            sQuery.AppendLine("VALUES")
            sQuery.AppendLine("(")
            sQuery.AppendLine("@Value,")
            sQuery.AppendLine("@CLFileCode,")
            sQuery.AppendLine("@ProcessStepId")
            sQuery.AppendLine(")")
            Return sQuery.ToString()
        End Function

        ''' <summary>
        ''' Removes at most the rows that carry both the given step id and the given CLFileCode,
        ''' leaving the step's other codes in place.
        ''' </summary>
        Friend Shared Function Delete() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("delete from tblProcessStepParameter")
            sQuery.AppendLine("Where fldfkProcessStepID_tblProcessStepParameter = @ProcessStepId and fldCLFileCode_tblProcessStepParameter = @CLFileCode")
            Return sQuery.ToString()
        End Function

        ''' <summary>
        ''' Clears every parameter of one step, whatever its CLFileCode; a step with no parameters
        ''' affects zero rows.
        ''' </summary>
        Friend Shared Function DeleteAll() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("delete from tblProcessStepParameter")
            sQuery.AppendLine("Where fldfkProcessStepID_tblProcessStepParameter = @ProcessStepId")
            Return sQuery.ToString()
        End Function

        Friend Shared Function GetAll() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("SELECT  fldValue_tblProcessStepParameter AS _Value,")
            sQuery.AppendLine("fldCLFileCode_tblProcessStepParameter AS _CLFileCode,")
            sQuery.AppendLine("fldfkProcessStepID_tblProcessStepParameter AS _ProcessStepId")
            sQuery.AppendLine("FROM tblProcessStepParameter")
            ' ORDER BY may refer to the select-list alias, so rows come back grouped by step.
            sQuery.AppendLine("Order By _ProcessStepId")
            Return sQuery.ToString()
        End Function

        Friend Shared Function GetById() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("SELECT")
            sQuery.AppendLine("fldValue_tblProcessStepParameter AS _Value,")
            sQuery.AppendLine("fldCLFileCode_tblProcessStepParameter AS _CLFileCode,")
            sQuery.AppendLine("fldfkProcessStepID_tblProcessStepParameter AS _ProcessStepId")
            sQuery.AppendLine("FROM tblProcessStepParameter")
            sQuery.AppendLine("Where fldfkProcessStepID_tblProcessStepParameter = @ProcessStepId and fldCLFileCode_tblProcessStepParameter = @CLFileCode")
            sQuery.AppendLine("Order By _ProcessStepId")
            Return sQuery.ToString()
        End Function

        ''' <summary>
        ''' Follows parameter to step to process to index to feature case to feature type to
        ''' part-type index. Only the value and CLFileCode are returned, so DISTINCT merges equal
        ''' pairs that come from different steps or processes, and the result no longer shows which
        ''' step each row came from.
        ''' </summary>
        Friend Shared Function GetByPartTypeId() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("SELECT   distinct  tblProcessStepParameter.fldValue_tblProcessStepParameter AS _Value, tblProcessStepParameter.fldCLFileCode_tblProcessStepParameter AS _CLFileCode")
            sQuery.AppendLine("FROM         tblProcessStepParameter INNER JOIN")
            sQuery.AppendLine("tblProcessStep ON tblProcessStepParameter.fldfkProcessStepID_tblProcessStepParameter = tblProcessStep.fldpkNameIdentifierID_tblProcessStep INNER JOIN")
            sQuery.AppendLine("tblProcess ON tblProcessStep.fldfkProcessID_tblProcessStep = tblProcess.fldpkNameIdentifierID_tblProcess INNER JOIN")
            sQuery.AppendLine("tblProcessIndex ON tblProcess.fldpkNameIdentifierID_tblProcess = tblProcessIndex.fldpkProcessIndexId_tblProcessIndex INNER JOIN")
            sQuery.AppendLine("tblFeatureCase ON tblProcessIndex.fldpkFeatureCaseId_tblProcessIndex = tblFeatureCase.fldpkFeatureCaseId_tblFeatureCase INNER JOIN")
            sQuery.AppendLine("tblFeatureType ON tblFeatureCase.fldfkFeatureTypeId_tblFeatureCase = tblFeatureType.fldpkNameIdentifierID_tblFeatureType INNER JOIN")
            sQuery.AppendLine("tblFeatureTypeIndex ON tblFeatureType.fldpkNameIdentifierID_tblFeatureType = tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex")
            sQuery.AppendLine("WHERE (fldpkPartTypeID_tblFeatureTypeIndex =  @PartTypeId)")

            Return sQuery.ToString()
        End Function

        Friend Shared Function GetByProcessStepId() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("SELECT")
            sQuery.AppendLine("fldValue_tblProcessStepParameter AS _Value,")
            sQuery.AppendLine("fldCLFileCode_tblProcessStepParameter AS _CLFileCode,")
            sQuery.AppendLine("fldfkProcessStepID_tblProcessStepParameter AS _ProcessStepId")
            sQuery.AppendLine("FROM tblProcessStepParameter")
            sQuery.AppendLine("WHERE fldfkProcessStepID_tblProcessStepParameter = @ProcessStepId")
            sQuery.AppendLine("Order By _ProcessStepId")
            Return sQuery.ToString()
        End Function

        Friend Shared Function Update() As String
            Dim sQuery As New Text.StringBuilder()
            sQuery.AppendLine("UPDATE tblProcessStepParameter")
            sQuery.AppendLine("SET fldValue_tblProcessStepParameter = @Value,")
            sQuery.AppendLine("fldCLFileCode_tblProcessStepParameter= @CLFileCode,")
            sQuery.AppendLine("fldfkProcessStepID_tblProcessStepParameter = @ProcessStepId")
            sQuery.AppendLine("Where fldfkProcessStepID_tblProcessStepParameter = @ProcessStepId and fldCLFileCode_tblProcessStepParameter = @CLFileCode")
            Return sQuery.ToString()
        End Function


#End Region

    End Class
End Namespace
