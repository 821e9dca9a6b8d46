' Declares the dual COM contract for loading and refreshing the expert system and tracking,
' reading numeric values by index, and passing DBParams in both directions. Flag results cross COM
' as VARIANT_BOOL, and unit arguments default to inches.
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports BRIVORIO.LorvalorOrange_Pages.Methods

<Guid("F55F4F1D-59E1-4986-990E-5AD61B8A76F0"), _
    InterfaceType(ComInterfaceType.InterfaceIsDual)> _
Public Interface ILorvalorOrangeDB

#Region "Methods Var"
    <DispId(1)> _
    Function LoadExpertSystem(Optional ByVal en As LorvalorOrangeEnums.Unit = LorvalorOrangeEnums.Unit.Inch) As <MarshalAs(UnmanagedType.VariantBool)> Boolean


    <DispId(2)> _
    Function RefreshExpertSystem() As <MarshalAs(UnmanagedType.VariantBool)> Boolean

    ''' <summary>
    ''' The index marshals as an unsigned 32-bit integer and the result as an 8-byte real.
    ''' </summary>
    <DispId(3)> _
    Function GetValues(<MarshalAs(UnmanagedType.U4)> ByVal i As Integer) As <MarshalAs(UnmanagedType.R8)> Double

    ''' <summary>
    ''' In/Out marshaling lets changes made to dbp flow back to COM callers.
    ''' </summary>
    <DispId(4)> _
    Function LoadExpertTracking(Optional ByVal en As LorvalorOrangeEnums.Unit = LorvalorOrangeEnums.Unit.Inch, _
                                <[In](), Out()> Optional ByVal dbp As DBParams = Nothing) As Boolean


    <DispId(5)> _
    Function GetValueLength() As <MarshalAs(UnmanagedType.U4)> Integer

    <DispId(6)> _
    Function GetParams() As DBParams

    <DispId(7)> _
    Function LoadExpertTracking(<[In](), Out()> ByVal dbp As DBParams) As Boolean

#End Region


End Interface
