Imports System.Runtime.InteropServices

Namespace IxriRia
    ''' <summary>
    ''' Puts a window into another one (user32 SetParent); only on Windows, where the call exists.
    ''' </summary>
    Friend Class WinApi
        <DllImport("user32.dll", EntryPoint:="SetParent")>
        Private Shared Function SetParentWindow(ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As IntPtr
        End Function

        Public Shared Function SetParent(ByVal hWndChild As IntPtr, ByVal hWndNewParent As Integer) As IntPtr
            If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Return IntPtr.Zero
            Return SetParentWindow(hWndChild, New IntPtr(hWndNewParent))
        End Function
    End Class
End Namespace
