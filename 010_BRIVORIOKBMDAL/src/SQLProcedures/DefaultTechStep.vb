Namespace SQLProcedures
    ''' <summary>
    ''' SQL text for tblDefaultTechStep. Each step belongs to one default tech through
    ''' fldfkDefaultTechId_tblDefaultTechStep. Its parameters live in tblDefaultTechStepParameter,
    ''' keyed by the step id.
    ''' </summary>
    Friend Class DefaultTechStep
#Region " Project Group "

#End Region

#Region " Commands "

        Friend Shared Function Add() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("INSERT INTO tblDefaultTechStep")
            sql.AppendLine("(")
            sql.AppendLine("fldPKNameIdentifierId_tblDefaultTechStep,")
            sql.AppendLine("fldfkDefaultTechId_tblDefaultTechStep,")
            sql.AppendLine("fldESPCuttingCycleId_tblDefaultTechStep,")
            sql.AppendLine("fldName_tblDefaultTechStep")
            sql.AppendLine(")")
            sql.AppendLine("VALUES")
            sql.AppendLine("(")
            sql.AppendLine("@Id,")
            sql.AppendLine("@DefaultTechId,")
            sql.AppendLine("@EspCuttingCycleId,")
            sql.AppendLine("@Name")
            sql.AppendLine(")")
            Return sql.ToString
        End Function

        Friend Shared Function Delete() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("--Delete all values from tblProcessStepParameter index")
            sql.AppendLine("delete from tblDefaultTechStepParameter")
            sql.AppendLine("Where fldPkDefaultTechStepId_tblDefaultTechStepParameter = @Id")
            sql.AppendLine("--Delete all entries from  tblProcessStep")
            sql.AppendLine("Delete From tblDefaultTechStep")
            sql.AppendLine("where fldpkNameIdentifierID_tblDefaultTechStep = @Id")
            Return sql.ToString
        End Function

#End Region

#Region " Retrieval "

        ''' <summary>
        ''' Returns every step of every tech, sorted only by name, so steps of different techs
        ''' interleave. _DefaultTechId tells them apart.
        ''' </summary>
        Friend Shared Function GetAll() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT tblDefaultTechStep.fldPKNameIdentifierId_tblDefaultTechStep")
            sql.AppendLine("AS _Id,  tblDefaultTechStep.fldfkDefaultTechId_tblDefaultTechStep AS _DefaultTechId,")
            sql.AppendLine("fldName_tblDefaultTechStep AS _Name,")
            sql.AppendLine("tblDefaultTechStep.fldESPCuttingCycleId_tblDefaultTechStep AS")
            sql.AppendLine("_ESPCuttingCycleID")
            sql.AppendLine("FROM tblDefaultTechStep")
            sql.AppendLine("Order By _Name")
            Return sql.ToString
        End Function

        Friend Shared Function GetByDefaultTechId_TechType() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT tblDefaultTechStep.fldPKNameIdentifierId_tblDefaultTechStep")
            sql.AppendLine("AS _Id,  tblDefaultTechStep.fldfkDefaultTechId_tblDefaultTechStep AS _DefaultTechId,")
            sql.AppendLine("fldName_tblDefaultTechStep AS _Name,")
            sql.AppendLine("tblDefaultTechStep.fldESPCuttingCycleId_tblDefaultTechStep AS")
            sql.AppendLine("_ESPCuttingCycleID")
            sql.AppendLine("FROM tblDefaultTechStep")
            sql.AppendLine("Where tblDefaultTechStep.fldfkDefaultTechId_tblDefaultTechStep  = @DefaultTechId")
            sql.AppendLine("And tblDefaultTechStep.fldESPCuttingCycleId_tblDefaultTechStep = @TechType")
            Return sql.ToString
        End Function


        ''' <summary>
        ''' Same columns as GetAll, limited to one tech and sorted by name.
        ''' </summary>
        Friend Shared Function GetByDefaultTechId() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT tblDefaultTechStep.fldPKNameIdentifierId_tblDefaultTechStep")
            sql.AppendLine("AS _Id,  tblDefaultTechStep.fldfkDefaultTechId_tblDefaultTechStep AS _DefaultTechId,")
            sql.AppendLine("fldName_tblDefaultTechStep AS _Name,")
            sql.AppendLine("tblDefaultTechStep.fldESPCuttingCycleId_tblDefaultTechStep AS")
            sql.AppendLine("_ESPCuttingCycleID")
            sql.AppendLine("FROM tblDefaultTechStep")
            sql.AppendLine("Where tblDefaultTechStep.fldfkDefaultTechId_tblDefaultTechStep  = @DefaultTechId")
            sql.AppendLine("Order By _Name")
            Return sql.ToString
        End Function

        Friend Shared Function GetById() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT tblDefaultTechStep.fldPKNameIdentifierId_tblDefaultTechStep")
            sql.AppendLine("AS _Id,  tblDefaultTechStep.fldfkDefaultTechId_tblDefaultTechStep AS _DefaultTechId,")
            sql.AppendLine("fldName_tblDefaultTechStep AS _Name,")
            sql.AppendLine("tblDefaultTechStep.fldESPCuttingCycleId_tblDefaultTechStep AS")
            sql.AppendLine("_ESPCuttingCycleID")
            sql.AppendLine("FROM tblDefaultTechStep")
            sql.AppendLine("Where tblDefaultTechStep.fldPKNameIdentifierId_tblDefaultTechStep = @Id")
            sql.AppendLine("Order By _Name")
            Return sql.ToString
        End Function

#End Region

#Region " Update "

        Friend Shared Function Update() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("UPDATE tblDefaultTechStep")
            sql.AppendLine("SET  fldfkDefaultTechId_tblDefaultTechStep = @DefaultTechId,")
            sql.AppendLine("fldESPCuttingCycleId_tblDefaultTechStep = @EspCuttingCycleId,")
            sql.AppendLine("fldName_tblDefaultTechStep = @Name")
            sql.AppendLine("Where fldPKNameIdentifierId_tblDefaultTechStep = @Id")
            Return sql.ToString
        End Function

#End Region
    End Class
End Namespace
