' Groups the enumerations shared by the dialog classes and their COM callers inside one
' COM-registered class.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.None)> _
<Guid("030DB032-AF9B-4c58-9BC5-55E9C7CC8556")> _
Public Class SelvotroEnums
    Public Enum DataLoadingState
        Succeed
        Failed
    End Enum
    Public Enum DatabaseType
        SelvotroDefaultDatabase
        UserDefinedDatabase
    End Enum
    Public Enum Unit
        Inch
        Metric
    End Enum
    ''' <summary>
    ''' DBParams uses these values as Integer keys, so their declared order sets the order in which
    ''' GetParams returns names.
    ''' </summary>
    Public Enum Table
        Machines
        Wires
        Materials
        MachiningMethod
        WorkpieceThickness
        Angle
        Tolerance
        Strategy
        IP4
        Unit
        Database
        Clearance
    End Enum
    Public Enum UpdateActionType
        none
        AddItem
        EditItem
    End Enum
End Class
