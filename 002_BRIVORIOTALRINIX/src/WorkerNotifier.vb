' Adapts a BackgroundWorker to ITaskNotify: progress is forwarded to the worker's ReportProgress,
' messages given to Notify are dropped, and TaskCount and CurrentIndex are plain stored values
' with no range checks.
Imports System.ComponentModel

''' <summary>
''' Class WorkerNotifier 
''' </summary>
Public Class WorkerNotifier

    Implements ITaskNotify

#Region "Members"

    Private _worker As BackgroundWorker
    Private _maxTask As Integer = 0
    Private _currentTask As Integer = 0

#End Region

#Region "Constructor"
    Public Sub New(worker As System.ComponentModel.BackgroundWorker)
        ' Rejects a missing worker up front so ReportProgress never has to check for Nothing.
        If worker Is Nothing Then
            Throw New ArgumentNullException("Worker")
        End If

        _worker = worker
    End Sub
#End Region

#Region "Report Progress"
    Public Sub ReportProgress(precentProgress As Integer, message As String) Implements ITaskNotify.ReportProgress
        ' BackgroundWorker raises ProgressChanged with the message as UserState, and throws
        ' InvalidOperationException if WorkerReportsProgress is False.
        _worker.ReportProgress(precentProgress, message)
    End Sub
#End Region

#Region "Notify Message"
    Public Sub Notify(message As String) Implements ITaskNotify.Notify
    End Sub

    Public Property TaskCount As Integer Implements ITaskNotify.TaskCount
        Get
            Return _maxTask
        End Get
        Set(value As Integer)
            _maxTask = value
        End Set
    End Property

    Public Property CurrentIndex As Integer Implements ITaskNotify.CurrentIndex
        Get
            Return _currentTask
        End Get
        Set(value As Integer)
            _currentTask = value
        End Set
    End Property
#End Region

End Class
