' Orders ColorMapData items by one property's value, read through a PropertyDescriptor, and flips
' the sign for descending order. ColorMapDatas uses it in ApplySortCore. A value that is not
' Nothing must implement IComparable.
Imports System.ComponentModel

Public Class ColorMapDataComparer
    Implements IComparer(Of ColorMapData)

#Region "Field"
    Private m_Property As PropertyDescriptor
    Private m_Direction As ListSortDirection
#End Region

#Region "Ctor"
    Public Sub New(ByVal [property] As PropertyDescriptor, ByVal direction As ListSortDirection)
        m_Property = [property]
        m_Direction = direction
    End Sub
#End Region

#Region "Method"
    Public Function Compare(ByVal x As ColorMapData, ByVal y As ColorMapData) As Integer Implements System.Collections.Generic.IComparer(Of ColorMapData).Compare
        If m_Property.GetValue(x) IsNot Nothing Then
            Return CType(m_Property.GetValue(x), IComparable).CompareTo(m_Property.GetValue(y)) * (If(m_Direction = ComponentModel.ListSortDirection.Descending, -1, 1))
        ElseIf Not m_Property.GetValue(y) Is Nothing Then
            Return CType(m_Property.GetValue(y), IComparable).CompareTo(m_Property.GetValue(x)) * (If(m_Direction = ComponentModel.ListSortDirection.Descending, 1, -1))
        End If
        Return 0

    End Function
#End Region

End Class
