' Starts the Windows Forms application with a MainThreadDatabaseForm set to metric units,
' thread-cutting data and outside work, running until that form closes.
Imports BRIVORIO.ThreadLayer.Data
Imports BRIVORIO.ThreadLayer
Imports BRIVORIO.ThreadLayer.Procedures

Module Launcher

    Public mOp As ThreadOperations

    Public Sub Main()
        Application.EnableVisualStyles()
        Application.DoEvents()
        Application.Run(New MainThreadDatabaseForm(ThreadEnums.Unit.metric, ThreadEnums.DatabaseType.ThreadCutting, ThreadEnums.TypeOfWork.Outside))
    End Sub

End Module
