Partial Class ExpandableGroupBoxTitleBar
  Inherits BRIVORIO.Controls.ExpandableGroupBoxPanel

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
       MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows.Forms Form Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows.Forms Form Designer
    ' It can be modified using the Windows.Forms Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExpandableGroupBoxTitleBar))
    Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
    Me.SuspendLayout()
    '
    'ImageList2
    '
    Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
    Me.ImageList2.Images.SetKeyName(0, "Collapse")
    Me.ImageList2.Images.SetKeyName(1, "Expand")
    Me.ResumeLayout(False)

  End Sub

Friend WithEvents ImageList2 As System.Windows.Forms.ImageList

End Class
