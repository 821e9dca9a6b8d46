' Holds AicItems strings in a list that starts empty for each instance.
Imports System.Collections.Generic
Namespace Entities
Public Class AicEntity
    Public AicItems As New List(Of String)

End Class
End Namespace
