' Writes messages to the Windows Application event log under a source name the caller chooses; the
' two WriteError overloads fix the entry type to Error.
Namespace IxriRia
    Public Class EventLog
        Public Shared Sub Write(ByVal Source As String, ByVal Message As String, ByVal MsgType As System.Diagnostics.EventLogEntryType)
            Dim log As New System.Diagnostics.EventLog("Application")

            Try
                log.Source = Source
                log.WriteEntry(Message, MsgType)
            Finally
                ' Dispose runs in Finally, so the log is released even when setting the source or
                ' writing the entry fails.
                log.Dispose()
            End Try
        End Sub
        Public Shared Sub WriteError(ByVal Source As String, ByVal Message As String)
            EventLog.Write(Source, Message, System.Diagnostics.EventLogEntryType.Error)
        End Sub
        Public Shared Sub WriteError(ByVal Source As String, ByVal Ex As System.Exception)
            EventLog.Write(Source, Ex.Message, System.Diagnostics.EventLogEntryType.Error)
        End Sub
    End Class
End Namespace
