' Reuses espTechMoldRadial_539 from the imported Mill namespace unchanged and adds no members.
Imports BRIVORIO.Brasalio.Mill
Public Class espTechLatheMoldRadial_550
    Inherits espTechMoldRadial_539
End Class
