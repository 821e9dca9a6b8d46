Namespace SQLProcedures
    ''' <summary>
    ''' SQL text for tblDefaultTech. A default tech owns rows in tblDefaultTechStep through
    ''' fldfkDefaultTechId_tblDefaultTechStep, and each step owns rows in
    ''' tblDefaultTechStepParameter keyed by the step id. Delete removes that whole tree for one
    ''' tech.
    ''' </summary>
    Friend Class DefaultTech
#Region " Project Group "

#End Region

#Region " Commands "

        Friend Shared Function Add() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("INSERT INTO tblDefaultTech")
            sql.AppendLine("(")
            sql.AppendLine("fldpkNameIdentifierID_tblDefaultTech,")
            sql.AppendLine("fldfkUnitID_tblDefaultTech,")
            sql.AppendLine("fldfkDescription_tblDefaultTech,")
            sql.AppendLine("fldName_tblDefaultTech")
            sql.AppendLine(")")
            sql.AppendLine("VALUES")
            sql.AppendLine("(")
            sql.AppendLine("@Id,")
            sql.AppendLine("@Unit,")
            sql.AppendLine("@Description,")
            sql.AppendLine("@name")
            sql.AppendLine(")")
            Return sql.ToString
        End Function

        Friend Shared Function Delete() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("--Delete entries from the defaulttechstepparameter table")
            sql.AppendLine("delete tblDefaultTechStepParameter")
            sql.AppendLine("FROM tblDefaultTech INNER JOIN")
            sql.AppendLine("tblDefaultTechStep ON")
            sql.AppendLine("tblDefaultTech.fldpkNameIdentifierID_tblDefaultTech = tblDefaultTechStep.fldfkDefaultTechId_tblDefaultTechStep")
            sql.AppendLine("INNER JOIN")
            sql.AppendLine("tblDefaultTechStepParameter ON")
            sql.AppendLine("tblDefaultTechStep.fldPKNameIdentifierId_tblDefaultTechStep = tblDefaultTechStepParameter.fldpkDefaultTechStepID_tblDefaultTechStepParameter")
            sql.AppendLine("where tblDefaultTech.fldpkNameIdentifierID_tblDefaultTech = @DefaultTechId")
            sql.AppendLine("--Delete entries from the defaulttechstep table")
            sql.AppendLine("delete FROM tblDefaultTechStep")
            sql.AppendLine("Where fldfkDefaultTechId_tblDefaultTechStep = @DefaultTechId")
            sql.AppendLine("-- Delete  entries from  defaulttech table")
            sql.AppendLine("Delete From tblDefaultTech")
            sql.AppendLine("where fldpkNameIdentifierID_tblDefaultTech = @DefaultTechId")

            Return sql.ToString
        End Function

#End Region

#Region " Retrieval "

        ''' <summary>
        ''' Sorted by the _Name alias rather than the column name.
        ''' </summary>
        Friend Shared Function GetAll() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT tblDefaultTech.fldpkNameIdentifierID_tblDefaultTech AS _Id,")
            sql.AppendLine("fldName_tblDefaultTech AS _Name,")
            sql.AppendLine("tblDefaultTech.fldfkUnitID_tblDefaultTech AS _Unit,")
            sql.AppendLine("tblDefaultTech.fldfkDescription_tblDefaultTech AS _Description")
            sql.AppendLine("FROM tblDefaultTech")
            sql.AppendLine("Order By  _Name")
            Return sql.ToString
        End Function

        ''' <summary>
        ''' Filters on the unit id stored on the tech row itself, not on any step or parameter row,
        ''' so a tech with no steps still matches.
        ''' </summary>
        Friend Shared Function GetAllByUnit() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT tblDefaultTech.fldpkNameIdentifierID_tblDefaultTech AS _Id,")
            sql.AppendLine("fldName_tblDefaultTech AS _Name,")
            sql.AppendLine("tblDefaultTech.fldfkUnitID_tblDefaultTech AS _Unit,")
            sql.AppendLine("tblDefaultTech.fldfkDescription_tblDefaultTech AS _Description")
            sql.AppendLine("FROM tblDefaultTech")
            sql.AppendLine("Where tblDefaultTech.fldfkUnitID_tblDefaultTech = @Unit")
            sql.AppendLine("Order By  _Name")
            Return sql.ToString
        End Function

        Friend Shared Function GetById() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("SELECT tblDefaultTech.fldpkNameIdentifierID_tblDefaultTech AS _Id,")
            sql.AppendLine("fldName_tblDefaultTech AS _Name,")
            sql.AppendLine("tblDefaultTech.fldfkUnitID_tblDefaultTech AS _Unit,")
            sql.AppendLine("tblDefaultTech.fldfkDescription_tblDefaultTech AS _Description")
            sql.AppendLine("FROM tblDefaultTech")
            sql.AppendLine("Where tblDefaultTech.fldpkNameIdentifierID_tblDefaultTech = @Id")
            sql.AppendLine("Order By  _Name")
            Return sql.ToString
        End Function

#End Region

#Region " Update "

        ''' <summary>
        ''' Rewrites unit, description and name together, so the caller must pass all three even to
        ''' change one. The key is only matched, not changed, so steps keep pointing at the same
        ''' tech.
        ''' </summary>
        Friend Shared Function Update() As String
            Dim sql As New Text.StringBuilder
            sql.AppendLine("UPDATE tblDefaultTech")
            sql.AppendLine("SET fldfkUnitID_tblDefaultTech = @Unit,")
            sql.AppendLine("fldfkDescription_tblDefaultTech = @Description,")
            sql.AppendLine("fldName_tblDefaultTech  = @Name")
            sql.AppendLine("Where (fldpkNameIdentifierID_tblDefaultTech = @Id)")
            Return sql.ToString
        End Function

#End Region
    End Class
End Namespace
