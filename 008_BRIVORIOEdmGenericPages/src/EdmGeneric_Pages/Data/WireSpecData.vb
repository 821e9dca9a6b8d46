' Sets, for the DatabaseData base, the "Wire Types" table, its WireDescription and WireID columns,
' and MachineID as the related key.
Namespace EdmGeneric_Pages.Data


    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WireSpecData
        Inherits DatabaseData


        Sub New()
            'set the table definition here
            Me.ColumnDescription = "WireDescription"
            Me.ColumnWireID = "WireID"
            Me.TableName = "Wire Types"
            ColumnRelKeyID = "MachineID"
        End Sub


    End Class

End Namespace
