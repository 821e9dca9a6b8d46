Namespace IxriRia
    ''' <summary>
    ''' The part calls its resource helper's lookup both as the default property and by the name Item;
    ''' the helper it shares (046's) names that property GetString.
    ''' </summary>
    Partial Friend Class ResourceHelper
        Public ReadOnly Property Item(ByVal Id As String) As String
            Get
                Return GetString(Id)
            End Get
        End Property
    End Class
End Namespace
