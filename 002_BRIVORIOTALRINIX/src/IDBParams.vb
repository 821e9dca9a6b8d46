' Defines a dual COM interface for a parameter set keyed by the Table enum. Each key takes a
' string, unit or database-type value, and entries can be removed one key at a time or cleared
' together. Indexed Power, Feedrate and Offset doubles and a cut count sit alongside, and the
' DispIds fix the COM dispatch numbering.
Imports BRIVORIO.TALRINIX.Managers.DalvoViaEnums
Imports System.Runtime.InteropServices

<InterfaceType(ComInterfaceType.InterfaceIsDual)> _
<Guid("29ED5066-5F65-4b8d-BD82-EE5030B8652E")> _
Public Interface IDBParams
    <DispId(1)> _
    Sub Add(ByVal pType As Table, <MarshalAs(UnmanagedType.BStr)> ByVal ItemValue As String)
    ''' <summary>
    ''' The Add overloads share one name, so late-bound COM callers reach each one only through its
    ''' own DispId: 1, 8 or 9.
    ''' </summary>
    <DispId(8)> _
    Sub Add(ByVal pType As Table, ByVal pType2 As BRIVORIO.TALRINIX.Managers.DalvoViaEnums.Unit)
    <DispId(9)> _
    Sub Add(ByVal pType As Table, ByVal pType2 As BRIVORIO.TALRINIX.Managers.DalvoViaEnums.DatabaseType)
    <DispId(2)> _
    Sub Remove(ByVal pType As Table)
    <DispId(3)> _
    Sub Clear()

    ReadOnly Property ItemsID(ByVal it As Table) As <MarshalAs(UnmanagedType.BStr)> String

    <DispId(6)> _
    ReadOnly Property DatabaseType() As BRIVORIO.TALRINIX.Managers.DalvoViaEnums.DatabaseType
    <DispId(7)> _
    ReadOnly Property UnitType() As BRIVORIO.TALRINIX.Managers.DalvoViaEnums.Unit

    ''' <summary>
    ''' These indexers and ItemsID carry no DispId attribute, so they get automatically assigned
    ''' ids, and their indexes marshal as unsigned 32-bit integers.
    ''' </summary>
    Property Power(<MarshalAs(UnmanagedType.U4)> ByVal iIndex As Integer) As <MarshalAs(UnmanagedType.R8)> Double
    Property Feedrate(<MarshalAs(UnmanagedType.U4)> ByVal iIndex As Integer) As <MarshalAs(UnmanagedType.R8)> Double
    Property Offset(<MarshalAs(UnmanagedType.U4)> ByVal iIndex As Integer) As <MarshalAs(UnmanagedType.R8)> Double
    <DispId(13)> _
    Property NumberOfCuts As Integer

End Interface
