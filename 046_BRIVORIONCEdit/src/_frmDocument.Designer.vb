<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocument
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocument))
        Dim Document1 As ActiproSoftware.SyntaxEditor.Document = New ActiproSoftware.SyntaxEditor.Document
        Me.Editor = New ActiproSoftware.SyntaxEditor.SyntaxEditor
        Me.SuspendLayout()
        '
        'Editor
        '
        Me.Editor.DefaultContextMenuEnabled = False
        resources.ApplyResources(Me.Editor, "Editor")
        Me.Editor.Document = Document1
        Me.Editor.Name = "Editor"
        '
        'frmDocument
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Editor)
        Me.Name = "frmDocument"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Editor As ActiproSoftware.SyntaxEditor.SyntaxEditor

End Class
