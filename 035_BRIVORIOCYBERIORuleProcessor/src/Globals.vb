''' <summary>
''' The library's texts: its resource strings by id, and the caption of its message boxes.
''' </summary>
Friend Module Globals

    Friend ReadOnly Strings As New ResourceStrings

    Friend ReadOnly Property AppName() As String
        Get
            Return Strings("AppName")
        End Get
    End Property

    ''' <summary>
    ''' Looks up a string of the library's resources in the current UI culture. An id the resources
    ''' lack comes back as itself.
    ''' </summary>
    Friend Class ResourceStrings
        Private ReadOnly m_ResourceManager As New Resources.ResourceManager("BRIVORIO.CYBERIORuleProcessor.Resources", GetType(Globals).Assembly)

        Default Friend ReadOnly Property Item(ByVal Id As String) As String
            Get
                Dim Result As String = m_ResourceManager.GetString(Id)
                If Result Is Nothing Then Return Id
                Return Result
            End Get
        End Property
    End Class

End Module
