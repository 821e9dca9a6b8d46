<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class qtdNewVision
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(qtdNewVision))
        Me.lblVariocutVal = New System.Windows.Forms.Label()
        Me.lblTaperAngleVal = New System.Windows.Forms.Label()
        Me.lblTechnologyPriorityVal = New System.Windows.Forms.Label()
        Me.lblToleranceVal = New System.Windows.Forms.Label()
        Me.lblPieceHeightVal = New System.Windows.Forms.Label()
        Me.lblVariocut = New System.Windows.Forms.Label()
        Me.lblTaperAngle = New System.Windows.Forms.Label()
        Me.lblTechnologyPriority = New System.Windows.Forms.Label()
        Me.lblTolerance = New System.Windows.Forms.Label()
        Me.lblPieceHeight = New System.Windows.Forms.Label()
        Me.lblSandBlastVal = New System.Windows.Forms.Label()
        Me.lblSandBlast = New System.Windows.Forms.Label()
        Me.lblNozzleTypeVal = New System.Windows.Forms.Label()
        Me.lblNozzleType = New System.Windows.Forms.Label()
        Me.lblFormToleranceVal = New System.Windows.Forms.Label()
        Me.lblFormTolerance = New System.Windows.Forms.Label()
        Me.lblWireName2Val = New System.Windows.Forms.Label()
        Me.lblWireName2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblVariocutVal
        '
        resources.ApplyResources(Me.lblVariocutVal, "lblVariocutVal")
        Me.lblVariocutVal.Name = "lblVariocutVal"
        '
        'lblTaperAngleVal
        '
        resources.ApplyResources(Me.lblTaperAngleVal, "lblTaperAngleVal")
        Me.lblTaperAngleVal.Name = "lblTaperAngleVal"
        '
        'lblTechnologyPriorityVal
        '
        resources.ApplyResources(Me.lblTechnologyPriorityVal, "lblTechnologyPriorityVal")
        Me.lblTechnologyPriorityVal.Name = "lblTechnologyPriorityVal"
        '
        'lblToleranceVal
        '
        resources.ApplyResources(Me.lblToleranceVal, "lblToleranceVal")
        Me.lblToleranceVal.Name = "lblToleranceVal"
        '
        'lblPieceHeightVal
        '
        resources.ApplyResources(Me.lblPieceHeightVal, "lblPieceHeightVal")
        Me.lblPieceHeightVal.Name = "lblPieceHeightVal"
        '
        'lblVariocut
        '
        resources.ApplyResources(Me.lblVariocut, "lblVariocut")
        Me.lblVariocut.Name = "lblVariocut"
        '
        'lblTaperAngle
        '
        resources.ApplyResources(Me.lblTaperAngle, "lblTaperAngle")
        Me.lblTaperAngle.Name = "lblTaperAngle"
        '
        'lblTechnologyPriority
        '
        resources.ApplyResources(Me.lblTechnologyPriority, "lblTechnologyPriority")
        Me.lblTechnologyPriority.Name = "lblTechnologyPriority"
        '
        'lblTolerance
        '
        resources.ApplyResources(Me.lblTolerance, "lblTolerance")
        Me.lblTolerance.Name = "lblTolerance"
        '
        'lblPieceHeight
        '
        resources.ApplyResources(Me.lblPieceHeight, "lblPieceHeight")
        Me.lblPieceHeight.Name = "lblPieceHeight"
        '
        'lblSandBlastVal
        '
        resources.ApplyResources(Me.lblSandBlastVal, "lblSandBlastVal")
        Me.lblSandBlastVal.Name = "lblSandBlastVal"
        '
        'lblSandBlast
        '
        resources.ApplyResources(Me.lblSandBlast, "lblSandBlast")
        Me.lblSandBlast.Name = "lblSandBlast"
        '
        'lblNozzleTypeVal
        '
        resources.ApplyResources(Me.lblNozzleTypeVal, "lblNozzleTypeVal")
        Me.lblNozzleTypeVal.Name = "lblNozzleTypeVal"
        '
        'lblNozzleType
        '
        resources.ApplyResources(Me.lblNozzleType, "lblNozzleType")
        Me.lblNozzleType.Name = "lblNozzleType"
        '
        'lblFormToleranceVal
        '
        resources.ApplyResources(Me.lblFormToleranceVal, "lblFormToleranceVal")
        Me.lblFormToleranceVal.Name = "lblFormToleranceVal"
        '
        'lblFormTolerance
        '
        resources.ApplyResources(Me.lblFormTolerance, "lblFormTolerance")
        Me.lblFormTolerance.Name = "lblFormTolerance"
        '
        'lblWireName2Val
        '
        resources.ApplyResources(Me.lblWireName2Val, "lblWireName2Val")
        Me.lblWireName2Val.Name = "lblWireName2Val"
        '
        'lblWireName2
        '
        resources.ApplyResources(Me.lblWireName2, "lblWireName2")
        Me.lblWireName2.Name = "lblWireName2"
        '
        'qtdNewVision
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblWireName2Val)
        Me.Controls.Add(Me.lblWireName2)
        Me.Controls.Add(Me.lblFormToleranceVal)
        Me.Controls.Add(Me.lblFormTolerance)
        Me.Controls.Add(Me.lblNozzleTypeVal)
        Me.Controls.Add(Me.lblNozzleType)
        Me.Controls.Add(Me.lblSandBlastVal)
        Me.Controls.Add(Me.lblSandBlast)
        Me.Controls.Add(Me.lblVariocutVal)
        Me.Controls.Add(Me.lblTaperAngleVal)
        Me.Controls.Add(Me.lblTechnologyPriorityVal)
        Me.Controls.Add(Me.lblToleranceVal)
        Me.Controls.Add(Me.lblPieceHeightVal)
        Me.Controls.Add(Me.lblVariocut)
        Me.Controls.Add(Me.lblTaperAngle)
        Me.Controls.Add(Me.lblTechnologyPriority)
        Me.Controls.Add(Me.lblTolerance)
        Me.Controls.Add(Me.lblPieceHeight)
        Me.Name = "qtdNewVision"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblVariocutVal As System.Windows.Forms.Label
    Friend WithEvents lblTaperAngleVal As System.Windows.Forms.Label
    Friend WithEvents lblTechnologyPriorityVal As System.Windows.Forms.Label
    Friend WithEvents lblToleranceVal As System.Windows.Forms.Label
    Friend WithEvents lblPieceHeightVal As System.Windows.Forms.Label
    Friend WithEvents lblVariocut As System.Windows.Forms.Label
    Friend WithEvents lblTaperAngle As System.Windows.Forms.Label
    Friend WithEvents lblTechnologyPriority As System.Windows.Forms.Label
    Friend WithEvents lblTolerance As System.Windows.Forms.Label
    Friend WithEvents lblPieceHeight As System.Windows.Forms.Label
    Friend WithEvents lblSandBlastVal As System.Windows.Forms.Label
    Friend WithEvents lblSandBlast As System.Windows.Forms.Label
    Friend WithEvents lblNozzleTypeVal As System.Windows.Forms.Label
    Friend WithEvents lblNozzleType As System.Windows.Forms.Label
    Friend WithEvents lblFormToleranceVal As System.Windows.Forms.Label
    Friend WithEvents lblFormTolerance As System.Windows.Forms.Label
    Friend WithEvents lblWireName2Val As System.Windows.Forms.Label
    Friend WithEvents lblWireName2 As System.Windows.Forms.Label

End Class
