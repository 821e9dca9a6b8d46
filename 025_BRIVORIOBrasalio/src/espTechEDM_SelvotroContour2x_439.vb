' Handles setting changes for a two-axis wire EDM contour technology by passing each change to
' shared WireEDM and WireEDMErrorChecking routines. DoDefaults fills three cached fields,
' OperationType, IsLandAndTaper and Only1Pass, and the CL subs read them. Several subs recompute
' IsLandAndTaper or Only1Pass before passing them on, so later calls in the same sub get the
' updated flag. Many subs end by calling CL5245, which applies the cutoff strategy and then checks
' the cutoff distance. DoDefaults must run before any CL sub, because until then OperationType
' holds 0, the same value as Contour2Axis.
Imports ESPRIT.Const
Imports ESPRIT.Utilities
Public Class espTechEDM_SelvotroContour2x_439
    Inherits BaseTech

    ''' <summary>
    ''' Cached result of WireEDM.SetOnly1Pass. It is refreshed in the handlers that can change its
    ''' inputs and otherwise passed on as last computed.
    ''' </summary>
    Private Only1Pass As Boolean

    ''' <summary>
    ''' Holds what WireEDM.SetOperationType returned in DoDefaults. No other code in this class
    ''' reassigns it.
    ''' </summary>
    Private OperationType As Short
    ''' <summary>
    ''' Codes to compare OperationType against. In this class only Contour2Axis is tested, in
    ''' DoDefaults.
    ''' </summary>
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6

#Region "MutipleVariables"
    ''' <summary>
    ''' DoDefaults forces this False for any operation type other than Contour2Axis. CL297, CL179
    ''' and CL178 recompute it from WireEDM.SetIsLandAndTaper without that type check.
    ''' </summary>
    Private IsLandAndTaper As Boolean
#End Region

    ''' <summary>
    ''' The three rebuild and rule hooks are empty, so all work in this class happens in DoDefaults
    ''' and the CL subs.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()

        OperationType = WireEDM.SetOperationType(Me)
        ' The land-and-taper flag is only read for two-axis contours. For example, OperationType 1
        ' skips the call and leaves the flag False.
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        ' Only1Pass depends on both earlier values, so it must be computed after them and before
        ' Initialization receives all three.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Public Sub CL549()

        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)

        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL297()

        ' The flag is refreshed first because PlaneChange takes it. PlaneChange still gets the
        ' Only1Pass from the previous computation, because Only1Pass is only recomputed afterwards
        ' for AllCutInOneDirection.
        IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)

        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)

        ' Reapplies the cutoff strategy using the refreshed IsLandAndTaper.
        CL5245()

    End Sub

    Public Sub CL5227()

        WireEDM.SecondaryStop(Me, OperationType)

    End Sub

    Public Sub CL594()

        WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)

        CL5245()

    End Sub

    Public Sub CL5224()

        WireEDM.SkimCutOff(Me, OperationType)

        CL5245()

        ' Only1Pass is recomputed right before ShowHideRetractBetweenCuts, after SkimCutOff and
        ' the cutoff refresh have run, so that call gets a fresh value.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)

    End Sub

    ''' <summary>
    ''' CL5243 and CL5242 run the same four steps: refresh Only1Pass, apply it to cut direction and
    ''' retract visibility, then refresh offsets.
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

    Public Sub CL5236()

        WireEDM.RetractFinalCut(Me, OperationType)

        ' The zero check here targets 5232, the number of the CL5232 sub, while CL5235 below
        ' checks 5231. Each retract routine is paired with the other number.
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)

    End Sub

    Public Sub CL5235()

        WireEDM.RetractBetweenCuts(Me, OperationType, True)

        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)

    End Sub

    Public Sub CL5231()

        WireEDM.RetractLength(Me, OperationType)

        ' Validity is checked after RetractLength has run, so the check sees its result. CL5232
        ' runs the same check for 5232 with no update before it.
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)

    End Sub

    Public Sub CL5232()

        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5232, OperationType)

    End Sub

    Public Sub CL5237()

        WireEDM.ExitMove(Me, OperationType)

    End Sub

    Public Sub CL5238()

        ' CL5238 and CL5239 both only re-run the exit error check.
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)

    End Sub

    Public Sub CL5239()

        WireEDMErrorChecking.CheckForExitError(Me, OperationType)

    End Sub

    Public Sub CL5244()

        WireEDM.DataFromFeature(Me)

    End Sub

    ''' <summary>
    ''' Shared by the plane, contour-type, skim-cut, land and primary strategy handlers. It sets the
    ''' cutoff strategy from the cached flags and then validates the cutoff distance, so the check
    ''' always follows the latest strategy.
    ''' </summary>
    Public Sub CL5245()

        WireEDM.SetCutoffStrategy(Me, OperationType, IsLandAndTaper)

        WireEDMErrorChecking.CheckForCutOffDistance(Me)

    End Sub

    Public Sub CL90()

        ' Same SecondaryStop call as CL5227, followed by the cutoff distance check.
        WireEDM.SecondaryStop(Me, OperationType)

        WireEDMErrorChecking.CheckForCutOffDistance(Me)

    End Sub

    Public Sub CL5223()

        WireEDMErrorChecking.CheckForCutOffDistance(Me)

    End Sub

    Public Sub CL5001()

        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        ' The land and primary strategy handlers both refresh Only1Pass first, then the cutoff
        ' strategy, and the offsets last.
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

    Public Sub CL5335()

        ' The rounding value is set before it is checked. CL5336 only performs the check.
        WireEDM.InternalCornerRounding(Me, OperationType)

        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)

    End Sub

    Public Sub CL5336()

        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)

    End Sub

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

    Public Sub CL185()

        ' Unlike CL297, CL179 and CL178, CL185 and CL184 pass the cached flags without recomputing
        ' them.
        WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)

    End Sub

    Public Sub CL184()

        WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)


    End Sub

    Public Sub CL228()

        WireEDM.EntryMove(Me, OperationType)

    End Sub

    Public Sub CL227()

        ' The entry check runs before EntryExitDistance, so it sees the values as they stood when
        ' the change arrived. CL226 does the same ahead of EntryExitRadius.
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitDistance(Me, OperationType)

    End Sub

    Public Sub CL226()

        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)

    End Sub

    ''' <summary>
    ''' CL5148 through CL5157 and CL5093 through CL5102, twenty subs in all, only refresh offsets
    ''' for the cached operation type.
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
