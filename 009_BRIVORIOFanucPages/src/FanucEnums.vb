''' <summary>The units and the two databases (default master, the user's custom copy) of the Fanuc EDM database.</summary>
Public Class FanucEnums

    Public Enum Unit
        Inch
        Metric
    End Enum

    Public Enum DatabaseType
        FanucDefaultDatabase
        UserDefinedDatabase
    End Enum

End Class
