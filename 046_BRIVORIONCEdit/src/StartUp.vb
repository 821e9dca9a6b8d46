''' <summary>
''' Start of the NC code editor: the main window opens the files named on the command line.
''' </summary>
Friend Module StartUp

    <STAThread()> _
    Friend Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New frmMain)
    End Sub

End Module
