Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomizeAddin
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents RefreshTB As System.Windows.Forms.Button
    Public WithEvents MoveDown As System.Windows.Forms.Button
    Public WithEvents MoveUp As System.Windows.Forms.Button
	Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    Public WithEvents DeleteToolBar As System.Windows.Forms.Button
    Public WithEvents AddToolBar As System.Windows.Forms.Button
    Public WithEvents ToolBarChild As System.Windows.Forms.ComboBox
    Public WithEvents ComboMachineMode As System.Windows.Forms.ComboBox
    Public WithEvents ScondaryLbl As System.Windows.Forms.Label
    Public WithEvents MachineModeLbl As System.Windows.Forms.Label
    Public WithEvents PropertyFrame As System.Windows.Forms.GroupBox
    Public WithEvents AddinToolBar As System.Windows.Forms.ListBox
    Public WithEvents ESPRITToolBar As System.Windows.Forms.ListBox
    Public WithEvents CustomT As System.Windows.Forms.Label
    Public WithEvents AvailableToolESPRIT As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomizeAddin))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.RefreshTB = New System.Windows.Forms.Button()
        Me.MoveDown = New System.Windows.Forms.Button()
        Me.MoveUp = New System.Windows.Forms.Button()
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog()
        Me.DeleteToolBar = New System.Windows.Forms.Button()
        Me.AddToolBar = New System.Windows.Forms.Button()
        Me.PropertyFrame = New System.Windows.Forms.GroupBox()
        Me.ToolBarChild = New System.Windows.Forms.ComboBox()
        Me.ComboMachineMode = New System.Windows.Forms.ComboBox()
        Me.ScondaryLbl = New System.Windows.Forms.Label()
        Me.MachineModeLbl = New System.Windows.Forms.Label()
        Me.AddinToolBar = New System.Windows.Forms.ListBox()
        Me.ESPRITToolBar = New System.Windows.Forms.ListBox()
        Me.CustomT = New System.Windows.Forms.Label()
        Me.AvailableToolESPRIT = New System.Windows.Forms.Label()
        Me.IconeList = New System.Windows.Forms.ImageList(Me.components)
        Me.BmpPicture = New System.Windows.Forms.PictureBox()
        Me.FakeExit = New System.Windows.Forms.Button()
        Me.PropertyFrame.SuspendLayout()
        CType(Me.BmpPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RefreshTB
        '
        Me.RefreshTB.BackColor = System.Drawing.SystemColors.Control
        Me.RefreshTB.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.RefreshTB, "RefreshTB")
        Me.RefreshTB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RefreshTB.Name = "RefreshTB"
        Me.ToolTip1.SetToolTip(Me.RefreshTB, resources.GetString("RefreshTB.ToolTip"))
        Me.RefreshTB.UseVisualStyleBackColor = False
        '
        'MoveDown
        '
        Me.MoveDown.BackColor = System.Drawing.SystemColors.Control
        Me.MoveDown.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.MoveDown, "MoveDown")
        Me.MoveDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MoveDown.Name = "MoveDown"
        Me.MoveDown.UseVisualStyleBackColor = False
        '
        'MoveUp
        '
        Me.MoveUp.BackColor = System.Drawing.SystemColors.Control
        Me.MoveUp.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.MoveUp, "MoveUp")
        Me.MoveUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MoveUp.Name = "MoveUp"
        Me.MoveUp.UseVisualStyleBackColor = False
        '
        'DeleteToolBar
        '
        Me.DeleteToolBar.BackColor = System.Drawing.SystemColors.Control
        Me.DeleteToolBar.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.DeleteToolBar, "DeleteToolBar")
        Me.DeleteToolBar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DeleteToolBar.Name = "DeleteToolBar"
        Me.DeleteToolBar.UseVisualStyleBackColor = False
        '
        'AddToolBar
        '
        Me.AddToolBar.BackColor = System.Drawing.SystemColors.Control
        Me.AddToolBar.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.AddToolBar, "AddToolBar")
        Me.AddToolBar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddToolBar.Name = "AddToolBar"
        Me.AddToolBar.UseVisualStyleBackColor = False
        '
        'PropertyFrame
        '
        Me.PropertyFrame.BackColor = System.Drawing.SystemColors.Control
        Me.PropertyFrame.Controls.Add(Me.ToolBarChild)
        Me.PropertyFrame.Controls.Add(Me.ComboMachineMode)
        Me.PropertyFrame.Controls.Add(Me.ScondaryLbl)
        Me.PropertyFrame.Controls.Add(Me.MachineModeLbl)
        resources.ApplyResources(Me.PropertyFrame, "PropertyFrame")
        Me.PropertyFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PropertyFrame.Name = "PropertyFrame"
        Me.PropertyFrame.TabStop = False
        '
        'ToolBarChild
        '
        Me.ToolBarChild.BackColor = System.Drawing.SystemColors.Window
        Me.ToolBarChild.Cursor = System.Windows.Forms.Cursors.Default
        Me.ToolBarChild.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ToolBarChild, "ToolBarChild")
        Me.ToolBarChild.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ToolBarChild.Name = "ToolBarChild"
        '
        'ComboMachineMode
        '
        Me.ComboMachineMode.BackColor = System.Drawing.SystemColors.Window
        Me.ComboMachineMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboMachineMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboMachineMode, "ComboMachineMode")
        Me.ComboMachineMode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboMachineMode.Name = "ComboMachineMode"
        '
        'ScondaryLbl
        '
        Me.ScondaryLbl.BackColor = System.Drawing.SystemColors.Control
        Me.ScondaryLbl.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.ScondaryLbl, "ScondaryLbl")
        Me.ScondaryLbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ScondaryLbl.Name = "ScondaryLbl"
        '
        'MachineModeLbl
        '
        Me.MachineModeLbl.BackColor = System.Drawing.SystemColors.Control
        Me.MachineModeLbl.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.MachineModeLbl, "MachineModeLbl")
        Me.MachineModeLbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MachineModeLbl.Name = "MachineModeLbl"
        '
        'AddinToolBar
        '
        Me.AddinToolBar.BackColor = System.Drawing.SystemColors.Window
        Me.AddinToolBar.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.AddinToolBar, "AddinToolBar")
        Me.AddinToolBar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AddinToolBar.Name = "AddinToolBar"
        '
        'ESPRITToolBar
        '
        Me.ESPRITToolBar.BackColor = System.Drawing.SystemColors.Window
        Me.ESPRITToolBar.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.ESPRITToolBar, "ESPRITToolBar")
        Me.ESPRITToolBar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ESPRITToolBar.Name = "ESPRITToolBar"
        '
        'CustomT
        '
        Me.CustomT.BackColor = System.Drawing.SystemColors.Control
        Me.CustomT.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.CustomT, "CustomT")
        Me.CustomT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CustomT.Name = "CustomT"
        '
        'AvailableToolESPRIT
        '
        Me.AvailableToolESPRIT.BackColor = System.Drawing.SystemColors.Control
        Me.AvailableToolESPRIT.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.AvailableToolESPRIT, "AvailableToolESPRIT")
        Me.AvailableToolESPRIT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AvailableToolESPRIT.Name = "AvailableToolESPRIT"
        '
        'IconeList
        '
        Me.IconeList.ImageStream = CType(resources.GetObject("IconeList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IconeList.TransparentColor = System.Drawing.Color.Transparent
        Me.IconeList.Images.SetKeyName(0, "bmp1.bmp")
        Me.IconeList.Images.SetKeyName(1, "bmp2.bmp")
        Me.IconeList.Images.SetKeyName(2, "bmp3.bmp")
        Me.IconeList.Images.SetKeyName(3, "bmp4.bmp")
        Me.IconeList.Images.SetKeyName(4, "bmp5.bmp")
        Me.IconeList.Images.SetKeyName(5, "bmp6.bmp")
        Me.IconeList.Images.SetKeyName(6, "bmp7.bmp")
        Me.IconeList.Images.SetKeyName(7, "bmp8.bmp")
        Me.IconeList.Images.SetKeyName(8, "bmp9.bmp")
        Me.IconeList.Images.SetKeyName(9, "bmp10.bmp")
        Me.IconeList.Images.SetKeyName(10, "bmp11.bmp")
        Me.IconeList.Images.SetKeyName(11, "bmp12.bmp")
        Me.IconeList.Images.SetKeyName(12, "bmp13.bmp")
        Me.IconeList.Images.SetKeyName(13, "bmp14.bmp")
        Me.IconeList.Images.SetKeyName(14, "bmp15.bmp")
        Me.IconeList.Images.SetKeyName(15, "bmp16.bmp")
        Me.IconeList.Images.SetKeyName(16, "bmp17.bmp")
        Me.IconeList.Images.SetKeyName(17, "bmp18.bmp")
        Me.IconeList.Images.SetKeyName(18, "bmp19.bmp")
        Me.IconeList.Images.SetKeyName(19, "bmp20.bmp")
        Me.IconeList.Images.SetKeyName(20, "bmp21.bmp")
        Me.IconeList.Images.SetKeyName(21, "bmp22.bmp")
        Me.IconeList.Images.SetKeyName(22, "bmp23.bmp")
        Me.IconeList.Images.SetKeyName(23, "bmp24.bmp")
        Me.IconeList.Images.SetKeyName(24, "bmp25.bmp")
        Me.IconeList.Images.SetKeyName(25, "bmp26.bmp")
        Me.IconeList.Images.SetKeyName(26, "bmp27.bmp")
        Me.IconeList.Images.SetKeyName(27, "bmp28.bmp")
        Me.IconeList.Images.SetKeyName(28, "bmp29.bmp")
        '
        'BmpPicture
        '
        resources.ApplyResources(Me.BmpPicture, "BmpPicture")
        Me.BmpPicture.Name = "BmpPicture"
        Me.BmpPicture.TabStop = False
        '
        'FakeExit
        '
        Me.FakeExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.FakeExit, "FakeExit")
        Me.FakeExit.Name = "FakeExit"
        Me.FakeExit.UseVisualStyleBackColor = True
        '
        'CustomizeAddin
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.FakeExit
        Me.Controls.Add(Me.RefreshTB)
        Me.Controls.Add(Me.MoveDown)
        Me.Controls.Add(Me.MoveUp)
        Me.Controls.Add(Me.DeleteToolBar)
        Me.Controls.Add(Me.AddToolBar)
        Me.Controls.Add(Me.PropertyFrame)
        Me.Controls.Add(Me.AddinToolBar)
        Me.Controls.Add(Me.ESPRITToolBar)
        Me.Controls.Add(Me.BmpPicture)
        Me.Controls.Add(Me.CustomT)
        Me.Controls.Add(Me.AvailableToolESPRIT)
        Me.Controls.Add(Me.FakeExit)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CustomizeAddin"
        Me.PropertyFrame.ResumeLayout(False)
        CType(Me.BmpPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents IconeList As System.Windows.Forms.ImageList
    Public WithEvents BmpPicture As System.Windows.Forms.PictureBox
    Friend WithEvents FakeExit As System.Windows.Forms.Button
#End Region
End Class
