' Keeps a wire EDM pocket technology form's fields in step with one another. DoDefaults stores the
' operation type, the land-and-taper flag and the single-pass flag, then passes them to WireEDM to
' set up the form. Each CL handler forwards to WireEDM or WireEDMErrorChecking with the stored
' values. Only1Pass is recomputed only in DoDefaults and CL5001, because this class has no
' skim-cut or cutoff handlers. If a handler runs before DoDefaults, it sees OperationType 0
' (Contour2Axis) and both flags False.
Imports Esprit
Imports System.Windows.Forms

Public Class espTechEDM_MitsubishiPocket2x_406
    Inherits BaseTech

#Region "Variables Declaration"
    ''' <summary>
    ''' Depends on OperationType and IsLandAndTaper, so it is always computed after them; CL403,
    ''' CL549 and CL5252 use the last computed value.
    ''' </summary>
    Private Only1Pass As Boolean

    ''' <summary>
    ''' Set only in DoDefaults; every handler passes this stored value on.
    ''' </summary>
    Private OperationType As Short
    ''' <summary>
    ''' Names for operation-type codes 0 to 6; DoDefaults compares OperationType with Contour2Axis.
    ''' </summary>
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6

    ''' <summary>
    ''' Evaluated only when OperationType is Contour2Axis; any other type gives False.
    ''' </summary>
    Private IsLandAndTaper As Boolean

#End Region

#Region "Methods Forced From MillTech"
    ''' <summary>
    ''' None of these empty overrides calls MyBase, so the base versions do not run for this class.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()

        ' OperationType comes first, then IsLandAndTaper, then Only1Pass, which needs both, then
        ' Initialization with all three.
        OperationType = WireEDM.SetOperationType(Me)

        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If

        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

        WireEDM.ShowHideOffsetToolpath(Me)

        ' Follows ShowHideOffsetToolpath, so this unhide of 235 and 236 wins. For example, 5001 =
        ' 1 with 5252 True shows both fields, while 5001 = 0 changes nothing here. And is used, so
        ' both values are always read.
        If CInt(GetValue(5001)) > 0 And CBool(GetValue(5252)) = True Then
            Me.SetHiddenStatus(235, False)
            Me.SetHiddenStatus(236, False)
        End If

        ' Power is applied last in the defaults.
        CL395()
    End Sub

#End Region

#Region "Pocket Events"

    'Offset Corner Blend
    Sub CL549()
        ' Unlike the contour class, there is no look-ahead step: blend, offset update and toolpath
        ' visibility run in order, then the 235/236 rule.
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)

        WireEDM.OffsetChanged(Me, OperationType)

        WireEDM.ShowHideOffsetToolpath(Me)

        If CInt(GetValue(5001)) > 0 And CBool(GetValue(5252)) = True Then
            Me.SetHiddenStatus(235, False)
            Me.SetHiddenStatus(236, False)
        End If

    End Sub

    'Final Cut Retraction
    Sub CL5236()
        WireEDM.RetractFinalCut(Me, OperationType)
        ' Checks field 5232 rather than the triggering 5236.
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub

    'Last Cut Retract
    Sub CL5235()
        ' Passes True to RetractBetweenCuts, then zero-checks field 5231.
        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub

    'Retract Length on Last Cut
    Sub CL5231()
        ' RetractLength runs before the validity check, so the check sees the field after it.
        WireEDM.RetractLength(Me, OperationType)
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub

    'Retract Length on the Final Cut
    Sub CL5232()
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    'Exit Move Tech
    Sub CL5237()
        WireEDM.ExitMove(Me, OperationType)
    End Sub

    'Dimension changed for exit
    Sub CL5238()
        ' CL5238 and CL5239 run the same exit check.
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    'Dimension changed in exit
    Sub CL5239()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    'Main cut Strategies
    Sub CL5001()
        ' Refreshed before PrimaryStrategyChange. There is no CL5245 step here, unlike the contour
        ' class; OffsetChanged comes last.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)

        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    'Pocket Strategy Lookup
    Sub CL403()
        ' Argument order here is Only1Pass before OperationType, unlike the other WireEDM calls in
        ' this class.
        WireEDM.PocketStrategy(Me, Only1Pass, OperationType)
    End Sub

    'Internal Corner Rounding
    Sub CL5335()
        WireEDM.InternalCornerRounding(Me, OperationType)
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    'Internal Corner Rounding Check
    'This flag is linked straight to a xml tooltip
    Sub CL5336()
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    'Entry Move Checkbox Flag Changed
    Sub CL228()
        WireEDM.EntryMove(Me, OperationType)
    End Sub

    'Entry Tech Technology
    Sub CL227()
        ' The entry check runs before the WireEDM update; CL226 uses the same order with
        ' EntryExitRadius.
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitDistance(Me, OperationType)
    End Sub

    'Entry Tech Technology
    Sub CL226()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub

#End Region

    Sub CL217()
        ' Validates field 217 for a zero value.
        WireEDMErrorChecking.CheckForZeroValue(Me, 217)
    End Sub

#Region "OffSet Events"

    ''' <summary>
    ''' CL185, CL179, CL297, CL178 and CL184 all run the same planes validation.
    ''' </summary>
    Sub CL185()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Sub CL179()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Sub CL297()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Sub CL178()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Sub CL184()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Sub CL182()
        ' Validates field 182 for a zero value.
        WireEDMErrorChecking.CheckForZeroValue(Me, 182)
    End Sub

#End Region

#Region "Power Trigger"

    Sub CL395()
        ' Also called at the end of DoDefaults.
        WireEDM.PowerZMitsubishi(Me)
    End Sub

#End Region

#Region "Offset Code Triggers"

    Sub CL5148()
        ' Every handler in this region, CL5148 to CL5157 and CL5093 to CL5102, makes this same
        ' OffsetChanged call.
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5149()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5150()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5151()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5152()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5153()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5154()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5155()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5156()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5157()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5093()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5094()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5095()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5096()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5097()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5098()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5099()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5100()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5101()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5102()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

#End Region


    Sub CL5252()

        'Regulating the offset UI fields when the "BlendCorners checkbox changes state
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)

        ' Same 235/236 rule as DoDefaults, with no offset update or toolpath show/hide before it,
        ' unlike CL549.
        If CInt(GetValue(5001)) > 0 And CBool(GetValue(5252)) = True Then
            Me.SetHiddenStatus(235, False)
            Me.SetHiddenStatus(236, False)
        End If

    End Sub

End Class
