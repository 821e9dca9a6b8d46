Public Class Constants

#Region " Non-Public Enums "

    ''' <summary>
    ''' Enumeration for the type of CAD object
    ''' </summary>
    <Flags()> _
    Friend Enum CadObjectType
        ''' <summary>
        ''' Each value is a distinct bit, so types can be combined with Or and tested with And. None
        ''' is a bit of its own, not zero.
        ''' </summary>
        CadFiles = 1
        CadFile = 2
        CadFeature = 4
        CadFeatures = 8
        None = 16
    End Enum

    ''' <summary>
    ''' Enumeration for the source of the CAD File
    ''' </summary>
    Friend Enum CadFileSource
        SolidWorks
        SolidEdge
        Inventor
        CoreTech
        Unknown
    End Enum

#End Region

End Class
