<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProcessTree
    Inherits LidorSystems.IntegralUI.Lists.TreeView

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            If Not m_ProcessItems Is Nothing Then
                m_ProcessItems = Nothing 'dispose handles events so there is less chance of an error
                'in calling a method on a disposed object
            End If
            Dim xnode As LidorSystems.IntegralUI.Lists.TreeNode
            Dim tmpnode As LidorSystems.IntegralUI.Lists.TreeNode
            For Each xnode In Me.Nodes
                Me.DestroyNode(xnode)
                For Each tmpnode In xnode.Nodes
                    Me.DestroyNode(tmpnode)
                    For Each tmpnode2 As LidorSystems.IntegralUI.Lists.TreeNode In tmpnode.Nodes
                        Me.DestroyNode(tmpnode2)
                    Next
                Next
            Next
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' Required by the Component Designer.
    Private components As System.ComponentModel.IContainer

    ' NOTE: the following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProcessTree))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContentPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'scrollCorner
        '
        resources.ApplyResources(Me.scrollCorner, "scrollCorner")
        '
        'imgHeaderVista
        '
        Me.imgHeaderVista.ImageStream = CType(resources.GetObject("imgHeaderVista.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgHeaderVista.Images.SetKeyName(0, "header_vista_normal.bmp")
        Me.imgHeaderVista.Images.SetKeyName(1, "header_vista_hover.bmp")
        Me.imgHeaderVista.Images.SetKeyName(2, "header_vista_selected.bmp")
        Me.imgHeaderVista.Images.SetKeyName(3, "footer_vista_normal.bmp")
        '
        'imgHeaderXP
        '
        Me.imgHeaderXP.ImageStream = CType(resources.GetObject("imgHeaderXP.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgHeaderXP.Images.SetKeyName(0, "header_xp_blue_normal.bmp")
        Me.imgHeaderXP.Images.SetKeyName(1, "header_xp_blue_hover.bmp")
        Me.imgHeaderXP.Images.SetKeyName(2, "header_xp_olive_hover.bmp")
        Me.imgHeaderXP.Images.SetKeyName(3, "header_xp_silver_normal.bmp")
        Me.imgHeaderXP.Images.SetKeyName(4, "header_xp_silver_hover.bmp")
        Me.imgHeaderXP.Images.SetKeyName(5, "footer_xp_blue_normal.bmp")
        Me.imgHeaderXP.Images.SetKeyName(6, "footer_xp_silver_normal.bmp")
        '
        'imgItem
        '
        Me.imgItem.ImageStream = CType(resources.GetObject("imgItem.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgItem.Images.SetKeyName(0, "item_vista_deselected.bmp")
        Me.imgItem.Images.SetKeyName(1, "item_vista_hovered.bmp")
        Me.imgItem.Images.SetKeyName(2, "item_vista_hoversel.bmp")
        Me.imgItem.Images.SetKeyName(3, "item_vista_selected.bmp")
        '
        'imgCheck
        '
        Me.imgCheck.ImageStream = CType(resources.GetObject("imgCheck.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgCheck.Images.SetKeyName(0, "item_check_normal.bmp")
        Me.imgCheck.Images.SetKeyName(1, "item_check_indeterminate.bmp")
        Me.imgCheck.Images.SetKeyName(2, "item_check_selected.bmp")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "database.ico")
        Me.ImageList1.Images.SetKeyName(1, "databaseedit.ico")
        Me.ImageList1.Images.SetKeyName(2, "Process.ico")
        Me.ImageList1.Images.SetKeyName(3, "ProcessExactMatch.ico")
        Me.ImageList1.Images.SetKeyName(4, "ProcessExactMatchShared.ico")
        Me.ImageList1.Images.SetKeyName(5, "ProcessShared.ico")
        '
        'ContentPanel
        '
        Me.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.ContentPanel.Controls.Add(Me.itemLabelControl)
        Me.ContentPanel.Location = CType(resources.GetObject("ProcessTree.ContentPanel.Location"), System.Drawing.Point)
        Me.ContentPanel.Name = ""
        Me.ContentPanel.Size = CType(resources.GetObject("ProcessTree.ContentPanel.Size"), System.Drawing.Size)
        Me.ContentPanel.TabIndex = CType(resources.GetObject("ProcessTree.ContentPanel.TabIndex"), Integer)
        Me.ContentPanel.TabStop = False
        Me.Controls.SetChildIndex(Me.scrollCorner, 0)
        Me.Controls.SetChildIndex(Me.vScroll, 0)
        Me.Controls.SetChildIndex(Me.hScroll, 0)
        Me.ContentPanel.ResumeLayout(False)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
