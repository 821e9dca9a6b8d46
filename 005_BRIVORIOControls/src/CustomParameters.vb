''' <summary>
''' Empty collection that adds nothing to CollectionBase beyond a public parameterless constructor.
''' </summary>
Class CustomParameters
    Inherits System.Collections.CollectionBase

    Public Sub New()
        MyBase.New()

    End Sub

End Class
