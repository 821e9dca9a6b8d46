Imports System.Runtime.InteropServices
''' <summary>
''' Class FenriliaEnums
''' </summary>
<Guid("3214F900-E119-4a2f-BEFC-C9B31394466D"), ClassInterface(ClassInterfaceType.None)> _
Public Class FenriliaEnums

    ''' <summary>
    ''' Enum Unit
    ''' </summary>
    Public Enum Unit As Integer
        ''' <summary>
        ''' Values 0, 1 and 2 double as UnitManager.SelectedUnitIndex and as the unit code COM
        ''' callers pass (Inch = 0, Metric = 1).
        ''' </summary>
        Inch
        Metric
        MetricUSA
    End Enum

    ''' <summary>
    ''' Enum Table
    ''' </summary>
    Public Enum Table As Integer
        ''' <summary>
        ''' DBParams stores entries under each member's Integer value, so reordering members changes
        ''' stored keys and GetParams order.
        ''' </summary>
        Machines
        Wires
        Materials
        Process
        Taper
        MaterialThickness
        Tolerance
        Strategy
        IP4
        Unit
        Database
        Clearance
    End Enum

    ''' <summary>
    ''' Enum UpdateActionType
    ''' </summary>
    Public Enum UpdateActionType
        none
        AddItem
        EditItem
    End Enum

    ''' <summary>
    ''' Enum DataLoadingState
    ''' </summary>
    Public Enum DataLoadingState
        Succeed
        Failed
    End Enum

    ''' <summary>
    ''' Enum DatabaseType
    ''' </summary>
    Public Enum DatabaseType
        ''' <summary>
        ''' DatabaseManager handles any value other than the default as a user-defined database.
        ''' </summary>
        FenriliaDefaultDatabase
        UserDefinedDatabase
    End Enum
End Class
