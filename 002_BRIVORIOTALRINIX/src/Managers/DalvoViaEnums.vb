' Groups the enums used across the program inside the DalvoViaEnums class, so they are referenced
' as DalvoViaEnums.Name. Many of them are passed as integers or compared by value, so their
' numeric values matter as well as their names.
Namespace Managers
Public Class DalvoViaEnums

#Region "Control Model"
    Public Enum EditionMode
        RequestNew = 0
        RequestExisting = 1
        UserNew = 2
        UserExisting = 3
        None = 4
    End Enum

    ''' <summary>
    ''' None, Custom and PieceHeight continue counting after UserMode = 2, so they are 3, 4 and 5.
    ''' The value 1 has no name.
    ''' </summary>
    Public Enum VisionSettingsMode
        RequestMode = 0
        UserMode = 2
        None
        Custom
        PieceHeight
    End Enum

    Public Enum EditType
        Material = 1
        Wire = 2
    End Enum
    Public Enum UpdateType
        NewEntry = 0
        ExistingEntry = 1
        UserEntry = 2
        ExistingUser = 3
        None = 4
    End Enum
    Public Enum Machines
        Vision = 0
        Vertex = 1
    End Enum
    Public Enum OffsetCornerBlend
        None = 0
        Arc = 1
        Chamfer = 2
    End Enum

    ''' <summary>
    ''' Starts at Ra = 0 and counts up in declaration order.
    ''' </summary>
    Public Enum DataParameter
        Ra
        Tkm
        Te
        PieceHeight
        Tolerance
        TechnologyPriority
        TaperAngle
        Variocut
        SandBlast
        NozzleType
        FormTolerance
        HighSpeed
        HighQuality
    End Enum

#End Region
#Region "Main Model"
    ''' <summary>
    ''' Contour2 is 1 and Contour4 is 2.
    ''' </summary>
    Public Enum ExpertSystemLoadType
        Pocket = 0
        Contour2
        Contour4
    End Enum
    ''' <summary>
    ''' Counting starts at 1, so TaperLandTaper is 6. A variable left at its default value 0 matches
    ''' no member.
    ''' </summary>
    Public Enum ExpertSystemCutType
        Cylindrical = 1
        TaperIn
        TaperOut
        TaperLand
        LandTaper
        TaperLandTaper
    End Enum

    Public Enum QTLoadType
        Read
        Edit
    End Enum

    ''' <summary>
    ''' Inch, value 0, is the default unit in the DalvoViaDBManager load methods.
    ''' </summary>
    Public Enum Unit
        Inch = 0
        Metric = 1
    End Enum

    ''' <summary>
    ''' DatabaseManager gives index 0 to DalvoViaDefaultDatabase and 1 to anything else, which
    ''' matches these values.
    ''' </summary>
    Public Enum DatabaseType
        DalvoViaDefaultDatabase = 0
        UserDefinedDatabase = 1
    End Enum

#End Region
#Region "Database Access"
    ''' <summary>
    ''' The values count up from Control = 0. For example, Ra is 5 and FormTolerance is 17.
    ''' Inserting a member shifts every value after it.
    ''' </summary>
    Public Enum Table
        Control = 0
        Machines
        Workpiece
        WireMaterial
        WireDiameter
        Ra
        Tkm
        Te
        HighSpeed
        HighQuality
        PieceHeight
        Tolerance
        TechnologyPriority
        TaperAngle
        SandBlast
        Variocut
        NozzleType
        FormTolerance
        QualityTargetName
        Strategy
        TechnologyType
        EliminatesUndercut
        OffsetCornerBlend
        OffsetWirePath
        AutomaticQTA
        OldVariocut
        Unit
        Database
        OptionOut
        SandBlastOut
        WireName2
        UseFinishQuality
    End Enum
#End Region

#Region "Settings Model"
    Public Enum VisionGuiType
        NewVisionGui = 0
        OldVisionGui = 1
        None = 2
    End Enum
#End Region

End Class
End Namespace
