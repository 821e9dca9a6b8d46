Partial Class MultiSelectTreeView

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'MultiSelectTreeView
        '
        Me.ResumeLayout(False)

    End Sub
End Class
