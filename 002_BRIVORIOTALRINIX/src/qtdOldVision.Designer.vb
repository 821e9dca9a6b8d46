<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class qtdOldVision
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(qtdOldVision))
        Me.lblRa = New System.Windows.Forms.Label()
        Me.lblTkm = New System.Windows.Forms.Label()
        Me.lblTe = New System.Windows.Forms.Label()
        Me.lblHighSpeed = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblRaVal = New System.Windows.Forms.Label()
        Me.lblTkmVal = New System.Windows.Forms.Label()
        Me.lblTeVal = New System.Windows.Forms.Label()
        Me.lblHighSpeedVal = New System.Windows.Forms.Label()
        Me.lblHighQualityVal = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblRa
        '
        resources.ApplyResources(Me.lblRa, "lblRa")
        Me.lblRa.Name = "lblRa"
        '
        'lblTkm
        '
        resources.ApplyResources(Me.lblTkm, "lblTkm")
        Me.lblTkm.Name = "lblTkm"
        '
        'lblTe
        '
        resources.ApplyResources(Me.lblTe, "lblTe")
        Me.lblTe.Name = "lblTe"
        '
        'lblHighSpeed
        '
        resources.ApplyResources(Me.lblHighSpeed, "lblHighSpeed")
        Me.lblHighSpeed.Name = "lblHighSpeed"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'lblRaVal
        '
        resources.ApplyResources(Me.lblRaVal, "lblRaVal")
        Me.lblRaVal.Name = "lblRaVal"
        '
        'lblTkmVal
        '
        resources.ApplyResources(Me.lblTkmVal, "lblTkmVal")
        Me.lblTkmVal.Name = "lblTkmVal"
        '
        'lblTeVal
        '
        resources.ApplyResources(Me.lblTeVal, "lblTeVal")
        Me.lblTeVal.Name = "lblTeVal"
        '
        'lblHighSpeedVal
        '
        resources.ApplyResources(Me.lblHighSpeedVal, "lblHighSpeedVal")
        Me.lblHighSpeedVal.Name = "lblHighSpeedVal"
        '
        'lblHighQualityVal
        '
        resources.ApplyResources(Me.lblHighQualityVal, "lblHighQualityVal")
        Me.lblHighQualityVal.Name = "lblHighQualityVal"
        '
        'qtdOldVision
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblHighQualityVal)
        Me.Controls.Add(Me.lblHighSpeedVal)
        Me.Controls.Add(Me.lblTeVal)
        Me.Controls.Add(Me.lblTkmVal)
        Me.Controls.Add(Me.lblRaVal)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblHighSpeed)
        Me.Controls.Add(Me.lblTe)
        Me.Controls.Add(Me.lblTkm)
        Me.Controls.Add(Me.lblRa)
        Me.Name = "qtdOldVision"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblRa As System.Windows.Forms.Label
    Friend WithEvents lblTkm As System.Windows.Forms.Label
    Friend WithEvents lblTe As System.Windows.Forms.Label
    Friend WithEvents lblHighSpeed As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblRaVal As System.Windows.Forms.Label
    Friend WithEvents lblTkmVal As System.Windows.Forms.Label
    Friend WithEvents lblTeVal As System.Windows.Forms.Label
    Friend WithEvents lblHighSpeedVal As System.Windows.Forms.Label
    Friend WithEvents lblHighQualityVal As System.Windows.Forms.Label

End Class
