' Wraps user32 calls to reparent a window and to switch its redraw off and on with WM_SETREDRAW.
' Call SuspendPainting and ResumePainting as a pair around bulk changes to a control. The Control
' overloads skip hidden controls and controls without a handle, and they ignore exceptions.
Imports System.Runtime.InteropServices


Public Class WinApi

    Public Declare Auto Function SetParent Lib "user32.dll" (ByVal hWndChild As Integer, ByVal hWndNewParent As Integer) As Integer
    Public Const WM_SETREDRAW As Integer = &HB   'SuspendRedraw...

    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, _
    ByVal msg As Integer, ByVal wParam As Integer, _
    ByVal lParam As Integer) As Integer
    End Function

    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Sub InvalidateRect(ByVal hwnd As IntPtr, _
    ByVal lpRect As IntPtr, ByVal bErase As Boolean)
    End Sub

    Public Shared Sub RefreshWindow(ByVal hwnd As IntPtr, _
    ByVal lpRect As IntPtr, ByVal bErase As Boolean)
        InvalidateRect(hwnd, lpRect, bErase)
    End Sub

    Public Shared Sub SuspendPainting(ByVal HWND As IntPtr)
        ' A wParam of 0 stops the window from repainting until ResumePainting sends 1.
        SendMessage(HWND, WM_SETREDRAW, 0, 0)
    End Sub

    Public Shared Sub ResumePainting(ByVal HWND As IntPtr)
        SendMessage(HWND, WM_SETREDRAW, 1, 0)
    End Sub

    Public Shared Sub SuspendPainting(ByRef Control As System.Windows.Forms.Control)
        ' Reading Handle would create a missing handle, so the method returns early instead.
        If Control.IsHandleCreated = False Then Exit Sub
        If Control.Visible = False Then Exit Sub
        Try
            SendMessage(Control.Handle, WM_SETREDRAW, 0, 0)
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub ResumePainting(ByRef Control As System.Windows.Forms.Control)
        If Control.IsHandleCreated = False Then Exit Sub
        If Control.Visible = False Then Exit Sub

        Try
            SendMessage(Control.Handle, WM_SETREDRAW, 1, 0)
            ' Turning redraw back on does not repaint changes made in the meantime, so the control
            ' and its children are invalidated.
            Control.Invalidate(True)
        Catch ex As Exception

        End Try

    End Sub

End Class
