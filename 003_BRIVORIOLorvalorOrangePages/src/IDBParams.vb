' Declares the dual COM contract for a parameter set keyed by table enum values, which callers
' fill by Add and read back through ItemsID and UnitType.
Imports System.Runtime.InteropServices
Imports BRIVORIO.LorvalorOrange_Pages.Methods

<Guid("E3650A4F-CF53-4b45-A255-28131D9BC3CF"), _
    InterfaceType(ComInterfaceType.InterfaceIsDual)> _
Public Interface IDBParams

#Region "Properties"
    <DispId(1)> _
    Sub Add(ByVal pType As LorvalorOrangeEnums.Table, _
            <MarshalAs(UnmanagedType.BStr)> ByVal ItemValue As String)

    ''' <summary>
    ''' Its own DispId lets late-bound COM clients call this overload apart from the string one.
    ''' </summary>
    <DispId(2)> _
    Sub Add(ByVal pType As LorvalorOrangeEnums.Table, ByVal pType2 As LorvalorOrangeEnums.Unit)

    <DispId(3)> _
    Sub Remove(ByVal pType As LorvalorOrangeEnums.Table)

    <DispId(4)> _
    Sub Clear()

    ReadOnly Property ItemsID(ByVal it As LorvalorOrangeEnums.Table) As <MarshalAs(UnmanagedType.BStr)> String


    <DispId(7)> _
    ReadOnly Property UnitType() As LorvalorOrangeEnums.Unit


#End Region

End Interface
