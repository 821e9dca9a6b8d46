''' <summary>
''' Contract for command objects that create a feature, answer InAddEdit for an application object,
''' and can be disposed.
''' </summary>
Public Interface iCommands
  Sub CreateFeature(ByRef App As Object)
  Sub Dispose()
  Function InAddEdit(ByRef App As Object) As Boolean
End Interface
