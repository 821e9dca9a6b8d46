' Keeps a wire EDM technology form's fields in step with one another. DoDefaults works out the
' operation type, the land-and-taper flag and the single-pass flag, stores them in fields, and
' passes them to WireEDM to set up the form. Each CL handler then forwards to WireEDM to update
' fields, or to WireEDMErrorChecking to validate them, using the stored flags instead of
' recomputing them. Only1Pass is refreshed again only in the skim-cut and main-strategy handlers.
' If a handler runs before DoDefaults, the fields still hold their defaults: OperationType 0
' (Contour2Axis) and both flags False.
Imports Esprit
Imports System.Windows.Forms

Public Class espTechEDM_MitsubishiContour4x_408
    Inherits BaseTech

#Region "Variables Declaration"
    ''' <summary>
    ''' Result of WireEDM.SetOnly1Pass, which needs OperationType and IsLandAndTaper. It must be
    ''' computed after both of them, and it stays stale until DoDefaults, CL5224 or CL5001 computes
    ''' it again.
    ''' </summary>
    Private Only1Pass As Boolean

    ''' <summary>
    ''' Set only in DoDefaults from WireEDM.SetOperationType, so every handler works with the value
    ''' from the last DoDefaults.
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
    ''' True only when OperationType is Contour2Axis and WireEDM.SetIsLandAndTaper returns True;
    ''' every other type forces False.
    ''' </summary>
    Private IsLandAndTaper As Boolean

#End Region

#Region "Methods Forced From MillTech"
    ''' <summary>
    ''' None of these empty overrides calls MyBase, so the base class's versions of them do not run
    ''' for this class.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()

        ' Order matters here: OperationType comes first, then IsLandAndTaper, which depends on it,
        ' then Only1Pass, which depends on both. Initialization runs last and gets all three.
        OperationType = WireEDM.SetOperationType(Me)

        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If

        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

        WireEDM.ShowHideOffsetToolpath(Me)

        ' Runs after ShowHideOffsetToolpath, so this unhide of 235 and 236 is the final word. For
        ' example, 5001 = 2 with 5252 True shows both fields, while 5001 = 0 leaves whatever the
        ' earlier calls set. And is used, not AndAlso, so both values are read every time.
        If CInt(GetValue(5001)) > 0 And CBool(GetValue(5252)) = True Then
            Me.SetHiddenStatus(235, False)
            Me.SetHiddenStatus(236, False)
        End If

        ' Applies the power setting as the last step of the defaults.
        CL395()
    End Sub

#End Region

#Region "Contour Events"

    'Offset Corner Blend
    Sub CL549()
        ' Runs corner blend, look-ahead, offset update and toolpath visibility in that order with
        ' the stored flags, then repeats the 235/236 rule from DoDefaults.
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)

        WireEDM.LookAhead(Me)

        WireEDM.OffsetChanged(Me, OperationType)

        WireEDM.ShowHideOffsetToolpath(Me)

        If CInt(GetValue(5001)) > 0 And CBool(GetValue(5252)) = True Then
            Me.SetHiddenStatus(235, False)
            Me.SetHiddenStatus(236, False)
        End If

    End Sub

    'Secondary Stop
    Sub CL5227()
        WireEDM.SecondaryStop(Me, OperationType)
    End Sub

    'Contour Type Flag Changed
    Sub CL594()
        ' CL5245 follows, so the cutoff strategy and its distance check run again after the
        ' contour type changes.
        WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)

        'Adjusting the GUI Labels when Skim Cut is turned OFF
        CL5245()
    End Sub

    'Skim Cut Change
    Sub CL5224()
        WireEDM.SkimCutOff(Me, OperationType)

        'Changes the Main Strategy Labels on the module
        CL5245()

        'Display the next Cut tab if ther is no skim cut and OperationType is not turning/drilling
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        ' Receives the Only1Pass computed just above, after SkimCutOff and CL5245 have run, rather
        ' than the value from DoDefaults.
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    'Final Cut Retraction
    Sub CL5236()
        WireEDM.RetractFinalCut(Me, OperationType)
        ' Checks field 5232 rather than the triggering 5236; CL5232 also validates that field.
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub

    'Last Cut Retract
    Sub CL5235()
        ' Passes True to RetractBetweenCuts; the zero check then looks at field 5231, which CL5231
        ' also validates.
        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub

    Sub CL5231()
        ' RetractLength runs first, so the validity check sees field 5231 as it stands afterwards.
        WireEDM.RetractLength(Me, OperationType)
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub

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

    'Cut Off Strategy
    Sub CL5245()
        ' Also called from CL594, CL5224 and CL5001. The cut-off distance check always runs after
        ' the strategy has been set.
        WireEDM.SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Sub CL90()
        ' Makes the same SecondaryStop call as CL5227, then adds the cut-off distance check.
        WireEDM.SecondaryStop(Me, OperationType)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Sub CL5223()
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    'Main cut Strategies
    Sub CL5001()
        ' Refreshed before PrimaryStrategyChange so that call gets the flag for the new strategy;
        ' CL5245 and OffsetChanged then follow it.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)

        'Changes the parameters on the Skim Cut Pages depending on the Main Strategy
        CL5245()
        WireEDM.OffsetChanged(Me, OperationType)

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
        ' The entry check runs before EntryExitDistance; CL226 uses the same order with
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

#Region "OffSet Events"

    Sub CL185()
        ' CL185, CL179, CL297 and CL184 all run this same planes validation with the stored
        ' OperationType.
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Sub CL179()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Sub CL297()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Sub CL184()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Sub CL182()
        WireEDMErrorChecking.CheckForZeroValue(Me, 182)
    End Sub

#End Region

#Region "Power Triggers"

    Sub CL395()
        ' Also called at the end of DoDefaults.
        WireEDM.PowerZMitsubishi(Me)
    End Sub

#End Region

#Region "Offset Hidden On Power Cards"

    Sub CL5148()
        ' Every handler from CL5148 to CL5157 and from CL5093 to CL5102 makes this same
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

#Region "Others"

    Sub CL5344()
        ' FeatureExtension gets only Me, none of the stored flags.
        WireEDM.FeatureExtension(Me)
    End Sub

    Sub CL5252()

        'Regulating the offset UI fields when the "BlendCorners checkbox changes state
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)

        ' Same 235/236 rule as DoDefaults. Unlike CL549, there is no look-ahead, offset update or
        ' toolpath show/hide before it.
        If CInt(GetValue(5001)) > 0 And CBool(GetValue(5252)) = True Then
            Me.SetHiddenStatus(235, False)
            Me.SetHiddenStatus(236, False)
        End If
    End Sub
#End Region

End Class
