' Wraps user32 calls to invalidate a window and to turn its redrawing off and on with
' WM_SETREDRAW, so many updates can be made without flicker. Each SuspendPainting needs a matching
' ResumePainting, or the window does not redraw.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Public Class WinApi
	''' <summary>
	''' A wParam of 0 turns redrawing off, and 1 turns it back on.
	''' </summary>
	Public Const WM_SETREDRAW As Int32 = &HB

	<DllImport("user32.dll", EntryPoint:="SetParent", CharSet:=CharSet.Auto, SetLastError:=True)> _
	Public Shared Function SetParent(ByVal hWndChild As Int32, ByVal hWndNewParent As Int32) As Int32
	End Function

	<DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto, SetLastError:=True)> _
	Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Int32, ByVal wParam As Int32, ByVal lParam As Int32) As Int32
	End Function

	<DllImport("user32.dll", EntryPoint:="InvalidateRect", CharSet:=CharSet.Auto, SetLastError:=True)> _
	Private Shared Sub InvalidateRect(ByVal hwnd As IntPtr, ByVal lpRect As IntPtr, ByVal bErase As Boolean)

	End Sub

	Public Shared Sub RefreshWindow(ByVal hwnd As IntPtr, ByVal lpRect As IntPtr, ByVal bErase As Boolean)
		InvalidateRect(hwnd, lpRect, bErase)
	End Sub

	''' <summary>
	''' The handle overloads send the message unconditionally and do not repaint on resume.
	''' </summary>
	Public Shared Sub SuspendPainting(ByVal HWND As IntPtr)
		SendMessage(HWND, WM_SETREDRAW, 0, 0)
	End Sub

    Public Shared Sub ResumePainting(ByVal HWND As IntPtr)
        SendMessage(HWND, WM_SETREDRAW, 1, 0)
    End Sub

	''' <summary>
	''' Nothing happens when the handle is not created or the control is hidden, and any exception
	''' is swallowed. ResumePainting checks the same condition.
	''' </summary>
	Public Shared Sub SuspendPainting(ByRef Control As Control)
        If Control.IsHandleCreated AndAlso Control.Visible Then
            Try
                SendMessage(Control.Handle, WM_SETREDRAW, 0, 0)
            Catch ex As Exception

            End Try
        End If
    End Sub

	Public Shared Sub ResumePainting(ByRef Control As Control)
        If Control.IsHandleCreated AndAlso Control.Visible Then
            Try
                SendMessage(Control.Handle, WM_SETREDRAW, 1, 0)
                ' Restoring the flag does not repaint, so Invalidate(True) redraws the control and
                ' its children with the changes made while suspended.
                Control.Invalidate(True)
            Catch ex As Exception

            End Try
        End If
    End Sub

End Class
