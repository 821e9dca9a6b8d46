' Lets the user set the cut depth of each rough pass of a thread, for up to 20 passes, in a grid
' bound to the Passes list. At construction, the parameter set is seeded or copied, and
' FillDataTable builds 20 ThreadPass rows in one of two ways: spread evenly, or reloaded from
' stored per-pass depths. The pass-count combo filters the grid to the active passes. Each cell
' edit goes through UpdateThreadPasses, which keeps the depths ordered by pass. OK copies the
' depths back into mTsdParams, fills OutputValues and raises ValueProvided.
Option Explicit On
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Partial Public Class MainForm

    ''' <summary>
    ''' Raised only after OutputValues has been filled, so listeners can read the array in their
    ''' handler.
    ''' </summary>
    Public Event ValueProvided()
    ''' <summary>
    ''' UpdateParam in this class handles this event, so raising it also writes the value into
    ''' mTsdParams before outside listeners run.
    ''' </summary>
    Public Event ParamsTableModified(ByVal et As ThreadSpecifyDepthEnum.Entity, ByVal val As Double)
    Public Event ExpertSystemLaunch()

    ''' <summary>
    ''' Parameter set keyed by entity; entities 1 through 20 hold the depth of passes 1 through 20,
    ''' as ReloadDepths reads them and OnExpertSystemLaunch writes them.
    ''' </summary>
    Public mTsdParams As ThreadSpecifyDepthParams
    Private Sub MainForm_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress
        'allow the user to press Escape to close the form
        If e.KeyChar = Convert.ToChar(Keys.Escape) Then Me.Close()
    End Sub
    ''' <summary>
    ''' False while the constructors run, so grid and combo events raised during setup skip
    ''' UpdateLastCut and the edit handling.
    ''' </summary>
    Public DataLoaded As Boolean
    Public lastCorrectValue As Double
    Public Sub UpdateParam(ByVal eT As ThreadSpecifyDepthEnum.Entity, ByVal val As Double) Handles Me.ParamsTableModified
        mTsdParams(eT) = val
    End Sub
    ''' <summary>
    ''' Seeds a single rough pass, then zeroes entities 1 to 23.
    ''' </summary>
    Private Sub InitParams()
        mTsdParams = New ThreadSpecifyDepthParams
        mTsdParams(ThreadSpecifyDepthEnum.Entity.NumberOfRoughPasses) = 1
        For i = 1 To 23
            mTsdParams(CType(i, ThreadSpecifyDepthEnum.Entity)) = 0
        Next
    End Sub
    Public Sub New()
        DataLoaded = False
        lastCorrectValue = 0
        InitializeComponent()
        InitParams()
        FillDataTable()
        dgvThreadDepths.DataSource = Passes
        InitCombo()
        DataLoaded = True
        SetDatagridHeaderText()
    End Sub
    ''' <summary>
    ''' Copies entities 0 to 23 one by one into a new parameter set, so edits on this form do not
    ''' reach tsdp.
    ''' </summary>
    Public Sub New(ByVal tsdp As ThreadSpecifyDepthParams)
        DataLoaded = False
        lastCorrectValue = 0
        InitializeComponent()
        mTsdParams = New ThreadSpecifyDepthParams
        Dim dVal As Double
        For i = 0 To 23
            dVal = CDbl(tsdp(CType(i, ThreadSpecifyDepthEnum.Entity)))
            mTsdParams(CType(i, ThreadSpecifyDepthEnum.Entity)) = dVal
        Next
        FillDataTable()
        dgvThreadDepths.DataSource = Passes

        InitCombo()
        DataLoaded = True
        SetDatagridHeaderText()
    End Sub
    ''' <summary>
    ''' Builds 20 rows with evenly spaced depths, dividing by numPasses. For example, total 1.0,
    ''' first cut 0.2 and 4 passes give an increment of 0.2 and depths 0.2, 0.4, 0.6, then 1.0 for
    ''' pass 4 and every later pass. The closing UpdateThreadPasses call recomputes pass 4's
    ''' increment as 0.4.
    ''' </summary>
    Private Sub InitializeDepths(ByVal numPasses As Integer)
        Passes.Clear()
        Dim totalDepth As Double
        Dim firstDepthOfCut As Double = CDbl(mTsdParams(ThreadSpecifyDepthEnum.Entity.FirstDepthOfCut))
        Dim IncrementalDepth As Double
        totalDepth = CDbl(mTsdParams(ThreadSpecifyDepthEnum.Entity.TotalDepth))

        IncrementalDepth = (totalDepth - firstDepthOfCut) / numPasses

        For i = 1 To 20 'max of 20 passes
            If i = 1 Then
                Dim tp As ThreadPass = New ThreadPass(i, firstDepthOfCut, firstDepthOfCut, totalDepth)
                Passes.Add(tp)
            ElseIf i < numPasses Then
                ' Passes.Item(i - 2) is the row just added for pass i - 1, so each depth builds on
                ' the previous one.
                Dim tp As ThreadPass = New ThreadPass(i, IncrementalDepth + Passes.Item(i - 2).Depth, IncrementalDepth, totalDepth)
                Passes.Add(tp)
            Else
                Dim tp As ThreadPass = New ThreadPass(i, totalDepth, IncrementalDepth, totalDepth)
                Passes.Add(tp)
            End If
        Next
        UpdateThreadPasses(Passes.Item(numPasses - 1))
    End Sub
    ''' <summary>
    ''' Rebuilds the 20 rows from the stored depths. Pass 1 takes FirstDepthOfCut rather than entity
    ''' 1, and passes beyond numPasses are set to the total depth. Each increment is entity i minus
    ''' entity i - 1.
    ''' </summary>
    Private Sub ReloadDepths(ByVal numPasses As Integer)
        Passes.Clear()
        Dim totalDepth As Double
        Dim firstDepthOfCut As Double = CDbl(mTsdParams(ThreadSpecifyDepthEnum.Entity.FirstDepthOfCut))
        Dim IncrementalDepth As Double
        totalDepth = CDbl(mTsdParams(ThreadSpecifyDepthEnum.Entity.TotalDepth))

        For i = 1 To 20 'max of 20 passes
            If i = 1 Then
                Dim tp As ThreadPass = New ThreadPass(i, firstDepthOfCut, firstDepthOfCut, totalDepth)
                Passes.Add(tp)
            ElseIf i <= numPasses Then
                IncrementalDepth = CDbl(mTsdParams(CType(i, ThreadSpecifyDepthEnum.Entity)) - mTsdParams(CType(i - 1, ThreadSpecifyDepthEnum.Entity)))
                Dim tp As ThreadPass = New ThreadPass(i, CDbl(mTsdParams(CType(i, ThreadSpecifyDepthEnum.Entity))), IncrementalDepth, totalDepth)
                Passes.Add(tp)
            Else
                IncrementalDepth = CDbl(mTsdParams(CType(i, ThreadSpecifyDepthEnum.Entity)) - mTsdParams(CType(i - 1, ThreadSpecifyDepthEnum.Entity)))
                Dim tp As ThreadPass = New ThreadPass(i, totalDepth, IncrementalDepth, totalDepth)
                Passes.Add(tp)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Leaves Passes empty when the total depth is zero or the pass count is outside 1 to 20. The
    ''' FirstLaunch flag is cleared after the first even spread, so later loads reuse the stored
    ''' depths.
    ''' </summary>
    Private Sub FillDataTable()
        Dim numPasses As Integer = CInt(mTsdParams(ThreadSpecifyDepthEnum.Entity.NumberOfRoughPasses))
        If mTsdParams(ThreadSpecifyDepthEnum.Entity.TotalDepth) <> 0 AndAlso numPasses > 0 AndAlso numPasses < 21 Then
            If mTsdParams(ThreadSpecifyDepthEnum.Entity.FirstLaunch) = 1 Then
                InitializeDepths(numPasses)
                mTsdParams(ThreadSpecifyDepthEnum.Entity.FirstLaunch) = 0
            Else
                ReloadDepths(numPasses)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the live parameter object, not a copy, so callers that change it change this form's
    ''' parameters.
    ''' </summary>
    Public Function InputParams() As ThreadSpecifyDepthParams
        Dim output As New ThreadSpecifyDepthParams
        If mTsdParams IsNot Nothing Then
            output = mTsdParams
        End If
        Return output
    End Function
    Public OutputValues() As Double
    Private Sub OnExpertSystemLaunch() Handles Me.ExpertSystemLaunch
        ' Writes the depth of every row, including rows hidden by the pass filter, into entities 1
        ' onward.
        For i = 1 To Passes.Count
            mTsdParams(CType(i, ThreadSpecifyDepthEnum.Entity)) = Passes.Item(i - 1).Depth
        Next
        ' ReDim takes an upper bound, so the array has Count + 1 slots. The loop below needs Count
        ' to be at least 23.
        ReDim OutputValues(mTsdParams.Count)
        For i = 0 To 23
            OutputValues(i) = CDbl(mTsdParams(CType(i, ThreadSpecifyDepthEnum.Entity)))
        Next
        ' Slot 21 is then overwritten with the Pass1 entry.
        OutputValues(21) = CDbl(mTsdParams(ThreadSpecifyDepthEnum.Entity.Pass1))
        RaiseEvent ValueProvided()
    End Sub
    ''' <summary>
    ''' Clamps the stored pass count into 1 to 20 for the selection. Because DataLoaded is still
    ''' False, a SelectedIndexChanged raised here sets the grid filter and
    ''' CurrentNumberOfRoughPasses but skips UpdateLastCut.
    ''' </summary>
    Private Sub InitCombo()
        ComboBoxPassNumber.Items.Clear()
        For i As Integer = 1 To 20 'Max 20 passes
            ComboBoxPassNumber.Items.Add(i)
        Next
        Dim intMNORP As Integer 'initial Max Number Of RoughPasses
        intMNORP = CInt(mTsdParams(ThreadSpecifyDepthEnum.Entity.NumberOfRoughPasses))
        If intMNORP < 1 Then
            ComboBoxPassNumber.SelectedIndex = 0
        ElseIf intMNORP > 20 Then
            ComboBoxPassNumber.SelectedIndex = 19
        Else
            ComboBoxPassNumber.SelectedIndex = CInt(mTsdParams(ThreadSpecifyDepthEnum.Entity.NumberOfRoughPasses) - 1)
        End If
    End Sub

    ''' <summary>
    ''' On a cell data error, puts lastCorrectValue back into the failing cell.
    ''' </summary>
    Private Sub SetGridColFormat(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs)
        dgvThreadDepths.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = lastCorrectValue
    End Sub
    Private Sub SetDatagridHeaderText()
        With dgvThreadDepths
            .DisplayLayout.Bands(0).Columns("PassNumber").Header.Caption = My.Resources.PassNumber
            .DisplayLayout.Bands(0).Columns("Depth").Header.Caption = My.Resources.Depth
            .DisplayLayout.Bands(0).Columns("IncrementalDepth").Header.Caption = My.Resources.IncrementalDepth
            .DisplayLayout.Bands(0).Columns("DepthPercentage").Header.Caption = My.Resources.DepthPercentage
        End With
    End Sub
    Public WithEvents mainDt As DataTable
    Private Sub ComboBoxPassNumber_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxPassNumber.SelectedIndexChanged
        Dim cf As ColumnFilter

        ' CurrentNumberOfRoughPasses starts at 0, so the first selection of index 0 is not
        ' skipped.
        If ComboBoxPassNumber.SelectedIndex = CurrentNumberOfRoughPasses - 1 Then Exit Sub
        Dim initNumOfRoughPasses As Integer = CInt(mTsdParams(ThreadSpecifyDepthEnum.Entity.NumberOfRoughPasses))
        CurrentNumberOfRoughPasses = ComboBoxPassNumber.SelectedIndex + 1
        ' Raises the event only when the count really changes. Through UpdateParam, this also
        ' stores the new count.
        If initNumOfRoughPasses <> CurrentNumberOfRoughPasses Then
            RaiseEvent ParamsTableModified(ThreadSpecifyDepthEnum.Entity.NumberOfRoughPasses, CurrentNumberOfRoughPasses)
        End If
        dgvThreadDepths.DisplayLayout.Bands(0).ColumnFilters.ClearAllFilters()
        cf = dgvThreadDepths.DisplayLayout.Bands(0).ColumnFilters.Item("PassNumber")
        ' Rows past the chosen count stay in Passes but are hidden by this filter.
        cf.FilterConditions.Add(New FilterCondition(FilterComparisionOperator.LessThanOrEqualTo, CurrentNumberOfRoughPasses))
        If DataLoaded Then
            UpdateLastCut()
        End If
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Raised before DialogResult is set, so OutputValues is ready when the dialog closes.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        RaiseEvent ExpertSystemLaunch()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub dgvThreadDepths_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgvThreadDepths.InitializeLayout
        dgvThreadDepths.DisplayLayout.Bands(0).Columns("PassNumber").CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect

        dgvThreadDepths.DisplayLayout.Bands(0).Columns("Depth").Format = "##,#0.000000"
        dgvThreadDepths.DisplayLayout.Bands(0).Columns("Depth").CellAppearance.TextVAlign = Infragistics.Win.VAlign.Middle

        dgvThreadDepths.DisplayLayout.Bands(0).Columns("IncrementalDepth").Format = "##,#0.000000"
        dgvThreadDepths.DisplayLayout.Bands(0).Columns("IncrementalDepth").CellAppearance.TextVAlign = Infragistics.Win.VAlign.Middle

        dgvThreadDepths.DisplayLayout.Bands(0).Columns("DepthPercentage").Format = "##,#0.00"
        dgvThreadDepths.DisplayLayout.Bands(0).Columns("DepthPercentage").CellAppearance.TextVAlign = Infragistics.Win.VAlign.Middle
    End Sub
    ''' <summary>
    ''' Keeps depths non-decreasing around the edited pass. Earlier passes are lowered to its depth,
    ''' later ones are raised to it, and then each increment is recomputed from the previous row.
    ''' Row i is assumed to hold pass i + 1. Example: depths 0.2, 0.4, 0.6, 1.0 with pass 2 edited
    ''' to 0.7 become 0.2, 0.7, 0.7, 1.0, with increments 0.2, 0.5, 0, 0.3.
    ''' </summary>
    Public Sub UpdateThreadPasses(ByVal editedPass As ThreadPass)
        For i As Integer = 0 To Passes.Count - 1
            Dim incDepth As Double
            If editedPass.PassNumber <> i + 1 Then
                If Passes(i).PassNumber < editedPass.PassNumber Then
                    If Passes(i).Depth > editedPass.Depth Then
                        Passes(i).Depth = editedPass.Depth
                    End If
                ElseIf Passes(i).Depth < editedPass.Depth Then
                    Passes(i).Depth = editedPass.Depth
                End If
            End If
            ' Pass 1 measures its increment from zero depth.
            If i > 0 Then
                incDepth = Passes(i - 1).Depth
            Else
                incDepth = 0
            End If
            Passes(i).SetIncrementalDepth(Passes(i).Depth - incDepth)
        Next
    End Sub
    ''' <summary>
    ''' Forces the last active pass to reach 100 percent of the depth, then pushes that change
    ''' through the other rows. The index comes from CurrentNumberOfRoughPasses, so it must lie
    ''' between 1 and Passes.Count.
    ''' </summary>
    Public Sub UpdateLastCut()
        Dim cnt As Integer
        cnt = Passes.Count
        If cnt <= 0 Then Exit Sub
        If Passes.Item(CurrentNumberOfRoughPasses - 1).DepthPercentage < 100 Then
            Passes.Item(CurrentNumberOfRoughPasses - 1).DepthPercentage = 100
            UpdateThreadPasses(Passes.Item(CurrentNumberOfRoughPasses - 1))
        End If
    End Sub

    ''' <summary>
    ''' Commits the edited row to its ThreadPass. When row 0 changes, its increment is published as
    ''' the new first depth of cut. The other passes are then realigned, and the grid is repainted
    ''' to show them.
    ''' </summary>
    Private Sub dgvThreadDepths_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles dgvThreadDepths.AfterCellUpdate
        If DataLoaded Then
            e.Cell.Row.Update()
            If e.Cell.Row.Index = 0 Then
                RaiseEvent ParamsTableModified(ThreadSpecifyDepthEnum.Entity.FirstDepthOfCut, DirectCast(dgvThreadDepths.ActiveCell.Row.ListObject, ThreadPass).IncrementalDepth)
            End If
            UpdateThreadPasses(DirectCast(Me.dgvThreadDepths.ActiveCell.Row.ListObject, ThreadPass))
            dgvThreadDepths.Refresh()
        End If
    End Sub
    ''' <summary>
    ''' Set only by the combo handler. Once that handler has run, it is the number of visible,
    ''' active passes from 1 to 20.
    ''' </summary>
    Public CurrentNumberOfRoughPasses As Integer
    ''' <summary>
    ''' Bound to the grid. Once FillDataTable has filled it, it holds 20 rows in pass order,
    ''' whatever pass count is chosen.
    ''' </summary>
    Private Passes As New System.ComponentModel.BindingList(Of ThreadPass)
End Class
