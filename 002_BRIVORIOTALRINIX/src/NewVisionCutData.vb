''' <summary>
''' Holds cut settings as plain values: numbers for height, tolerance, taper angle and variocut, and
''' strings for priority, sandblast and nozzle type.
''' </summary>
Public Class NewVisionCutData
	Public Property CommonData As Object
	Public Property PieceHeight As Double
	Public Property Tolerance As Double
	Public Property TechnologyPriority As String
	Public Property TaperAngle As Double
	Public Property Variocut As Integer
	Public Property SandBlast As String
	Public Property NozzleType As String

End Class
