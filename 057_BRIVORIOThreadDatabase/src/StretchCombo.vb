''' <summary>
''' Widens a combo box's drop-down list to fit its longest item. When the list opens, OnDropDown
''' measures each item's ToString text in the control's font on a screen graphics context and keeps
''' the widest. DropDownWidth is only ever raised, never shrunk, and an error while setting it is
''' ignored. The base OnDropDown then runs.
''' </summary>
Public Class StretchCombo

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New(container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required For Windows.Forms Class Composition Designer Support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer
        InitializeComponent()

    End Sub

    Protected Overrides Sub OnDropDown(e As System.EventArgs)
        Dim maxWidth As Integer = 0, temp As Integer = 0
        Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
            For Each obj In Me.Items
                temp = CInt(g.MeasureString(obj.ToString(), Font).Width)
                If temp > maxWidth Then
                    maxWidth = temp
                End If
            Next
        End Using

        If Me.DropDownWidth < maxWidth Then
            Try
                Me.DropDownWidth = maxWidth
            Catch ex As Exception
            End Try
        End If
        MyBase.OnDropDown(e)
    End Sub

End Class
