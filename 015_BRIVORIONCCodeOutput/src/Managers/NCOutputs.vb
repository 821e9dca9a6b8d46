' A bindable list of NcOutputItem entries. Its NotifyChanges raises ItemModified, and items built
' with this list as parent call it on each property change.
Imports System.ComponentModel

Namespace Managers
Public Class NCOutputs
    Inherits BindingList(Of NcOutputItem)
    Public Event ItemModified()

    ''' <summary>
    ''' NcOutputItem keeps the default Equals, so only the same instance counts as present.
    ''' </summary>
    Public Function ItemExists(ByVal ppi As NcOutputItem) As Boolean
        Dim result As Boolean = False
        For Each item As NcOutputItem In Me.Items
            If item.Equals(ppi) Then
                result = True
                Exit For
            End If
        Next
        Return result
    End Function

    Public Sub NotifyChanges()
        RaiseEvent ItemModified()
    End Sub

End Class
End Namespace
