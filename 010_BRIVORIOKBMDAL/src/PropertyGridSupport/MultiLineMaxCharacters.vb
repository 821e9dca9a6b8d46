Namespace PropertyGridSupport
''' <summary>
''' Read by MultiLineStringEditor, which refuses to edit a property that lacks this attribute.
''' </summary>
Public Class MultiLineMaxCharacters
    Inherits System.Attribute
    ' User as an Attribute to optionally specify a Maximum number of characters for a multi line string property

#Region "Vars"
    Private m_MaxCharactersAllowed As Integer
#End Region

#Region "New Method"
    ''' <summary>
    ''' MaxChars ends up as TextBox.MaxLength, which rejects negative values.
    ''' </summary>
    Public Sub New(ByVal MaxChars As Integer)
        m_MaxCharactersAllowed = MaxChars
    End Sub
#End Region


#Region "Properties"
    Public ReadOnly Property MaxCharactersAllowed() As Integer
        Get
            Return m_MaxCharactersAllowed
        End Get
    End Property
#End Region

End Class
End Namespace
