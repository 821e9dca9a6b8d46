Imports System.Runtime.InteropServices

Namespace IxriRia
    ''' <summary>
    ''' Stops and restarts the drawing of a window (WM_SETREDRAW) while a list is filled; the copies
    ''' of the add-ins (061, 013, 020) sit outside this namespace, where the controls do not look.
    ''' </summary>
    Friend Class WinApi
        Private Const WM_SETREDRAW As Integer = &HB

        <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
        Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        End Function

        Public Shared Sub SuspendPainting(ByVal HWND As IntPtr)
            SendMessage(HWND, WM_SETREDRAW, 0, 0)
        End Sub

        Public Shared Sub ResumePainting(ByVal HWND As IntPtr)
            SendMessage(HWND, WM_SETREDRAW, 1, 0)
        End Sub
    End Class
End Namespace
