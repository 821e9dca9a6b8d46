Namespace IxriRia
''' <summary>
''' The angle conversion of the report fields: the host gives angles in radians, the reports show
''' degrees.
''' </summary>
Public Class MathUtilities

    Public Shared Function RadiansToDegrees(ByVal AngleRadians As Double) As Double
        Return AngleRadians * (180 / Math.PI)
    End Function

End Class
End Namespace
