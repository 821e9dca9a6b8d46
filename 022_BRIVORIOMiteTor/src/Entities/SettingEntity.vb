' Holds the numeric ids decoded by ParseSettings; each starts at -1, so an unset id differs from
' zero.
Namespace Entities
Friend Class SettingEntity
    Public WorkId As Integer = -1
    Public ThicknessId As Integer = -1
    Public WireDiameterId As Integer = -1
    Public WireId As Integer = -1
    Public NozzlePositionId As Integer = -1
    Public MachiningTypeId As Integer = -1
    Public ConditionId As Integer = -1
    Public MachiningFluidId As Integer = -1
End Class

End Namespace
