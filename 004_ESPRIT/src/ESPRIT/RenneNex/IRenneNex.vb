' Declares two COM-visible dual interfaces: one to load or open a technology manager and read back
' its parameters and numeric values, and one for the parameter set it takes and returns. Callers
' open the manager either with separate arguments or with a single DBParams object. They then read
' results through GetParams, or through GetValueLength and GetValues by index. COM clients bind to
' the fixed GUIDs and dispatch IDs, so changing them breaks existing clients.
Imports ESPRIT.RenneNex.Managers.TechManagerEnums
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Namespace ESPRIT.RenneNex
    ''' <summary>
    ''' This is the main interface used to access library functionality
    ''' </summary>
    <Guid("C56C93B8-7A0E-4cd2-B5C1-8AD4FC3CEAE3")>
    <InterfaceType(ComInterfaceType.InterfaceIsDual)>
    Public Interface IRenneNex
        ''' <summary>
        ''' Boolean results are marshaled as VARIANT_BOOL, and the operation type defaults to Create
        ''' when a caller omits it.
        ''' </summary>
        <DispId(1)> Function LoadLorvalorTechManager(Optional ByVal oType As OperationType = OperationType.Create) As <MarshalAs(UnmanagedType.VariantBool)> Boolean

        <DispId(2)> Function OpenLorvalorTechManager(machName As String, technologyFile As String, height As Double, NumberOfCuts As Integer,
                                          power() As Double, Feedrate() As Double, offsets() As Double, fileLocation As String, fileName As String, Optional ByVal oType As OperationType = OperationType.Create) As <MarshalAs(UnmanagedType.VariantBool)> Boolean

        <DispId(3)> Function OpenLorvalorTechManager(ByVal dbp As DBParams, Optional ByVal oType As OperationType = OperationType.Create) As <MarshalAs(UnmanagedType.VariantBool)> Boolean

        <DispId(4)> Function GetParams() As DBParams
        <DispId(5)> Function GetValueLength() As <MarshalAs(UnmanagedType.U4)> Integer
        ''' <summary>
        ''' The index is marshaled as an unsigned 32-bit value, and the result as an 8-byte double.
        ''' </summary>
        <DispId(6)> Function GetValues(<MarshalAs(UnmanagedType.U4)> ByVal i As Integer) As <MarshalAs(UnmanagedType.R8)> Double

    End Interface

    <Guid("4CF705BB-612B-4284-ABF5-C315085214D9")>
    <InterfaceType(ComInterfaceType.InterfaceIsDual)>
    Public Interface IDBParams

        <DispId(2)> Property FileLocation() As <MarshalAs(UnmanagedType.BStr)> String

        <DispId(3)> Property TechFileName() As <MarshalAs(UnmanagedType.BStr)> String

        <DispId(4)> Property PartHeight() As <MarshalAs(UnmanagedType.R8)> Double

        <DispId(5)> Property MachineName() As <MarshalAs(UnmanagedType.BStr)> String

        ''' <summary>
        ''' Dispatch IDs belong to each member rather than to declaration order, so this member
        ''' keeps ID 7 even though it comes before ID 6.
        ''' </summary>
        <DispId(7)> Property SequenceFileName() As <MarshalAs(UnmanagedType.BStr)> String

        <DispId(6)> Property NumberOfCuts() As Integer

        <DispId(11)> Property Unit() As <MarshalAs(UnmanagedType.BStr)> String

        ''' <summary>
        ''' Feedrate and Offset are indexed properties with no explicit dispatch ID.
        ''' </summary>
        Property Feedrate(<MarshalAs(UnmanagedType.U4)> ByVal iIndex As Integer) As <MarshalAs(UnmanagedType.R8)> Double

        Property Offset(<MarshalAs(UnmanagedType.U4)> ByVal iIndex As Integer) As <MarshalAs(UnmanagedType.R8)> Double

    End Interface

End Namespace
