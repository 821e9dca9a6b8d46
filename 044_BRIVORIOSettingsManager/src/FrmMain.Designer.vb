<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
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

    Friend WithEvents ButtonExport As System.Windows.Forms.Button
    Friend WithEvents ButtonImport As System.Windows.Forms.Button
    Friend WithEvents ButtonExit As System.Windows.Forms.Button
    Friend WithEvents ButtonReset As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.ButtonExport = New System.Windows.Forms.Button
        Me.ButtonImport = New System.Windows.Forms.Button
        Me.ButtonExit = New System.Windows.Forms.Button
        Me.ButtonReset = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ButtonExport
        '
        resources.ApplyResources(Me.ButtonExport, "ButtonExport")
        Me.ButtonExport.Name = "ButtonExport"
        '
        'ButtonImport
        '
        resources.ApplyResources(Me.ButtonImport, "ButtonImport")
        Me.ButtonImport.Name = "ButtonImport"
        '
        'ButtonExit
        '
        resources.ApplyResources(Me.ButtonExit, "ButtonExit")
        Me.ButtonExit.Name = "ButtonExit"
        '
        'ButtonReset
        '
        resources.ApplyResources(Me.ButtonReset, "ButtonReset")
        Me.ButtonReset.Name = "ButtonReset"
        '
        'FrmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.ButtonExit)
        Me.Controls.Add(Me.ButtonExport)
        Me.Controls.Add(Me.ButtonImport)
        Me.Controls.Add(Me.ButtonReset)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMain"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
End Class
