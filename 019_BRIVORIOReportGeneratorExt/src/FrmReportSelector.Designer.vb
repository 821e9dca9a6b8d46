Partial Class FrmReportSelector

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GroupBoxReports As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ListBoxReports As System.Windows.Forms.ListBox
    Friend WithEvents ButtonOptions As System.Windows.Forms.Button
    Friend WithEvents ButtonUserTool As System.Windows.Forms.Button
    Friend WithEvents LabelMessage As System.Windows.Forms.Label
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItemBrowse As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemCreateReports As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemOptions As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemExit As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmReportSelector))
        Me.GroupBoxReports = New System.Windows.Forms.GroupBox()
        Me.LabelMessage = New System.Windows.Forms.Label()
        Me.ListBoxReports = New System.Windows.Forms.ListBox()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.MenuItemCreateReports = New System.Windows.Forms.MenuItem()
        Me.MenuItemOptions = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuItemBrowse = New System.Windows.Forms.MenuItem()
        Me.MenuItemExit = New System.Windows.Forms.MenuItem()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOptions = New System.Windows.Forms.Button()
        Me.ButtonUserTool = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBoxReports.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxReports
        '
        Me.GroupBoxReports.Controls.Add(Me.LabelMessage)
        Me.GroupBoxReports.Controls.Add(Me.ListBoxReports)
        Me.GroupBoxReports.Controls.Add(Me.ProgressBar)
        resources.ApplyResources(Me.GroupBoxReports, "GroupBoxReports")
        Me.GroupBoxReports.Name = "GroupBoxReports"
        Me.GroupBoxReports.TabStop = False
        '
        'LabelMessage
        '
        resources.ApplyResources(Me.LabelMessage, "LabelMessage")
        Me.LabelMessage.Name = "LabelMessage"
        '
        'ListBoxReports
        '
        Me.ListBoxReports.ContextMenu = Me.ContextMenu1
        resources.ApplyResources(Me.ListBoxReports, "ListBoxReports")
        Me.ListBoxReports.Name = "ListBoxReports"
        Me.ListBoxReports.Sorted = True
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemCreateReports, Me.MenuItemOptions, Me.MenuItem2, Me.MenuItemBrowse, Me.MenuItemExit})
        '
        'MenuItemCreateReports
        '
        Me.MenuItemCreateReports.Index = 0
        resources.ApplyResources(Me.MenuItemCreateReports, "MenuItemCreateReports")
        '
        'MenuItemOptions
        '
        Me.MenuItemOptions.Index = 1
        resources.ApplyResources(Me.MenuItemOptions, "MenuItemOptions")
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        resources.ApplyResources(Me.MenuItem2, "MenuItem2")
        '
        'MenuItemBrowse
        '
        Me.MenuItemBrowse.Index = 3
        resources.ApplyResources(Me.MenuItemBrowse, "MenuItemBrowse")
        '
        'MenuItemExit
        '
        Me.MenuItemExit.Index = 4
        resources.ApplyResources(Me.MenuItemExit, "MenuItemExit")
        '
        'ProgressBar
        '
        resources.ApplyResources(Me.ProgressBar, "ProgressBar")
        Me.ProgressBar.Name = "ProgressBar"
        '
        'ButtonOK
        '
        resources.ApplyResources(Me.ButtonOK, "ButtonOK")
        Me.ButtonOK.Name = "ButtonOK"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.OK
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        '
        'ButtonOptions
        '
        resources.ApplyResources(Me.ButtonOptions, "ButtonOptions")
        Me.ButtonOptions.Name = "ButtonOptions"
        '
        'ButtonUserTool
        '
        resources.ApplyResources(Me.ButtonUserTool, "ButtonUserTool")
        Me.ButtonUserTool.Name = "ButtonUserTool"
        '
        'FrmReportSelector
        '
        Me.AcceptButton = Me.ButtonCancel
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.ButtonUserTool)
        Me.Controls.Add(Me.ButtonOptions)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.GroupBoxReports)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmReportSelector"
        Me.ShowInTaskbar = False
        Me.GroupBoxReports.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
