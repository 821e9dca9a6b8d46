''' <summary>
''' Typed collection that adds nothing to CollectionBase's own behaviour.
''' </summary>
Friend Class CustomParameters
    Inherits System.Collections.CollectionBase

#Region " Constructor "


    Public Sub New()
        MyBase.New()
    End Sub

#End Region


End Class
