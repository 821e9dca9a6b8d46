''' <summary>
''' Dialog for one speed and feed data row. SpeedsFeedsUI binds the inch and metric boxes to the
''' row and copies the note in and out. Only the boxes of the unit being edited can be typed in;
''' with Neutral both sets can.
''' </summary>
Friend Class frmAddEditSpeedFeedData

    Friend Sub New(ByVal CalcStyle As UIManager.SpeedFeedCalculationStyle, ByVal Unit As UIManager.InputUnit)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        ' As in the speed and feed grid, a unit's boxes are closed only while the other unit is
        ' edited.
        Dim InchEnabled As Boolean = Unit <> UIManager.InputUnit.Metric
        Dim MetricEnabled As Boolean = Unit <> UIManager.InputUnit.Inch
        LabelInch.Enabled = InchEnabled
        TextBoxToolDiameter_Inch.Enabled = InchEnabled
        TextBoxCutDepth_Inch.Enabled = InchEnabled
        TextBoxSpeed_Inch.Enabled = InchEnabled
        TextBoxFeed_Inch.Enabled = InchEnabled
        LabelMetric.Enabled = MetricEnabled
        TextBoxToolDiameter_Metric.Enabled = MetricEnabled
        TextBoxCutDepth_Metric.Enabled = MetricEnabled
        TextBoxSpeed_Metric.Enabled = MetricEnabled
        TextBoxFeed_Metric.Enabled = MetricEnabled
    End Sub

    Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        UIManager.HTMLHelp.OpenHelpTopic(Me, "10516")
    End Sub

    ''' <summary>
    ''' On OK every box is validated, so that each binding writes its value back to the row before
    ''' the caller ends the edit (a box that still has the focus has not been validated yet).
    ''' </summary>
    Private Sub frmAddEditSpeedFeedData_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            Me.ValidateChildren()
        End If
    End Sub

End Class
