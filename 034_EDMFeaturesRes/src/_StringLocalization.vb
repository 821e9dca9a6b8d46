'************************************************************************************
'* This interface allows VBA to access String Localization.
'************************************************************************************
<System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch), _
 System.Runtime.InteropServices.Guid("E6DD78E5-B04B-463b-9966-4B8E5237B61E")> _
Public Interface _StringLocalization

    Function GetStrings(ByVal LookUpString As String) As String
    ''' <summary>
    ''' ByRef as Object accepts any late-bound form, and an implementation may reassign the caller's
    ''' variable.
    ''' </summary>
    Sub LocalizeAllVBControls(ByRef VBForm As Object)
    Sub Initialize()
    ''' <summary>
    ''' Fixing dispatch ID 1 lets late-bound IDispatch callers bind DefaultLanguage by that ID.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(1)> _
    Property DefaultLanguage() As Integer
End Interface
