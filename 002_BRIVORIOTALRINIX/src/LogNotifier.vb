''' <summary>
''' Collects timestamped messages into a private in-memory list through Notify, while ReportProgress
''' throws NotSupportedException and TaskCount and CurrentIndex always read zero and ignore writes.
''' Its only constructor is private, so instances can be made only from inside the class.
''' </summary>
Public Class LogNotifier
    Implements ITaskNotify

#Region "Members"

    Private _log As List(Of String) = New List(Of String)()

#End Region

#Region "Constructor"

    Private Sub New()
    End Sub

#End Region

#Region "Implementation of ITaskNotify"

    Public Sub ReportProgress(progressValue As Integer, message As String) Implements ITaskNotify.ReportProgress
        Throw New NotSupportedException("LogNotifier Report progress")
    End Sub

    Public Sub Notify(message As String) Implements ITaskNotify.Notify
        ' Each entry is prefixed with the local time of day, e.g. "[14:03:07.1234567] - Saved".
        _log.Add(String.Format("[{0}] - {1}", DateTime.Now.TimeOfDay.ToString(), message))
    End Sub

    Public Property TaskCount As Integer Implements ITaskNotify.TaskCount
        Get
            Return 0
        End Get
        Set(value As Integer)
        End Set
    End Property

    Public Property CurrentIndex As Integer Implements ITaskNotify.CurrentIndex
        Get
            Return 0
        End Get
        Set(value As Integer)
        End Set
    End Property
#End Region

End Class
