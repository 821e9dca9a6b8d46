Partial Class StretchCombo
    Inherits System.Windows.Forms.ComboBox

    'Implement the Dispose method to use the Components Collection
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(disposing As Boolean)

        Try
            'Required for Windows.Forms Class Composition Designer Support
            If (disposing AndAlso (components IsNot Nothing)) Then
                components.Dispose()
            End If

        Finally
            MyBase.Dispose(disposing)

        End Try

    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'You can modify this procedure using the Component Designer.
    'Do not edit the contents of this procedure with the Code Editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ResumeLayout(False)
    End Sub

End Class
