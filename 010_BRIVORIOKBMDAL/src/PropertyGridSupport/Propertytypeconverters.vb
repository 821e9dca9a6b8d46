' Binds each base converter to a single enum type through a parameterless constructor, so the
' converter can be created without arguments. Feature type and unit use LocalizedEnumConverter,
' and technology type uses LocalizedESPRITEnumConverter.
Imports BRIVORIO.KBMDAL.Database.DataBaseConstants
Namespace PropertyGridSupport

    Public Class espFeatureTypeEnumConverter
        Inherits LocalizedEnumConverter
        Public Sub New()
            MyBase.New(GetType(espFeatureType))
        End Sub
    End Class

    Public Class espUnitEnumConverter
        Inherits LocalizedEnumConverter
        Public Sub New()
            MyBase.New(GetType(espUnit))
        End Sub
    End Class

    Public Class espTechnologyTypeConverter
        Inherits LocalizedESPRITEnumConverter
        Public Sub New()
            MyBase.New(GetType(EspritConstants.espTechnologyType))
        End Sub
    End Class

End Namespace
