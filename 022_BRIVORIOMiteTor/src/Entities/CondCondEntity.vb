' Groups a parameter name, its params array and a string cutList.
Imports System.Collections.Generic
Namespace Entities
Public Class CondCondEntity
    Public cutList As New List(Of String)
    Public [params]() As String
    Public ParamName As String = ""
End Class
End Namespace
