' Contract for a command object that creates five kinds of knitted surface from a host application
' object, answers InAddEdit and can be disposed.
Imports System

Public Interface iCommands

    Sub CreateKnittedSurface4Borders(ByRef App As Object)
    Sub CreateKnittedSurface3Borders(ByRef App As Object)
    Sub CreateKnittedSurfaceClosedSurface(ByRef App As Object)
    Sub CreateKnittedSurfaceRadialSurface(ByRef App As Object)
    Sub CreateKnittedSurfaceMidSurface(ByRef App As Object)

    Sub Dispose()
    Function InAddEdit(ByRef App As Object) As Boolean

End Interface
