' Reuses espTechMoldZlevel_540 from the imported Mill namespace unchanged and adds no members.
Imports BRIVORIO.Brasalio.Mill
Public Class espTechLatheMoldZlevel_551
    Inherits espTechMoldZlevel_540
End Class
