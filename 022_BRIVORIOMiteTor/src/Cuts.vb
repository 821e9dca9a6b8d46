' Holds CutEntity items in a Friend list and exposes them over COM through ICuts, with a count and
' an indexer.
Imports System.Runtime.InteropServices

Imports BRIVORIO.MiteTor.Data

<Guid("FB40EEAF-AC2A-4ca1-B17E-50AC3A6B2B66"), ClassInterface(ClassInterfaceType.None),
 ProgId("MiteTor.CutsEntities")>
Public Class Cuts
    Implements ICuts
    Friend CutList As New List(Of CutEntity)

#Region "Properties"

    Public ReadOnly Property Count() As Integer Implements ICuts.Count
        Get
            Return CutList.Count
        End Get
    End Property

    Public ReadOnly Property Item(ByVal i As Integer) As CutEntity
        Get
            ' Indexes below 0, or at or past Count, return Nothing instead of throwing.
            If i >= 0 AndAlso i < Count Then
                Return CutList(i)
            End If
            Return Nothing
        End Get
    End Property

#End Region
End Class
