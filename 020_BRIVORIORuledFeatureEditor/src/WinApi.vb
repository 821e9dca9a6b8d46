' Wraps user32 calls that reparent a window, invalidate a window and switch its redraw flag with
' WM_SETREDRAW, so callers can stop painting during bulk updates. SuspendPainting and
' ResumePainting are used in pairs. The Control overloads act only on controls that have a handle
' and are visible, and they ignore exceptions.
Imports System.Runtime.InteropServices

Public Class WinApi
  ''' <summary>
  ''' Sent with wParam 0 to turn redrawing off and 1 to turn it back on.
  ''' </summary>
  Public Const WM_SETREDRAW As Integer = &HB

  <DllImportAttribute("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
  Public Shared Function SetParent(ByVal hWndChild As Integer, ByVal hWndNewParent As Integer) As Integer
  End Function

  <DllImportAttribute("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True, EntryPoint:="SendMessage")> _
  Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
  End Function

  <DllImportAttribute("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True, EntryPoint:="InvalidateRect")> _
  Private Shared Sub InvalidateRect(ByVal hwnd As IntPtr, ByVal lpRect As IntPtr, ByVal bErase As Boolean)
  End Sub

  Public Shared Sub RefreshWindow(ByVal hwnd As IntPtr, ByVal lpRect As IntPtr, ByVal bErase As Boolean)
    InvalidateRect(hwnd, lpRect, bErase)
  End Sub

  Public Shared Sub SuspendPainting(ByVal HWND As IntPtr)
    SendMessage(HWND, WM_SETREDRAW, 0, 0)
  End Sub

  Public Shared Sub ResumePainting(ByVal HWND As IntPtr)
    ' This overload does not invalidate, so callers use RefreshWindow afterwards to repaint the
    ' area changed while redraw was off.
    SendMessage(HWND, WM_SETREDRAW, 1, 0)
  End Sub

  Public Shared Sub SuspendPainting(ByRef Control As Windows.Forms.Control)
    If Control.IsHandleCreated() AndAlso Control.Visible Then
      Try
        SendMessage(Control.Handle, WM_SETREDRAW, 0, 0)
      Catch ex As Exception
        'Simply Ignore!
      End Try
    End If
  End Sub

  Public Shared Sub ResumePainting(ByRef Control As Windows.Forms.Control)
    ' The same condition guards suspend, so a control that is hidden or loses its handle between
    ' the two calls is not resumed here.
    If Control.IsHandleCreated() AndAlso Control.Visible Then
      Try
        SendMessage(Control.Handle, WM_SETREDRAW, 1, 0)
        ' Passing True also invalidates child controls, whose content may have changed while
        ' redraw was off.
        Control.Invalidate(True)
      Catch ex As Exception
        'Simply Ignore!
      End Try
    End If
  End Sub
End Class
