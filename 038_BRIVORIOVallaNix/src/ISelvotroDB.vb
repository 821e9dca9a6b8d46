Imports System.Runtime.InteropServices

''' <summary>
''' The interface through which the CAM host calls SelvotroDBManager (created by its ProgId). Dual, so
''' the host may bind early or late; COM has no overloads, so each LoadExpertTracking has its own
''' DispId.
''' </summary>
<Guid("3A9C5E21-7B4D-4E8F-9A16-2C0D5B7E8F31"), InterfaceType(ComInterfaceType.InterfaceIsDual)>
Public Interface ISelvotroDB

    <DispId(1)>
    Function LoadExpertSystem(Optional ByVal en As SelvotroEnums.Unit = SelvotroEnums.Unit.Inch) As <MarshalAs(UnmanagedType.VariantBool)> Boolean

    <DispId(2)>
    Function RefreshExpertSystem() As <MarshalAs(UnmanagedType.VariantBool)> Boolean

    <DispId(3)>
    Function GetValues(<MarshalAs(UnmanagedType.U4)> ByVal i As Integer) As <MarshalAs(UnmanagedType.R8)> Double

    <DispId(4)>
    Function LoadExpertTracking(Optional ByVal en As SelvotroEnums.Unit = SelvotroEnums.Unit.Inch, Optional ByVal dType As SelvotroEnums.DatabaseType = SelvotroEnums.DatabaseType.SelvotroDefaultDatabase, <[In](), Out()> Optional ByVal dbp As DBParams = Nothing) As Boolean

    <DispId(5)>
    Function GetValueLength() As <MarshalAs(UnmanagedType.U4)> Integer

    <DispId(6)>
    Function GetParams() As DBParams

    <DispId(7)>
    Function LoadExpertTracking(<[In](), Out()> ByVal dbp As DBParams) As <MarshalAs(UnmanagedType.VariantBool)> Boolean

    ''' <summary>The values of one cut: E-pack, feedrate and offset.</summary>
    <DispId(8)>
    Function GetDouble(ByVal i As Integer) As Double()

End Interface
