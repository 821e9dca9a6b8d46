''' <summary>The units and the two databases (default master, the user's custom copy) of the Generic EDM database.</summary>
Public Class EdmGenericEnums

    Public Enum Unit
        Inch
        Metric
    End Enum

    Public Enum DatabaseType
        EdmGenericDefaultDatabase
        UserDefinedDatabase
    End Enum

End Class
