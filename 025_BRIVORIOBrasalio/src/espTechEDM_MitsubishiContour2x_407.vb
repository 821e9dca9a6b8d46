' Sets up a wire EDM contour technology and keeps it up to date, handing almost all of the work to
' the shared WireEDM and WireEDMErrorChecking helpers. DoDefaults works out the operation type,
' the land-and-taper flag and the single-pass flag, and keeps them in fields that each later CL
' method passes back to those helpers. Several CL methods recompute the single-pass flag, and
' CL297, CL178 and CL179 also recompute the land-and-taper flag, so the cached values follow later
' edits. DoDefaults is expected to run first: until it does, OperationType holds its Short default
' of 0, which is the Contour2Axis code. One block that shows or hides the offset options 5244, 284
' and 5252 is repeated in DoDefaults, CL549, CL5244 and CL284.
Imports System
Imports System.Math
Imports Microsoft.VisualBasic.Strings
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Collection
Imports ESPRIT
Imports ESPRIT.Constants
Imports ESPRIT.Gemometry
Imports ESPRIT.Technology
Imports ESPRIT.Tools
Imports ESPRIT.Gemometry.Math
Imports ESPRIT.Property
Imports ESPRIT.Features

''' <summary>
''' Mitsubishi 2-axis contour page. Unlike the Vallanix, plane changes re-read land-and-taper.
''' CL5001 drives the land strategy and CL5011 the primary one.
''' </summary>
Public Class espTechEDM_MitsubishiContour2x_407
    Inherits BaseTech
    ''' <summary>
    ''' Result of WireEDM.SetOnly1Pass for the current OperationType and IsLandAndTaper; many
    ''' handlers recompute it before passing it on, so it follows changes to either input.
    ''' </summary>
    Dim Only1Pass As Boolean
    ''' <summary>
    ''' Set once, in DoDefaults, from WireEDM.SetOperationType; no handler in this class assigns it
    ''' again.
    ''' </summary>
    Dim OperationType As Short
    ''' <summary>
    ''' Operation type codes 0 to 6; of these, only Contour2Axis is tested in this class, in
    ''' DoDefaults.
    ''' </summary>
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6
    ''' <summary>
    ''' DoDefaults queries this only for Contour2Axis and forces it False for other types, but
    ''' CL297, CL178 and CL179 re-query it without that type check.
    ''' </summary>
    Dim IsLandAndTaper As Boolean
    ''' <summary>
    ''' These three hooks are empty; all setup is done in DoDefaults.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()

        ' The order matters: the land-and-taper flag depends on the type, the single-pass flag
        ' depends on both, and Initialization receives all three.
        OperationType = WireEDM.SetOperationType(Me)

        ' For example, an operation type of 2 (Pocket2Axis) skips the query and leaves
        ' IsLandAndTaper False, so SetOnly1Pass and Initialization both see False.
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If

        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.PowerZMitsubishi(Me)

        ' When 5244 is set, visibility is left to ShowHideOffsetToolpath; otherwise 5252 is shown
        ' only while 284 is zero, and hiding it also sets it to False so it is not left True while
        ' hidden.
        If GetValue(5244) Then
            WireEDM.ShowHideOffsetToolpath(Me)
        Else
            ' The value is compared as a Double, so any nonzero amount, for example 0.25, takes
            ' the hiding branch.
            If CDbl(GetValue(284)) = 0 Then
                SetHiddenStatus(5252, False)
            Else
                SetHiddenStatus(5252, True)
                SetValue(5252, False)
            End If
        End If

        ' If the branch above hid 5252, it is False by now and 235 and 236 keep their state; this
        ' block only ever unhides them.
        If GetValue(5252) Then
            SetHiddenStatus(235, False)
            SetHiddenStatus(236, False)
        End If
        ' CL395 calls PowerZMitsubishi again, this time after the visibility updates.
        CL395()

    End Sub

    ''' <summary>
    ''' Runs OffsetCornerBlend before OffsetChanged, using the cached Only1Pass without recomputing
    ''' it, then repeats the DoDefaults visibility steps for 5252 and for 235/236.
    ''' </summary>
    Public Sub CL549()
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        WireEDM.OffsetChanged(Me, OperationType)
        If GetValue(5244) Then
            WireEDM.ShowHideOffsetToolpath(Me)
        Else
            If CDbl(GetValue(284)) = 0 Then
                SetHiddenStatus(5252, False)
            Else
                SetHiddenStatus(5252, True)
                SetValue(5252, False)
            End If
        End If
        If GetValue(5252) Then
            SetHiddenStatus(235, False)
            SetHiddenStatus(236, False)
        End If
    End Sub
    ''' <summary>
    ''' IsLandAndTaper is refreshed first, but PlaneChange still receives the Only1Pass value from
    ''' before this call; the flag is recomputed only afterwards, for AllCutInOneDirection and for
    ''' the cut-off strategy set in CL5245.
    ''' </summary>
    Public Sub CL297()
        IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        CL5245()
    End Sub
    Public Sub CL5227()
        WireEDM.SecondaryStop(Me, OperationType)
    End Sub

    Public Sub CL594()
        WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)
        CL5245()
    End Sub

    ''' <summary>
    ''' CL5245 runs before Only1Pass is recomputed, so ShowHideRetractBetweenCuts receives the fresh
    ''' single-pass value, while the cut-off strategy is set with the existing IsLandAndTaper.
    ''' </summary>
    Public Sub CL5224()
        WireEDM.SkimCutOff(Me, OperationType)
        CL5245()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    ''' <summary>
    ''' CL5243 and CL5242 run the same four steps: recompute Only1Pass, then use it for the cut
    ''' direction, the retract visibility and the offsets.
    ''' </summary>
    Public Sub CL5243()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5242()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    ''' <summary>
    ''' After the final-cut retract is updated, the zero check runs on 5232 rather than on this
    ''' handler's own number; CL5235 pairs with 5231 in the same way.
    ''' </summary>
    Public Sub CL5236()
        WireEDM.RetractFinalCut(Me, OperationType)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub

    Public Sub CL5235()
        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub

    ''' <summary>
    ''' RetractLength updates first, so CheckRetractLengthValidity tests 5231 against the updated
    ''' values.
    ''' </summary>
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
        ' DataFromFeature runs first, so the test below reads values as they stand after it.
        ' As in the other copies, hiding 5252 here also clears it to False.
        WireEDM.DataFromFeature(Me)
        If GetValue(5244) Then
            WireEDM.ShowHideOffsetToolpath(Me)
        Else
            If CDbl(GetValue(284)) = 0 Then
                SetHiddenStatus(5252, False)
            Else
                SetHiddenStatus(5252, True)
                SetValue(5252, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The strategy is set before CheckForCutOffDistance runs, so the check sees the new strategy;
    ''' CL297, CL594, CL5224, CL5001, CL5011, CL179 and CL178 all route through this method.
    ''' </summary>
    Public Sub CL5245()
        WireEDM.SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    ''' <summary>
    ''' Applies the secondary stop, then runs the same cut-off distance check; CL5223 runs only the
    ''' check.
    ''' </summary>
    Public Sub CL90()
        WireEDM.SecondaryStop(Me, OperationType)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL5223()
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    ''' <summary>
    ''' CL5001 and CL5011 differ only in calling LandStrategyChange or PrimaryStrategyChange; both
    ''' recompute Only1Pass first and end with the cut-off and offset updates.
    ''' </summary>
    Public Sub CL5001()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.LandStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        CL5245()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5011()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        CL5245()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Updates the corner rounding and then validates it; CL5336 only validates.
    ''' </summary>
    Public Sub CL5335()
        WireEDM.InternalCornerRounding(Me, OperationType)
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    Public Sub CL5336()
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    ''' <summary>
    ''' CL179 and CL178 repeat CL297 step for step, including passing the old Only1Pass to
    ''' PlaneChange.
    ''' </summary>
    Public Sub CL179()
        IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        CL5245()
    End Sub

    Public Sub CL178()
        IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        CL5245()
    End Sub

    ''' <summary>
    ''' CL185 and CL184 call PlaneChange with the cached flags and recompute neither of them.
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
    ''' The entry error check runs before the distance is recomputed; CL226 follows the same order
    ''' for the radius.
    ''' </summary>
    Public Sub CL227()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitDistance(Me, OperationType)
    End Sub

    Public Sub CL226()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub

    Public Sub CL395()
        WireEDM.PowerZMitsubishi(Me)
    End Sub

    ''' <summary>
    ''' This handler and the next 19 (5148 to 5157 and 5093 to 5102) each only call OffsetChanged
    ''' with the cached OperationType.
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

    ''' <summary>
    ''' The same 5244/284/5252 visibility block as in DoDefaults, but without the follow-up step for
    ''' 235 and 236.
    ''' </summary>
    Public Sub CL284()
        If GetValue(5244) Then
            WireEDM.ShowHideOffsetToolpath(Me)
        Else
            If CDbl(GetValue(284)) = 0 Then
                SetHiddenStatus(5252, False)
            Else
                SetHiddenStatus(5252, True)
                SetValue(5252, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' When 5252 is on, 235 and 236 are unhidden; when it is off, they are left as they are rather
    ''' than hidden.
    ''' </summary>
    Public Sub CL5252()
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        If GetValue(5252) Then
            SetHiddenStatus(235, False)
            SetHiddenStatus(236, False)
        End If
    End Sub

End Class
