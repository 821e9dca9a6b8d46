Partial Public Class ExpandableGroupBox
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)

        Try

            If Me.CollapsedImage IsNot Nothing Then
                Me.CollapsedImage.Dispose()
                Me.CollapsedImage = Nothing
            End If

            If Me.ExpandedImage IsNot Nothing Then
                Me.ExpandedImage.Dispose()
                Me.ExpandedImage = Nothing
            End If

            If disposing AndAlso Me.components IsNot Nothing Then
                Me.components.Dispose()
            End If
        Finally

            MyBase.Dispose(disposing)
        End Try

    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExpandableGroupBox))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ExpandableGroupBoxPanel1 = New BRIVORIO.Controls.ExpandableGroupBoxPanel(Me.components)
        Me.ExpandableGroupBoxTitleBar1 = New BRIVORIO.Controls.ExpandableGroupBoxTitleBar(Me.components)
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Collapse")
        Me.ImageList1.Images.SetKeyName(1, "Expand")
        '
        'ExpandableGroupBoxPanel1
        '
        Me.ExpandableGroupBoxPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.ExpandableGroupBoxPanel1.BackColor2 = System.Drawing.SystemColors.Info
        resources.ApplyResources(Me.ExpandableGroupBoxPanel1, "ExpandableGroupBoxPanel1")
        Me.ExpandableGroupBoxPanel1.Name = "ExpandableGroupBoxPanel1"
        '
        'ExpandableGroupBoxTitleBar1
        '
        Me.ExpandableGroupBoxTitleBar1.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.ExpandableGroupBoxTitleBar1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.ExpandableGroupBoxTitleBar1.CollapsedImage = CType(resources.GetObject("ExpandableGroupBoxTitleBar1.CollapsedImage"), System.Drawing.Image)
        Me.ExpandableGroupBoxTitleBar1.DisableCollapsing = False
        resources.ApplyResources(Me.ExpandableGroupBoxTitleBar1, "ExpandableGroupBoxTitleBar1")
        Me.ExpandableGroupBoxTitleBar1.ExpandedImage = CType(resources.GetObject("ExpandableGroupBoxTitleBar1.ExpandedImage"), System.Drawing.Image)
        Me.ExpandableGroupBoxTitleBar1.Name = "ExpandableGroupBoxTitleBar1"
        '
        'ExpandableGroupBox
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ExpandableGroupBoxPanel1)
        Me.Controls.Add(Me.ExpandableGroupBoxTitleBar1)
        Me.Name = "ExpandableGroupBox"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ExpandableGroupBoxPanel1 As BRIVORIO.Controls.ExpandableGroupBoxPanel
    Friend WithEvents ExpandableGroupBoxTitleBar1 As BRIVORIO.Controls.ExpandableGroupBoxTitleBar
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

End Class
