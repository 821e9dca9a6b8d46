' Bundles three typed item lists into one object that can be passed around as a unit. No
' constructor creates the lists, so each property returns Nothing until a caller assigns one.
Imports System.Collections.Generic
Imports BRIVORIO.TALRINIX.Entities

Public Class VisionDataParameters

#Region "Fields"

    ''' <summary>
    ''' All three fields start as Nothing, so readers must assign or null-check them before use.
    ''' </summary>
    Private _ralist As List(Of RaItem)
    Private _tkmlist As List(Of TkmItem)
    Private _telist As List(Of TeItem)

#End Region

#Region "Properties"

    ''' <summary>
    ''' Get and Set share the list reference without copying it, so adding to a returned list
    ''' changes the list held here.
    ''' </summary>
    Public Property RaItems() As List(Of RaItem)
        Get
            Return _ralist
        End Get
        Set(value As List(Of RaItem))
            _ralist = value
        End Set
    End Property

    Public Property TkmItems() As List(Of TkmItem)
        Get
            Return _tkmlist
        End Get
        Set(value As List(Of TkmItem))
            _tkmlist = value
        End Set
    End Property

    Public Property TeItems() As List(Of TeItem)
        Get
            Return _telist
        End Get
        Set(value As List(Of TeItem))
            _telist = value
        End Set
    End Property

#End Region

End Class
