' Exposes the thread database to COM through two dual interfaces with fixed GUIDs and DispIds, so
' clients can bind by vtable or by dispatch id. IThreadDB loads and refreshes data, reads values
' by index and hands out a ThreadDBParams. IThreadDBParams fills that object with string, integer
' or double values keyed by an entity, and removes or clears them.
Imports BRIVORIO.ThreadLayer.Data
Imports System.Runtime.InteropServices


<Guid("96418A3A-AC0C-4393-8E7D-2151B38A9AC7"), _
InterfaceType(ComInterfaceType.InterfaceIsDual)> _
Public Interface IThreadDB

    <DispId(1)> _
    Function LoadExpertSystem(Optional ByVal en As ThreadEnums.Unit = ThreadEnums.Unit.SI) As <MarshalAs(UnmanagedType.VariantBool)> Boolean

    <DispId(2)> _
    Function RefreshExpertSystem() As <MarshalAs(UnmanagedType.VariantBool)> Boolean

    <DispId(3)> _
    Function GetValues(<MarshalAs(UnmanagedType.U4)> ByVal i As Integer) As <MarshalAs(UnmanagedType.R8)> Double

    <DispId(4)> _
    Function LoadExpertTracking(Optional ByVal en As ThreadEnums.Unit = ThreadEnums.Unit.SI, Optional ByVal dType As ThreadEnums.DatabaseType = ThreadEnums.DatabaseType.ssthr, <[In]()> <Out()> Optional ByVal dbp As ThreadDBParams = Nothing) As Boolean

    <DispId(5)> _
    Function GetValueLength() As <MarshalAs(UnmanagedType.U4)> Integer

    <DispId(6)> _
    Function GetParams() As ThreadDBParams

    <DispId(7)> _
    Function LoadExpertTracking(<[In]()> <Out()> ByVal dbp As ThreadDBParams) As Boolean

End Interface

<Guid("2058483C-3D03-4f62-A186-5E856D87EDFC"), _
InterfaceType(ComInterfaceType.InterfaceIsDual)> _
Public Interface IThreadDBParams

    <DispId(1)> _
    Sub AddStringValue(ByVal pType As ThreadEnums.Entity, <MarshalAs(UnmanagedType.BStr)> ByVal ItemValue As String)

    <DispId(2)> _
    Sub AddIntValue(ByVal pType2 As ThreadEnums.Entity, ByVal iVal As Integer)

    <DispId(3)> _
    Sub AddDoubleValue(ByVal pType2 As ThreadEnums.Entity, ByVal iVal As Double)

    <DispId(4)> _
    Sub Remove(ByVal pType As ThreadEnums.Entity)

    <DispId(5)> _
    Sub Clear()

End Interface

''' <summary>
''' The list helpers the params' Remove and Clear hand on to.
''' </summary>
Partial Public Class ThreadDBParams
    ''' <summary>
    ''' The entry for pType is removed only when present, so an absent entity leaves ht untouched.
    ''' </summary>
    Private Sub RemoveFromList(ByVal pType As ThreadEnums.Entity)
        If ht.Contains(pType) Then ht.Remove(pType)
    End Sub

    Private Sub ClearList()
        ht.Clear()
    End Sub
End Class
