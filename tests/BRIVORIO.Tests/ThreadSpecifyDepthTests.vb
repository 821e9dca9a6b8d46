Imports BRIVORIO.ThreadSpecifyDepth
Imports Infragistics.Win.UltraWinGrid
Imports Xunit
Imports DepthForm = BRIVORIO.ThreadSpecifyDepth.MainForm
Imports E = BRIVORIO.ThreadSpecifyDepth.ThreadSpecifyDepthEnum.Entity

' 024: the dialog the CAM host creates with the thread's depths and shows (New MainForm(params).ShowDialog());
' in the Registry collection so that its windows never run beside another test's.
<Collection("Registry")>
Public Class ThreadSpecifyDepthTests

    ''' <summary>What the host hands over the first time: 4 rough passes, 0.2 first cut, 1.0 total depth.</summary>
    Private Shared Function FirstLaunch() As ThreadSpecifyDepthParams
        Dim p As New ThreadSpecifyDepthParams
        p(E.NumberOfRoughPasses) = 4
        p(E.FirstDepthOfCut) = 0.2
        p(E.TotalDepth) = 1.0
        p(E.FirstLaunch) = 1
        Return p
    End Function

    ''' <summary>The depths of the passes the grid shows.</summary>
    Private Shared Function Depths(ByVal f As DepthForm) As String
        Return String.Join(" ", f.dgvThreadDepths.Rows.GetFilteredInNonGroupByRows().Select(Function(r) Math.Round(CDbl(r.Cells("Depth").Value), 6)))
    End Function

    ''' <summary>The user types a depth into the row of a pass.</summary>
    Private Shared Sub TypeDepth(ByVal f As DepthForm, ByVal pass As Integer, ByVal depth As Double)
        Dim cell As UltraGridCell = f.dgvThreadDepths.Rows(pass - 1).Cells("Depth")
        f.dgvThreadDepths.ActiveCell = cell
        cell.Value = depth
    End Sub

    ''' <summary>Shows the dialog as the host does, running body on it.</summary>
    Private Shared Function Show(ByVal f As DepthForm, ByVal body As Action(Of DepthForm)) As DialogResult
        Dim result As DialogResult
        Using d As New Dialogs(DialogResult.OK, ThreadDatabaseFixture.Guard(ThreadDatabaseFixture.[On](Of DepthForm)(body)))
            result = f.ShowDialog()
        End Using
        EdmFixture.Check()
        Return result
    End Function

    <Fact>
    Public Sub HostGetsTheDepthOfEachPass()
        Dim f As New DepthForm(FirstLaunch())
        Dim provided As Boolean
        AddHandler f.ValueProvided, Sub() provided = True
        Dim seen As New List(Of String)
        Dim result As DialogResult = Show(f, Sub(w)
                                                 seen.Add(Depths(w))
                                                 TypeDepth(w, 2, 0.7)
                                                 seen.Add(Depths(w))
                                                 w.ButtonOK.PerformClick()
                                             End Sub)
        Assert.Equal(DialogResult.OK, result)
        ' Spread evenly at first; a deeper second pass takes the third along.
        Assert.Equal({"0.2 0.4 0.6 1", "0.2 0.7 0.7 1"}, seen)
        Assert.True(provided)
        Assert.Equal({4, 0.2, 0.7, 0.7, 1, 1}, f.OutputValues.Take(6).Select(Function(v) Math.Round(v, 6)))
        Assert.Equal({1, 0.2, 1, 0}, f.OutputValues.Skip(20).Take(4))
        Assert.Equal(0, f.InputParams()(E.FirstLaunch))
    End Sub

    <Fact>
    Public Sub ReopenedDialogShowsTheStoredDepthsAndFewerPassesEndAtFullDepth()
        Dim first As New DepthForm(FirstLaunch())
        Show(first, Sub(w)
                        TypeDepth(w, 3, 0.5)
                        w.ButtonOK.PerformClick()
                    End Sub)
        Dim f As New DepthForm(first.InputParams())
        Dim seen As New List(Of String)
        Dim result As DialogResult = Show(f, Sub(w)
                                                 seen.Add(Depths(w))
                                                 w.ComboBoxPassNumber.SelectedIndex = 1
                                                 seen.Add(Depths(w))
                                                 w.ButtonCancel.PerformClick()
                                             End Sub)
        Assert.Equal(DialogResult.Cancel, result)
        ' The stored depths come back (not spread again); with two passes the second goes to the full depth.
        Assert.Equal({"0.2 0.4 0.5 1", "0.2 1"}, seen)
        Assert.Equal(2, f.InputParams()(E.NumberOfRoughPasses))
        Assert.Null(f.OutputValues)
    End Sub

    <Fact>
    Public Sub ShallowerPassLimitsTheOnesBeforeIt()
        Dim f As New DepthForm(FirstLaunch())
        Dim seen As New List(Of String)
        Show(f, Sub(w)
                    TypeDepth(w, 3, 0.1)
                    seen.Add(Depths(w))
                    seen.Add(String.Join(" ", w.dgvThreadDepths.Rows.GetFilteredInNonGroupByRows().Select(Function(r) Math.Round(CDbl(r.Cells("IncrementalDepth").Value), 6))))
                    w.ButtonOK.PerformClick()
                End Sub)
        Assert.Equal({"0.1 0.1 0.1 1", "0.1 0 0 0.9"}, seen)
        Assert.Equal(0.1, f.OutputValues(21), 6)
    End Sub

    <Fact>
    Public Sub OKWithoutDepthsHandsOverWhatTheHostGave()
        ' No total depth: the grid stays empty, and OK hands the host's values back.
        Dim p = FirstLaunch()
        p(E.TotalDepth) = 0
        Dim f As New DepthForm(p)
        Assert.Equal(DialogResult.OK, Show(f, Sub(w) w.ButtonOK.PerformClick()))
        Assert.Equal({4, 0, 0}, f.OutputValues.Take(3))
        Assert.Equal(0, f.OutputValues(22))
    End Sub

End Class
