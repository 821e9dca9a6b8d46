<System.Runtime.InteropServices.ComVisible(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainThreadDatabaseForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainThreadDatabaseForm))
        Me.GroupBoxDatabases = New System.Windows.Forms.GroupBox()
        Me.ButtonReset = New System.Windows.Forms.Button()
        Me.ComboBoxDatabases = New BRIVORIO.ThreadDatabase.StretchCombo()
        Me.GroupBoxThreads = New System.Windows.Forms.GroupBox()
        Me.DataGridViewThreads = New System.Windows.Forms.DataGridView()
        Me.ComboBoxThreads = New BRIVORIO.ThreadDatabase.StretchCombo()
        Me.ButtonFilterThreads = New System.Windows.Forms.Button()
        Me.ImageListThreadDatabase = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonAddEditThreads = New System.Windows.Forms.Button()
        Me.LabelThreadFormTable = New System.Windows.Forms.Label()
        Me.GroupBoxAllowances = New System.Windows.Forms.GroupBox()
        Me.ComboBoxAllowances = New BRIVORIO.ThreadDatabase.StretchCombo()
        Me.DataGridViewAllowances = New System.Windows.Forms.DataGridView()
        Me.ButtonFilterAllowances = New System.Windows.Forms.Button()
        Me.ButtonAddEditAllowances = New System.Windows.Forms.Button()
        Me.LabeAllowanceTable = New System.Windows.Forms.Label()
        Me.ButtonImport = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ToolTipThreadDatabase = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelTasks = New System.Windows.Forms.Panel()
        Me.GroupBoxDatabases.SuspendLayout()
        Me.GroupBoxThreads.SuspendLayout()
        CType(Me.DataGridViewThreads, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxAllowances.SuspendLayout()
        CType(Me.DataGridViewAllowances, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTasks.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxDatabases
        '
        resources.ApplyResources(Me.GroupBoxDatabases, "GroupBoxDatabases")
        Me.GroupBoxDatabases.Controls.Add(Me.ButtonReset)
        Me.GroupBoxDatabases.Controls.Add(Me.ComboBoxDatabases)
        Me.GroupBoxDatabases.Name = "GroupBoxDatabases"
        Me.GroupBoxDatabases.TabStop = False
        '
        'ButtonReset
        '
        resources.ApplyResources(Me.ButtonReset, "ButtonReset")
        Me.ButtonReset.Name = "ButtonReset"
        Me.ButtonReset.UseVisualStyleBackColor = True
        '
        'ComboBoxDatabases
        '
        resources.ApplyResources(Me.ComboBoxDatabases, "ComboBoxDatabases")
        Me.ComboBoxDatabases.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxDatabases.FormattingEnabled = True
        Me.ComboBoxDatabases.Items.AddRange(New Object() {resources.GetString("ComboBoxDatabases.Items"), resources.GetString("ComboBoxDatabases.Items1")})
        Me.ComboBoxDatabases.Name = "ComboBoxDatabases"
        '
        'GroupBoxThreads
        '
        resources.ApplyResources(Me.GroupBoxThreads, "GroupBoxThreads")
        Me.GroupBoxThreads.Controls.Add(Me.DataGridViewThreads)
        Me.GroupBoxThreads.Controls.Add(Me.ComboBoxThreads)
        Me.GroupBoxThreads.Controls.Add(Me.ButtonFilterThreads)
        Me.GroupBoxThreads.Controls.Add(Me.ButtonAddEditThreads)
        Me.GroupBoxThreads.Controls.Add(Me.LabelThreadFormTable)
        Me.GroupBoxThreads.Name = "GroupBoxThreads"
        Me.GroupBoxThreads.TabStop = False
        '
        'DataGridViewThreads
        '
        Me.DataGridViewThreads.AllowUserToAddRows = False
        Me.DataGridViewThreads.AllowUserToDeleteRows = False
        Me.DataGridViewThreads.AllowUserToResizeColumns = False
        Me.DataGridViewThreads.AllowUserToResizeRows = False
        resources.ApplyResources(Me.DataGridViewThreads, "DataGridViewThreads")
        Me.DataGridViewThreads.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewThreads.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridViewThreads.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.DataGridViewThreads.MultiSelect = False
        Me.DataGridViewThreads.Name = "DataGridViewThreads"
        Me.DataGridViewThreads.ReadOnly = True
        Me.DataGridViewThreads.RowHeadersVisible = False
        Me.DataGridViewThreads.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
        Me.DataGridViewThreads.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'ComboBoxThreads
        '
        resources.ApplyResources(Me.ComboBoxThreads, "ComboBoxThreads")
        Me.ComboBoxThreads.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxThreads.FormattingEnabled = True
        Me.ComboBoxThreads.Name = "ComboBoxThreads"
        '
        'ButtonFilterThreads
        '
        resources.ApplyResources(Me.ButtonFilterThreads, "ButtonFilterThreads")
        Me.ButtonFilterThreads.ImageList = Me.ImageListThreadDatabase
        Me.ButtonFilterThreads.Name = "ButtonFilterThreads"
        Me.ButtonFilterThreads.UseVisualStyleBackColor = True
        '
        'ImageListThreadDatabase
        '
        Me.ImageListThreadDatabase.ImageStream = CType(resources.GetObject("ImageListThreadDatabase.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListThreadDatabase.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListThreadDatabase.Images.SetKeyName(0, "Delete.ico")
        Me.ImageListThreadDatabase.Images.SetKeyName(1, "BRIVORIO.ico")
        Me.ImageListThreadDatabase.Images.SetKeyName(2, "Filter.ico")
        Me.ImageListThreadDatabase.Images.SetKeyName(3, "FilterNo.ico")
        Me.ImageListThreadDatabase.Images.SetKeyName(4, "HammerWrench1.ico")
        Me.ImageListThreadDatabase.Images.SetKeyName(5, "HammerWrench.ico")
        '
        'ButtonAddEditThreads
        '
        resources.ApplyResources(Me.ButtonAddEditThreads, "ButtonAddEditThreads")
        Me.ButtonAddEditThreads.ImageList = Me.ImageListThreadDatabase
        Me.ButtonAddEditThreads.Name = "ButtonAddEditThreads"
        Me.ButtonAddEditThreads.UseVisualStyleBackColor = True
        '
        'LabelThreadFormTable
        '
        resources.ApplyResources(Me.LabelThreadFormTable, "LabelThreadFormTable")
        Me.LabelThreadFormTable.Name = "LabelThreadFormTable"
        '
        'GroupBoxAllowances
        '
        resources.ApplyResources(Me.GroupBoxAllowances, "GroupBoxAllowances")
        Me.GroupBoxAllowances.Controls.Add(Me.ComboBoxAllowances)
        Me.GroupBoxAllowances.Controls.Add(Me.DataGridViewAllowances)
        Me.GroupBoxAllowances.Controls.Add(Me.ButtonFilterAllowances)
        Me.GroupBoxAllowances.Controls.Add(Me.ButtonAddEditAllowances)
        Me.GroupBoxAllowances.Controls.Add(Me.LabeAllowanceTable)
        Me.GroupBoxAllowances.Name = "GroupBoxAllowances"
        Me.GroupBoxAllowances.TabStop = False
        '
        'ComboBoxAllowances
        '
        resources.ApplyResources(Me.ComboBoxAllowances, "ComboBoxAllowances")
        Me.ComboBoxAllowances.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxAllowances.FormattingEnabled = True
        Me.ComboBoxAllowances.Name = "ComboBoxAllowances"
        '
        'DataGridViewAllowances
        '
        Me.DataGridViewAllowances.AllowUserToAddRows = False
        Me.DataGridViewAllowances.AllowUserToDeleteRows = False
        Me.DataGridViewAllowances.AllowUserToResizeColumns = False
        Me.DataGridViewAllowances.AllowUserToResizeRows = False
        resources.ApplyResources(Me.DataGridViewAllowances, "DataGridViewAllowances")
        Me.DataGridViewAllowances.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewAllowances.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridViewAllowances.MultiSelect = False
        Me.DataGridViewAllowances.Name = "DataGridViewAllowances"
        Me.DataGridViewAllowances.ReadOnly = True
        Me.DataGridViewAllowances.RowHeadersVisible = False
        Me.DataGridViewAllowances.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
        Me.DataGridViewAllowances.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'ButtonFilterAllowances
        '
        resources.ApplyResources(Me.ButtonFilterAllowances, "ButtonFilterAllowances")
        Me.ButtonFilterAllowances.ImageList = Me.ImageListThreadDatabase
        Me.ButtonFilterAllowances.Name = "ButtonFilterAllowances"
        Me.ButtonFilterAllowances.UseVisualStyleBackColor = True
        '
        'ButtonAddEditAllowances
        '
        resources.ApplyResources(Me.ButtonAddEditAllowances, "ButtonAddEditAllowances")
        Me.ButtonAddEditAllowances.ImageList = Me.ImageListThreadDatabase
        Me.ButtonAddEditAllowances.Name = "ButtonAddEditAllowances"
        Me.ButtonAddEditAllowances.UseVisualStyleBackColor = True
        '
        'LabeAllowanceTable
        '
        resources.ApplyResources(Me.LabeAllowanceTable, "LabeAllowanceTable")
        Me.LabeAllowanceTable.Name = "LabeAllowanceTable"
        '
        'ButtonImport
        '
        resources.ApplyResources(Me.ButtonImport, "ButtonImport")
        Me.ButtonImport.Name = "ButtonImport"
        Me.ButtonImport.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'PanelTasks
        '
        resources.ApplyResources(Me.PanelTasks, "PanelTasks")
        Me.PanelTasks.Controls.Add(Me.GroupBoxDatabases)
        Me.PanelTasks.Controls.Add(Me.GroupBoxThreads)
        Me.PanelTasks.Controls.Add(Me.GroupBoxAllowances)
        Me.PanelTasks.Name = "PanelTasks"
        '
        'MainThreadDatabaseForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelTasks)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonImport)
        Me.MaximizeBox = False
        Me.Name = "MainThreadDatabaseForm"
        Me.GroupBoxDatabases.ResumeLayout(False)
        Me.GroupBoxThreads.ResumeLayout(False)
        Me.GroupBoxThreads.PerformLayout()
        CType(Me.DataGridViewThreads, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxAllowances.ResumeLayout(False)
        Me.GroupBoxAllowances.PerformLayout()
        CType(Me.DataGridViewAllowances, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTasks.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBoxDatabases As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonReset As System.Windows.Forms.Button
    Friend WithEvents ComboBoxDatabases As BRIVORIO.ThreadDatabase.StretchCombo
    Friend WithEvents GroupBoxThreads As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonFilterThreads As System.Windows.Forms.Button
    Friend WithEvents ButtonAddEditThreads As System.Windows.Forms.Button
    Friend WithEvents LabelThreadFormTable As System.Windows.Forms.Label
    Friend WithEvents GroupBoxAllowances As System.Windows.Forms.GroupBox
    Friend WithEvents LabeAllowanceTable As System.Windows.Forms.Label
    Friend WithEvents ButtonFilterAllowances As System.Windows.Forms.Button
    Friend WithEvents ButtonAddEditAllowances As System.Windows.Forms.Button
    Friend WithEvents ButtonImport As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ComboBoxThreads As BRIVORIO.ThreadDatabase.StretchCombo
    Friend WithEvents DataGridViewThreads As System.Windows.Forms.DataGridView
    Friend WithEvents ComboBoxAllowances As BRIVORIO.ThreadDatabase.StretchCombo
    Friend WithEvents DataGridViewAllowances As System.Windows.Forms.DataGridView
    Friend WithEvents ToolTipThreadDatabase As System.Windows.Forms.ToolTip
    Friend WithEvents PanelTasks As System.Windows.Forms.Panel

    Friend WithEvents ImageListThreadDatabase As System.Windows.Forms.ImageList
End Class
