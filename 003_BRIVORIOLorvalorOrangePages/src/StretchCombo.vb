Imports System.ComponentModel

''' <summary>
''' ComboBox whose drop-down list widens when opened to fit its longest item text. It never shrinks
''' the list below its current width.
''' </summary>
Public Class StretchCombo

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As IContainer)
        MyClass.New()
        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the component designer.
        InitializeComponent()

    End Sub

    Protected Overrides Sub OnDropDown(ByVal e As System.EventArgs)
        Dim newWidth As Integer = 0

        ' A Graphics for the desktop window handle lets text be measured without the control's own
        ' handle.
        Using gfx As Graphics = Graphics.FromHwnd(IntPtr.Zero)
            For index As Integer = 0 To Me.Items.Count - 1
                Dim curItem As String = Me.Items(index).ToString()
                Dim expandedWidth As Integer = CInt(gfx.MeasureString(curItem, Me.Font).Width)

                ' Is this larger than the largest we've encountered yet?
                If expandedWidth > newWidth Then
                    newWidth = expandedWidth
                End If
            Next
        End Using

        ' Is the width desired greater than the current drop down width?
        If Me.DropDownWidth < newWidth Then
            ' Increase to the new drop down width.
            Try
                Me.DropDownWidth = newWidth
            Catch ex As Exception
            End Try
        End If

        ' The base call comes after the resize so DropDown handlers see the widened list.
        MyBase.OnDropDown(e)
    End Sub
End Class
