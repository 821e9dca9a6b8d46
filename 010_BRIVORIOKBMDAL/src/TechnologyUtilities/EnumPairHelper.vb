' Converts an ENUMPAIR identity, held as four numeric fields, to and from a 32-character hex
' string, and builds one from GUID text by reordering the GUID's hex digits. GuidToIdentity passes
' its reordered digits through StringToIdentity, which reads the string as four 8-digit groups.
Namespace TechnologyUtilities
Public Class EnumPairHelper

    Private Shared Function PadRight0(ByVal strBit As String, ByVal intLenRequired As Integer) As String
        Return strBit & StrDup(Math.Abs(intLenRequired - Len(strBit)), "0")
    End Function

    ''' <summary>
    ''' Zero-fills on the left to the requested width. Example: Hex(255) = "FF" with width 8 becomes
    ''' "000000FF".
    ''' </summary>
    Private Shared Function PadLeft0(ByVal strBit As String, ByVal intLenRequired As Integer) As String
        Return StrDup(Math.Abs(intLenRequired - Len(strBit)), "0") & strBit
    End Function

    ''' <summary>
    ''' Each field becomes exactly 8 hex digits, so the result is a fixed 32-character string whose
    ''' 8-character groups StringToIdentity reads back by position.
    ''' </summary>
    Public Shared Function IdentitityToString(ByVal id As EspritConstants.ENUMPAIR) As String
        Return PadLeft0(Hex(id.ident.val1), 8) & PadLeft0(Hex(id.ident.val2), 8) & PadLeft0(Hex(id.ident.val3), 8) & PadLeft0(Hex(id.ident.val4), 8)
    End Function

    Public Shared Function StringToIdentity(ByVal strId As String) As EspritConstants.ENUMPAIR
        Dim enuID As New EspritConstants.ENUMPAIR
        enuID.ident.val1 = CInt(Val("&H" & Mid(strId, 1, 8)))
        enuID.ident.val2 = CInt(Val("&H" & Mid(strId, 9, 8)))
        enuID.ident.val3 = CInt(Val("&H" & Mid(strId, 17, 8)))
        enuID.ident.val4 = CInt(Val("&H" & Mid(strId, 25, 8)))
        Return enuID
    End Function

    ''' <summary>
    ''' Adds missing braces, then takes digits by their position in the braced form. Example:
    ''' {62AE8C84-B284-4B80-8AD8-C218D3772C96} gives val1 62AE8C84, val2 4B80B284, val3 18C2D88A and
    ''' val4 962C77D3.
    ''' </summary>
    Public Shared Function GuidToIdentity(ByVal Guid As String) As EspritConstants.ENUMPAIR
        If Mid(Guid, 1, 1) <> "{" Then Guid = "{" & Guid '{62AE8C84-B284-4B80-8AD8-C218D3772C96}

        If Mid(Guid, Guid.Length) <> "}" Then Guid = Guid + "}"

        Dim ident As String = Mid(Guid, 2, 8) _
        & Mid(Guid, 16, 4) _
        & Mid(Guid, 11, 4) _
        & Mid(Guid, 28, 2) _
        & Mid(Guid, 26, 2) _
        & Mid(Guid, 23, 2) _
        & Mid(Guid, 21, 2) _
        & Mid(Guid, 36, 2) _
        & Mid(Guid, 34, 2) _
        & Mid(Guid, 32, 2) _
        & Mid(Guid, 30, 2)

        Return StringToIdentity(ident)
    End Function

    ''' <summary>
    ''' Fields are compared in order, and the first mismatch returns False.
    ''' </summary>
    Private Shared Function IsEqualIdentity(ByVal id1 As EspritConstants.ENUMPAIR, ByVal id2 As EspritConstants.ENUMPAIR) As Boolean
        If id1.ident.val1 <> id2.ident.val1 Then Return False
        If id1.ident.val2 <> id2.ident.val2 Then Return False
        If id1.ident.val3 <> id2.ident.val3 Then Return False
        If id1.ident.val4 <> id2.ident.val4 Then Return False
        Return True
    End Function
End Class
End Namespace
