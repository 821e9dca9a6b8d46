Public Class Program

    ''' <summary>
    ''' The main entry point for the application.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.EnableVisualStyles()
        ' Must run before the first window is created, or SetCompatibleTextRenderingDefault throws
        ' InvalidOperationException.
        Application.SetCompatibleTextRenderingDefault(False)
        Application.Run(New TalvevioExpertMain)
    End Sub

End Class
