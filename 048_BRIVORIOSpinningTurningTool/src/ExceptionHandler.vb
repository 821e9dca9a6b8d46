'Handle Exception in a common style
Public Class ExceptionHandler

    ''' <summary>
    ''' Breaks into an attached debugger in DEBUG builds only; otherwise does nothing.
    ''' </summary>
    Public Shared Sub Show(ByVal ex As Exception)
#If DEBUG Then
        If Debugger.IsAttached Then
            Stop
        End If
#End If
    End Sub

End Class
