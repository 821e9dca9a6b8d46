Namespace Collections
    ''' <summary>
    ''' The worker run that the three ImportExport classes share.
    ''' </summary>
    Friend Module ImportExportWorker
        ''' <summary>
        ''' Runs work, which sets the caller's argument fields and calls a worker, under lock, so
        ''' concurrent runs do not overwrite each other's arguments. With asynchronous set it runs
        ''' on a new thread that is not joined, so the call returns at once and only the After
        ''' events signal that the work is done.
        ''' </summary>
        Friend Sub RunLocked(ByVal lock As Object, ByVal asynchronous As Boolean, ByVal work As Threading.ThreadStart)
            Dim locked As Threading.ThreadStart = Sub()
                                                      SyncLock lock
                                                          work()
                                                      End SyncLock
                                                  End Sub
            If asynchronous Then
                Dim workerThread As New Threading.Thread(locked)
                workerThread.Start()
            Else
                locked()
            End If
        End Sub
    End Module
End Namespace
