Imports System.Runtime.InteropServices

Namespace Global.BRIVORIO

    ''' <summary>
    ''' The generator settings of one cut as COM clients read them (CutEntity): the condition codes of
    ''' the controller and the wire offset.
    ''' </summary>
    <Guid("9A2B3C4D-5E6F-4A1B-8C2D-3E4F5A6B7C8E"), InterfaceType(ComInterfaceType.InterfaceIsDual)>
    Public Interface ICut
        ReadOnly Property cdON() As Integer
        ReadOnly Property cdOFF() As Integer
        ReadOnly Property cdIP() As Integer
        ReadOnly Property cdHRP() As Integer
        ReadOnly Property cdMAO() As Integer
        ReadOnly Property cdSV() As Double
        ReadOnly Property cdV() As Double
        ReadOnly Property cdSF() As Integer
        ReadOnly Property cdC() As Integer
        ReadOnly Property cdPIK() As Integer
        ReadOnly Property cdCTRL() As Integer
        ReadOnly Property cdWK() As Integer
        ReadOnly Property cdWT() As Integer
        ReadOnly Property cdWS() As Integer
        ReadOnly Property cdWP() As Integer
        ReadOnly Property cdPC() As Integer
        ReadOnly Property cdSK() As Integer
        ReadOnly Property cdOFFSET() As Double
    End Interface

End Namespace
