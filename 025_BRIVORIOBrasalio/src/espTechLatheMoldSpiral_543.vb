' Reuses espTechMoldSpiral_532 from the imported Mill namespace unchanged and adds no members.
Imports BRIVORIO.Brasalio.Mill
Public Class espTechLatheMoldSpiral_543
    Inherits espTechMoldSpiral_532
End Class
