Imports System.Runtime.InteropServices

Namespace IxriRia
    ''' <summary>
    ''' The window helpers the editor calls: stopping and restarting the drawing of a window
    ''' (WM_SETREDRAW) while a page is built, the system colours by their index, the keyboard focus
    ''' and the cursor position. Drawing is only held back on Windows, where the message exists.
    ''' </summary>
    Friend Class WinApi
        Private Const WM_SETREDRAW As Integer = &HB

        <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
        Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        End Function

        Private Shared Sub SetRedraw(ByVal HWND As IntPtr, ByVal Redraw As Integer)
            If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Exit Sub
            SendMessage(HWND, WM_SETREDRAW, Redraw, 0)
        End Sub

        Public Shared Sub SuspendPainting(ByVal HWND As IntPtr)
            SetRedraw(HWND, 0)
        End Sub

        Public Shared Sub ResumePainting(ByVal HWND As IntPtr)
            SetRedraw(HWND, 1)
        End Sub

        ''' <summary>
        ''' A control without a window handle, or a hidden one, is left alone.
        ''' </summary>
        Public Shared Sub SuspendPainting(ByVal Control As Control)
            If Control Is Nothing OrElse Not Control.IsHandleCreated OrElse Not Control.Visible Then Exit Sub
            SetRedraw(Control.Handle, 0)
        End Sub

        Public Shared Sub ResumePainting(ByVal Control As Control)
            If Control Is Nothing OrElse Not Control.IsHandleCreated OrElse Not Control.Visible Then Exit Sub
            SetRedraw(Control.Handle, 1)
            Control.Invalidate(True)
        End Sub

        ''' <summary>
        ''' The system colours in the order of their index (COLOR_SCROLLBAR = 0 ... COLOR_MENUBAR = 30).
        ''' </summary>
        Private Shared ReadOnly SysColors() As KnownColor = {KnownColor.ScrollBar, KnownColor.Desktop, _
            KnownColor.ActiveCaption, KnownColor.InactiveCaption, KnownColor.Menu, KnownColor.Window, _
            KnownColor.WindowFrame, KnownColor.MenuText, KnownColor.WindowText, KnownColor.ActiveCaptionText, _
            KnownColor.ActiveBorder, KnownColor.InactiveBorder, KnownColor.AppWorkspace, KnownColor.Highlight, _
            KnownColor.HighlightText, KnownColor.Control, KnownColor.ControlDark, KnownColor.GrayText, _
            KnownColor.ControlText, KnownColor.InactiveCaptionText, KnownColor.ControlLightLight, _
            KnownColor.ControlDarkDark, KnownColor.ControlLight, KnownColor.InfoText, KnownColor.Info, _
            KnownColor.Control, KnownColor.HotTrack, KnownColor.GradientActiveCaption, _
            KnownColor.GradientInactiveCaption, KnownColor.MenuHighlight, KnownColor.MenuBar}

        ''' <summary>
        ''' The colour of a display element as a Win32 colour value (red in the low byte).
        ''' </summary>
        Public Shared Function GetSysColor(ByVal Index As Integer) As Integer
            If Index < 0 OrElse Index >= SysColors.Length Then Return 0
            Return ColorTranslator.ToWin32(Color.FromKnownColor(SysColors(Index)))
        End Function

        ''' <summary>
        ''' Gives the keyboard focus to the window of that handle when it is one of this process.
        ''' </summary>
        Public Shared Sub SetFocus(ByVal HWND As Integer)
            Dim ctl As Control = Control.FromHandle(New IntPtr(HWND))
            If ctl IsNot Nothing Then ctl.Focus()
        End Sub

        Public Shared Sub SetCursorPos(ByVal X As Integer, ByVal Y As Integer)
            Cursor.Position = New Point(X, Y)
        End Sub
    End Class
End Namespace
