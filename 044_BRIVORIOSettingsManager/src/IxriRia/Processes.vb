Namespace IxriRia
    ''' <summary>
    ''' Process queries. StartUp waits with it while the CAM host runs.
    ''' </summary>
    Friend Class Processes
        ''' <summary>
        ''' True when a process of that name (no ".exe", any case) runs on this machine.
        ''' </summary>
        Public Shared Function ProcessIsRunning(ByVal ProcessName As String) As Boolean
            Return Process.GetProcessesByName(ProcessName).Length > 0
        End Function
    End Class
End Namespace
