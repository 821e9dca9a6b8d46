' Reuses espTechMoldParallelPlanes_541 from the imported Mill namespace unchanged and adds no
' members.
Imports BRIVORIO.Brasalio.Mill
Public Class espTechLatheMoldParallelPlanes_552
    Inherits espTechMoldParallelPlanes_541
End Class
