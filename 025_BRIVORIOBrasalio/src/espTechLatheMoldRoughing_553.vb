' Reuses espTechMoldRoughing_542 from the imported Mill namespace unchanged and adds no members.
Imports BRIVORIO.Brasalio.Mill
Public Class espTechLatheMoldRoughing_553
    Inherits espTechMoldRoughing_542
End Class
