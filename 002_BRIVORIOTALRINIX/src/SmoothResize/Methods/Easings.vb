' Quadratic easing curves that turn elapsed time into an interpolated value. The private
' constructor prevents creating instances.
Namespace SmoothResize.Methods
    Public NotInheritable Class Easings

        Private Sub New()
        End Sub

        ''' <summary>
        ''' With t = time / duration, the result is begin + change * t * t. Time 5, duration 10,
        ''' begin 100 and change 50 give 112.5. A duration of 0 throws DivideByZeroException.
        ''' </summary>
        Public Shared Function easeInQuad(ByVal time As Integer, _
        ByVal beginVal As Integer, ByVal changeInVal As Integer, _
         ByVal duration As Integer) As Decimal
            Dim t As Decimal = CDec(time) / duration
            Return changeInVal * t * t + beginVal
        End Function


        ''' <summary>
        ''' The result is begin − change * t * (t − 2). The same inputs give 137.5.
        ''' </summary>
        Public Shared Function easeOutQuad(ByVal time As Integer, _
        ByVal beginVal As Integer, ByVal changeInVal As Integer, _
         ByVal duration As Integer) As Decimal
            Dim t As Decimal = CDec(time) / duration
            Return -changeInVal * t * (t - 2) + beginVal
        End Function

    End Class
End Namespace
