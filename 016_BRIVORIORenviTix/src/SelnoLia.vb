''' <summary>
''' Holds only nested enumerations that other types use as keys and flags; DBParams converts Table
''' values to integers for its hashtable keys and sorts them.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)> _
<System.Runtime.InteropServices.Guid("34526719-9875-4503-a011-2dbacb72560b")> _
Public Class SelnoLia

#Region "Declarations"

    Public Enum DataLoadingState
        Succeed
        Failed
    End Enum
    ''' <summary>
    ''' Values count up from 0 in declared order (Machines 0, Wires 1, Materials 2), so inserting a
    ''' member shifts later values and changes the order DBParams.GetParams returns.
    ''' </summary>
    Public Enum Table
        Machines
        Wires
        Materials
        Process
        NumberOfCuts
        Database
        Technology
        Control
        Cleaning
        WorkpieceThickness
        SurfaceFinish
        Strategy
        Unit
        WireDiameter
        Thickness
    End Enum

    ' Type of Unit (Metric / Inch)
    Public Enum Unit
        Inch
        Metric
    End Enum

    Public Enum UpdateActionType
        none
        AddItem
        EditItem
    End Enum

    ' Database 
    Public Enum DatabaseType
        ''' <summary>
        ''' NorratoDefaultDatabase is 0 and is the default for a new DBParams.
        ''' </summary>
        NorratoDefaultDatabase
        UserDefinedDatabase
    End Enum

    ' Entity Type
    Public Enum EntityType
        eString
        eInteger
        eDouble
    End Enum

#End Region
End Class
