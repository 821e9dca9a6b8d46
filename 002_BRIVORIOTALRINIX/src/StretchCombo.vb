''' <summary>
'''   This class override drop down list as to drop list as far as possible.
''' </summary>
Public Class StretchCombo
    Inherits System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' Chains to the parameterless constructor so InitializeComponent runs once, then joins the
        ' container.
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows.Forms Form Designer.
        Me.InitializeComponent()

    End Sub

    'Component overrides dispose
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'StretchCombo
        '
        Me.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ResumeLayout(False)

    End Sub

    Protected Overrides Sub OnDropDown(ByVal e As System.EventArgs)
        Dim MaxWidth As Integer = 0
        Dim Temp As Integer = 0
        Using G As Graphics = Graphics.FromHwnd(IntPtr.Zero)
            For Each Obj As Object In Items
                ' Measured with the control's own Font on a screen Graphics; CInt rounds, so 120.6
                ' becomes 121.
                Temp = CInt(G.MeasureString(Obj.ToString, Font).Width)
                If Temp > MaxWidth Then
                    MaxWidth = Temp
                End If
            Next
        End Using
        ' Only widens: an empty list or short items leave the current DropDownWidth as it is.
        If Me.DropDownWidth < MaxWidth Then
            Try
                Me.DropDownWidth = MaxWidth
            Catch ex As Exception
            End Try
        End If
        ' The width is set before the base call, so DropDown handlers and the opening list already
        ' see it.
        MyBase.OnDropDown(e)

    End Sub

End Class
