Imports System.ComponentModel

Namespace PropertyGridSupport
    ''' <summary>
    ''' Type converter that lists an object's properties in a property grid in the order SortOrder
    ''' names them; properties it leaves out follow in alphabetical order.
    ''' </summary>
    Public Class PropertySorter
        Inherits ExpandableObjectConverter

        Private m_SortOrder As String() = New String() {}

        Public Property SortOrder() As String()
            Get
                Return m_SortOrder
            End Get
            Set(ByVal value As String())
                m_SortOrder = value
            End Set
        End Property

        Public Overrides Function GetPropertiesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function

        Public Overrides Function GetProperties(ByVal context As ITypeDescriptorContext, ByVal value As Object, ByVal attributes() As Attribute) As PropertyDescriptorCollection
            Return TypeDescriptor.GetProperties(value, attributes).Sort(m_SortOrder)
        End Function
    End Class
End Namespace
