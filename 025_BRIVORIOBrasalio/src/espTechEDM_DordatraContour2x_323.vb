' Keeps a two-axis contour technology's values consistent by passing the instance and three cached
' fields, OperationType, Only1Pass and IsLandAndTaper, to WireEDM and WireEDMErrorChecking
' routines from its CL methods. DoDefaults fills those fields, and every handler reads them, so it
' must run before the handlers. CL178, CL179, CL297 and CL473 reconcile values 178, 179, 297 and
' 473 against each other. Each of them then reruns the same refresh chain, which ends in CL5245,
' the shared cutoff step.
Partial Public Class espTechEDM_DordatraContour2x_323
        Inherits BaseTech


    ''' <summary>
    ''' Cached result of SetOnly1Pass. Several handlers refresh it before passing it on, while
    ''' CL549, CL594, CL184 and CL185 pass whatever the last refresh left.
    ''' </summary>
    Dim Only1Pass As Boolean
    ''' <summary>
    ''' DoDefaults sets it, and nothing else here assigns it. As a Short it starts at 0, equal to
    ''' Contour2Axis, until DoDefaults runs.
    ''' </summary>
    Dim OperationType As Short

    ''' <summary>
    ''' Codes compared with the SetOperationType result. Only Contour2Axis is tested in this class.
    ''' </summary>
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3

    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6

    ''' <summary>
    ''' DoDefaults computes it only for Contour2Axis and forces False otherwise. CL178, CL179, CL297
    ''' and CL473 call SetIsLandAndTaper again without that test.
    ''' </summary>
    Dim IsLandAndTaper As Boolean

    ''' <summary>
    ''' These empty overrides do not call MyBase, so the BaseTech versions do not run through them.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    Public Overrides Sub DoDefaults()

        ' OperationType is set first because every later call takes it.
        OperationType = WireEDM.SetOperationType(Me)

        ' Example: a result of 1 (Contour4Axis) skips SetIsLandAndTaper and leaves IsLandAndTaper
        ' False for SetOnly1Pass and Initialization.
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If

        ' Only1Pass depends on both earlier results, so it is derived after them and before
        ' Initialization, which receives all three.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

    End Sub

    ''' <summary>
    ''' OffsetCornerBlend gets the cached Only1Pass without a refresh, then OffsetChanged follows.
    ''' </summary>
    Public Sub CL549()
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5227() 'Secondary Stop Check
        WireEDM.SecondaryStop(Me, OperationType)
    End Sub
    ''' <summary>
    ''' After the contour type change, CL5245 reruns the cutoff strategy and its distance check.
    ''' </summary>
    Public Sub CL594() 'Contour Type Change
        WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)
        CL5245()
    End Sub

    ''' <summary>
    ''' Only1Pass is recomputed after SkimCutOff and the cutoff step, and only then reaches
    ''' ShowHideRetractBetweenCuts.
    ''' </summary>
    Public Sub CL5224()          'skim Cut Off Distance
        WireEDM.SkimCutOff(Me, OperationType)
        CL5245()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub
    ''' <summary>
    ''' CL5243 and CL5242 run the same sequence: refresh Only1Pass, hand it to AllCutInOneDirection
    ''' and ShowHideRetractBetweenCuts, then rerun OffsetChanged.
    ''' </summary>
    Public Sub CL5243() 'one cut in two directions
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5242() 'one cut in two directions
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    ''' <summary>
    ''' Checks value 5232, the one CL5232 validates, after RetractFinalCut.
    ''' </summary>
    Public Sub CL5236()
        WireEDM.RetractFinalCut(Me, OperationType)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub

    ''' <summary>
    ''' Checks value 5231, the one CL5231 works on, after RetractBetweenCuts.
    ''' </summary>
    Public Sub CL5235()
        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub

    Public Sub CL5231()
        WireEDM.RetractLength(Me, OperationType)
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub
    Public Sub CL5232()
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub
    Public Sub CL5237()
        WireEDM.ExitMove(Me, OperationType)
    End Sub
    Public Sub CL5238()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    Public Sub CL5239()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub
    Public Sub CL5244()
        WireEDM.DataFromFeature(Me)
    End Sub

    ''' <summary>
    ''' Shared cutoff step. SetCutoffStrategy runs first so the distance check follows it. CL594,
    ''' CL5224, CL5001, CL5011, CL178, CL179, CL297 and CL473 all call it.
    ''' </summary>
    Public Sub CL5245()
        WireEDM.SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    ''' <summary>
    ''' Runs the secondary stop routine, then the same cutoff distance check that CL5223 and CL5245
    ''' use.
    ''' </summary>
    Public Sub CL90()
        WireEDM.SecondaryStop(Me, OperationType)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL5223()
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    ''' <summary>
    ''' Only1Pass is refreshed first, so LandStrategyChange gets a freshly computed flag. Cutoff and
    ''' offsets are then redone in that order.
    ''' </summary>
    Public Sub CL5001() 'primary Land Strategy Change
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.LandStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        CL5245()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Same order as CL5001, but through PrimaryStrategyChange.
    ''' </summary>
    Public Sub CL5011() 'primary Strategy Change
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        CL5245()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub


    Public Sub CL5335()  'Internal Corner Rounding
        WireEDM.InternalCornerRounding(Me, OperationType)
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    ''' <summary>
    ''' Runs the same corner rounding check as CL5335, without the InternalCornerRounding step.
    ''' </summary>
    Public Sub CL5336()  'External Corner Rounding
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    ''' <summary>
    ''' Reconciles 473 and 297 with 178 + |179|. tmp is rounded to five decimals, so differences
    ''' under 0.000005 count as equal. Example: 473 = 10, 297 = 4, 178 = 2 and 179 = -5 give tmp =
    ''' 6, and 473 is set to 2 + 5 = 7.
    ''' </summary>
    Public Sub CL179()
        Dim tmp As Double = Math.Round(CDbl(GetValue(473)) - CDbl(GetValue(297)), 5)
        If tmp > 0 Then
            WireEDM.SetValueOnlyIfNew(Me, 473, CDbl(GetValue(178)) + Math.Abs(CDbl(GetValue(179))))

        ElseIf tmp < 0 Then

            ' With 297 above 473, 297 is lowered to 178 + |179| only when it exceeds that sum.
            ' Example: 297 = 9, 178 = 2 and 179 = 5 give r1 = 2, so 297 becomes 7. With 297 = 6,
            ' r1 = -1 and nothing changes.
            Dim r1 As Double = Math.Round(CDbl(GetValue(297)) - (CDbl(GetValue(178)) + Math.Abs(CDbl(GetValue(179)))), 5)
            If r1 > 0 Then
                WireEDM.SetValueOnlyIfNew(Me, 297, CDbl(GetValue(178)) + Math.Abs(CDbl(GetValue(179))))
            End If

        ElseIf tmp = 0 Then

            ' When both are equal, both move to 178 + |179| if 473 exceeds 178 + |179|.
            If CDbl(GetValue(473)) > CDbl(GetValue(178)) + Math.Abs(CDbl(GetValue(179))) Then
                WireEDM.SetValueOnlyIfNew(Me, 473, CDbl(GetValue(178)) + Math.Abs(CDbl(GetValue(179))))
                WireEDM.SetValueOnlyIfNew(Me, 297, CDbl(GetValue(178)) + Math.Abs(CDbl(GetValue(179))))
            End If
        End If

        ' Refresh chain shared with CL178, CL297 and CL473. PlaneChange gets the new
        ' IsLandAndTaper but the previous Only1Pass, which is recomputed only afterward, ahead of
        ' AllCutInOneDirection and CL5245.
        IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        CL5245()
    End Sub

    ''' <summary>
    ''' With 473 above 297, 178 is pulled down to 297 when 297 is below it. 179 is then computed
    ''' from 473 and the 178 read back: 473 = 10, 297 = 3 and 178 = 5 give 178 = 3 and 179 = 7. The
    ''' inner comparisons are not rounded.
    ''' </summary>
    Public Sub CL297()

        Dim tmp As Double = Math.Round(CDbl(GetValue(473)) - CDbl(GetValue(297)), 5)
        If tmp > 0 Then
            If CDbl(GetValue(297)) - CDbl(GetValue(178)) < 0 Then
                WireEDM.SetValueOnlyIfNew(Me, 178, CDbl(GetValue(297)))
                WireEDM.SetValueOnlyIfNew(Me, 179, CDbl(GetValue(473)) - CDbl(GetValue(178)))

            End If
        ElseIf tmp < 0 Then
            ' With 297 above 473, 179 becomes 297 - 178 when 297 exceeds 178 + 179, with 179 taken
            ' as stored. Example: 297 = 9, 178 = 2 and 179 = 4 give 3 > 0, so 179 = 7.
            If CDbl(GetValue(297)) - (CDbl(GetValue(178)) + CDbl(GetValue(179))) > 0 Then
                WireEDM.SetValueOnlyIfNew(Me, 179, CDbl(GetValue(297)) - CDbl(GetValue(178)))

            End If

        End If

        IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        CL5245()

    End Sub

    ''' <summary>
    ''' Above 297, 473 sets 179 = 473 - 178. Below 297, it sets 178 = 473, and when equal it changes
    ''' neither. CL179 then runs its own reconciliation and the full refresh chain, so the chain
    ''' below runs a second time.
    ''' </summary>
    Public Sub CL473()

        Dim tmp As Double = Math.Round(CDbl(GetValue(473)) - CDbl(GetValue(297)), 5)
        If tmp > 0 Then
            WireEDM.SetValueOnlyIfNew(Me, 179, CDbl(GetValue(473)) - CDbl(GetValue(178)))

        ElseIf tmp < 0 Then

            WireEDM.SetValueOnlyIfNew(Me, 178, CDbl(GetValue(473)))
        End If

        CL179()

        IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)

        WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        CL5245()

    End Sub

    ''' <summary>
    ''' Example with 473 above 297: 473 = 10, 297 = 4 and 178 = 6 round to -2, so 297 becomes 6 and
    ''' 179 becomes 10 - 6 = 4. In this branch 179 is set whether or not 297 moved.
    ''' </summary>
    Public Sub CL178()

        Dim tmp As Double = Math.Round(CDbl(GetValue(473)) - CDbl(GetValue(297)), 5)
        If tmp > 0 Then
            If Math.Round(CDbl(GetValue(297)) - CDbl(GetValue(178)), 5) < 0 Then
                WireEDM.SetValueOnlyIfNew(Me, 297, CDbl(GetValue(178)))

            End If
            WireEDM.SetValueOnlyIfNew(Me, 179, CDbl(GetValue(473)) - CDbl(GetValue(178)))

        ElseIf tmp < 0 Then
            WireEDM.SetValueOnlyIfNew(Me, 473, CDbl(GetValue(178)))

        ElseIf tmp = 0 Then

            ' When 473 and 297 are equal, both rise to 178 if 178 is above them.
            If CDbl(GetValue(473)) < CDbl(GetValue(178)) Then
                WireEDM.SetValueOnlyIfNew(Me, 473, CDbl(GetValue(178)))
                WireEDM.SetValueOnlyIfNew(Me, 297, CDbl(GetValue(178)))
            End If
        End If

        IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)

        WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        CL5245()

    End Sub

    ''' <summary>
    ''' CL185 and CL184 only rerun PlaneChange with the cached flags, refreshing neither.
    ''' </summary>
    Public Sub CL185()
        WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Public Sub CL184()
        WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Public Sub CL228()
        WireEDM.EntryMove(Me, OperationType)
    End Sub

    ''' <summary>
    ''' CL227 and CL226 run the entry error check before applying the distance or radius routine.
    ''' </summary>
    Public Sub CL227()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitDistance(Me, OperationType)
    End Sub

    Public Sub CL226()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub

    ''' <summary>
    ''' CL5148 through CL5157 and CL5093 through CL5102 each only forward to OffsetChanged with the
    ''' current OperationType.
    ''' </summary>
    Public Sub CL5148()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5149()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5150()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5151()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5152()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5153()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5154()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5155()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5156()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5157()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5093()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5094()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5095()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5096()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5097()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5098()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5099()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5100()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5101()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5102()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5344()
        WireEDM.FeatureExtension(Me)
    End Sub

End Class
