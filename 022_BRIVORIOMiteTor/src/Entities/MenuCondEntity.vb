' Holds menu condition strings in a list that starts empty.
Imports System.Collections.Generic
Namespace Entities
Public Class MenuCondEntity
    Public mMenuCondList As New List(Of String)

End Class
End Namespace
