' Reuses espTechMillPark_169 from the imported Mill namespace unchanged and adds no members.
Imports BRIVORIO.Brasalio.Mill

Public Class espTechLathePark_230
    Inherits espTechMillPark_169

End Class
