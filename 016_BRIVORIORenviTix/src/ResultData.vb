' Holds one instance of each table class except CutsData, with each property staying Nothing until
' a caller assigns it.
Imports BRIVORIO.RenviTix.Data

Public Class ResultData

	Public Property Control As ControlData
	Public Property Machines As MachineData
	Public Property Wires As WireData
	Public Property Materials As WorkPieceMaterialData
	Public Property Process As ProcessData
	Public Property Cleaning As CleaningData
	Public Property Technology As TechnologyData
	Public Property WorkpieceThickness As WorkpieceThicknessData
	Public Property SurfaceFinish As SurfaceFinishData

End Class
