''' <summary>
''' Declares five operations an implementing class must provide, four of them receiving the
''' application as an untyped Object.
''' </summary>
Public Interface iCommands
#Region "Function Defintions"
    Sub Dispose()
    Sub CYBERIODocumentSetUp(ByVal App As Object)
    Sub Rebuild(ByVal App As Object)
    Sub RebuildOptions(App As Object)
    Sub CYBERIOOptions(App As Object)
#End Region
End Interface
