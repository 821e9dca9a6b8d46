Namespace TechControls
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class TechPageControl
        Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

        'Das UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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

        'Wird vom Windows Form Designer benötigt.
        Private components As System.ComponentModel.IContainer

        'Hinweis: Die folgende Prozedur ist für den Windows Form Designer erforderlich.
        'Das Bearbeiten ist mit dem Windows Form Designer möglich.  
        'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.TabControl = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
            Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
            Me.PanelControl = New BRIVORIO.TechEditor.TechControls.TabPageFlowPanel()
            CType(Me.TabControl, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TabControl.SuspendLayout()
            CType(Me.PanelControl, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'TabControl
            '
            Me.TabControl.Controls.Add(Me.UltraTabSharedControlsPage1)
            Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
            Me.TabControl.Location = New System.Drawing.Point(0, 0)
            Me.TabControl.Name = "TabControl"
            Me.TabControl.SharedControlsPage = Me.UltraTabSharedControlsPage1
            Me.TabControl.Size = New System.Drawing.Size(150, 150)
            Me.TabControl.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.SeparateTabs
            Me.TabControl.TabIndex = 0
            Me.TabControl.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.LeftTop
            Me.TabControl.TextOrientation = Infragistics.Win.UltraWinTabs.TextOrientation.VerticalLeftFacing
            Me.TabControl.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.VisualStudio2005
            Me.TabControl.Visible = False
            '
            'UltraTabSharedControlsPage1
            '
            Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(20, 1)
            Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
            Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(129, 148)
            '
            'PanelControl
            '
            Me.PanelControl.AutoSize = True
            Me.PanelControl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
            Me.PanelControl.BackColor = System.Drawing.Color.Transparent
            Me.PanelControl.Dock = System.Windows.Forms.DockStyle.Fill
            Me.PanelControl.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
            Me.PanelControl.Location = New System.Drawing.Point(0, 0)
            Me.PanelControl.Name = "PanelControl"
            Me.PanelControl.Padding = New System.Windows.Forms.Padding(5)
            Me.PanelControl.Size = New System.Drawing.Size(150, 150)
            Me.PanelControl.TabIndex = 0
            Me.PanelControl.Visible = False
            Me.PanelControl.WrapContents = False
            '
            'TechPageControl
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.Controls.Add(Me.TabControl)
            Me.Controls.Add(Me.PanelControl)
            Me.Name = "TechPageControl"
            CType(Me.TabControl, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TabControl.ResumeLayout(False)
            CType(Me.PanelControl, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' Gets or sets the value of UltraTabSharedControlsPage1.
        ''' </summary>
        Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage

        ''' <summary>
        ''' Gets or sets the value of TabControl.
        ''' </summary>
        Public WithEvents TabControl As Infragistics.Win.UltraWinTabControl.UltraTabControl

        ''' <summary>
        ''' Gets or sets the value of PanelControl.
        ''' </summary>
        Public WithEvents PanelControl As TabPageFlowPanel

#End Region 'Properties

    End Class
End Namespace
