' Reuses espTechMoldPencilTracing_533 from the imported Mill namespace unchanged and adds no
' members.
Imports BRIVORIO.Brasalio.Mill
Public Class espTechLatheMoldPencilTracing_544
    Inherits espTechMoldPencilTracing_533
End Class
