''' <summary>
''' Interface for task notification
''' </summary>
Public Interface ITaskNotify

  ''' <summary>
  ''' Gets or sets the number of tasks
  ''' </summary>
  Property TaskCount() As Integer

  ''' <summary>
  ''' Gets or sets the current index
  ''' </summary>
  Property CurrentIndex() As Integer

  ''' <summary>
  ''' Reports the progress to the message dialog
  ''' </summary>
  Sub ReportProgress(ByVal progressValue As Integer, ByVal message As String)

  ''' <summary>
  ''' Notify current task name to the message dialog
  ''' </summary>
  Sub Notify(ByVal message As String)

End Interface
