' Sets "Material Type" for DatabaseData. The base's ColumnWireID holds this table's own MaterialID
' column, and WireID is the related key.
Namespace EdmGeneric_Pages.Data

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WorkPieceMaterialData
        Inherits Data.DatabaseData


        Sub New()
            'set the table definition here
            Me.ColumnDescription = "MaterialDescription"
            Me.ColumnWireID = "MaterialID"

            ColumnRelKeyID = "WireID"
            Me.TableName = "Material Type"
        End Sub


    End Class

End Namespace
