Imports System.Runtime.InteropServices

''' <summary>
''' The enumerations the host and the dialog share: unit, database, the kind of value a lookup table
''' holds, and the Table keys under which DBParams keeps the chosen names and ids.
''' </summary>
<Guid("7C1E5A2B-3D4F-4E6A-8B9C-0D1E2F3A4B5C"), ClassInterface(ClassInterfaceType.None)>
Public Class DordatraEnums

    ''' <summary>
    ''' Inch = 0 and Metric = 1, the same numbers as UnitManager.SelectedUnitIndex, which the dialog
    ''' stores as the unit's text.
    ''' </summary>
    Public Enum Unit As Integer
        Inch
        Metric
    End Enum

    ''' <summary>
    ''' 0 and 1, the DatabaseManager index stored as the database's text.
    ''' </summary>
    Public Enum DatabaseType As Integer
        DordatraDefaultDatabase
        UserDefinedDatabase
    End Enum

    ''' <summary>How AddItem reads a typed-in value of a table.</summary>
    Public Enum EntityType As Integer
        eString
        eInteger
        eDouble
    End Enum

    ''' <summary>
    ''' DBParams and the dialog's stored settings key entries by these numbers: 0 to 8 are the chain
    ''' from machine to surface finish, 10 the unit, 11 the database, 12 the clearance, 20 and 21 the
    ''' AIC and SFCC output choices.
    ''' </summary>
    Public Enum Table As Integer
        Machines
        MachiningFluid
        WireDiameter
        Wires
        Materials
        MaterialThickness
        MachiningType
        NozzlePosition
        SurfaceFinish
        Strategy
        Unit
        Database
        Clearance
        Control
        AverageSpeed
        ImputData
        QAIC
        SFCC
        CutSettings
        Cuts
        OutputAIC
        OutputSFCC
        Comments1
        Comments2
        Comments3
    End Enum

End Class
