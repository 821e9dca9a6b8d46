Imports System.Text

Namespace SQLProcedures
''' <summary>
''' Builds SQL text for part types and runs nothing.
''' </summary>
Public Class PartType

#Region "Queries"

    Friend Shared Function Add() As String
        Dim sb As New StringBuilder
        sb.AppendLine("INSERT INTO tblPartType")
        sb.AppendLine("(")
        sb.AppendLine("fldpkNameIdentifierID_tblPartType,")
        sb.AppendLine("fldDescription_tblPartType,")
        sb.AppendLine("fldName_tblPartType")
        sb.AppendLine(")")
        sb.AppendLine("VALUES")
        sb.AppendLine("(")
        sb.AppendLine("@Id,")
        sb.AppendLine("@Description,")
        sb.AppendLine("@Name")
        sb.AppendLine(")")

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Link rows in tblfeatureTypeIndex are matched by the part-type id value, so they do not
    ''' depend on the part type row. The part type row is removed afterwards.
    ''' </summary>
    Friend Shared Function Delete() As String
        Dim sb As New StringBuilder

        sb.AppendLine("--Delete all entries from  tblfeatureTypeIndex")
        ' Removes every feature-type link of this part type, whatever feature type it points to.
        sb.AppendLine("Delete From tblfeatureTypeIndex")
        sb.AppendLine("Where fldpkPartTypeID_tblfeatureTypeIndex = @PartTypeId")

        sb.AppendLine("--Delete all entries from  tblPartType")
        sb.AppendLine("Delete From tblPartType")
        sb.AppendLine("where fldpkNameIdentifierID_tblParttype = @PartTypeID")

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Returns the aliases _Id, _Name and _Description. GetById and GetFromFeatureTypeID return the
    ''' same three aliases, so keep them matching when one changes.
    ''' </summary>
    Friend Shared Function GetAll() As String
        Dim sb As New StringBuilder
        sb.AppendLine("SELECT fldpkNameIdentifierID_tblPartType as _Id, fldName_tblparttype as _Name,")
        sb.AppendLine("fldDescription_tblparttype as _Description")
        sb.AppendLine("FROM tblPartType")
        sb.AppendLine("order by _Name")


        Return sb.ToString()
    End Function

    ''' <summary>
    ''' The ORDER BY has little effect, because the filter on the key column leaves at most the rows
    ''' for that single id.
    ''' </summary>
    Friend Shared Function GetById() As String
        Dim sb As New StringBuilder
        sb.AppendLine("SELECT fldpkNameIdentifierID_tblPartType as _Id, fldName_tblparttype as _Name,")
        sb.AppendLine("fldDescription_tblparttype as _Description")
        sb.AppendLine("FROM tblPartType")
        sb.AppendLine("where  fldpkNameIdentifierID_tblPartType = @id")
        sb.AppendLine("order by _Name")
        Return sb.ToString()
    End Function

    Friend Shared Function GetFromFeatureTypeID() As String
        Dim sb As New StringBuilder
        sb.AppendLine("SELECT     tblPartType.fldpkNameIdentifierID_tblPartType AS _Id, tblPartType.fldDescription_tblPartType AS _Description,")
        sb.AppendLine("tblPartType.fldName_tblPartType AS _Name")
        sb.AppendLine("FROM         tblPartType INNER JOIN")
        sb.AppendLine("tblFeatureTypeIndex ON tblPartType.fldpkNameIdentifierID_tblPartType = tblFeatureTypeIndex.fldpkPartTypeID_tblFeatureTypeIndex")
        sb.AppendLine("WHERE     (tblFeatureTypeIndex.fldpkFeatureTypeID_tblFeatureTypeIndex = @FeatureTypeId)")
        sb.AppendLine("ORDER BY _Name")
        Return sb.ToString()
    End Function

    Friend Shared Function Update() As String
        Dim sb As New StringBuilder
        sb.AppendLine("UPDATE tblPartType")
        sb.AppendLine("SET fldDescription_tblPartType =@Description,")
        sb.AppendLine("fldName_tblPartType =@Name")
        sb.AppendLine("Where (fldpkNameIdentifierID_tblPartType = @Id)")
        Return sb.ToString()
    End Function

#End Region

End Class
End Namespace
