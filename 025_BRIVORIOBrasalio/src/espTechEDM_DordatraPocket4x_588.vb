Imports ESPRIT
Imports ESPRIT.Constants

''' <summary>
''' Rules for the four-axis pocket operation. The type and pass flags are computed once in
''' DoDefaults and reused by every handler.
''' </summary>
Public Class espTechEDM_DordatraPocket4x_588
    Inherits BaseTech

    ''' <summary>
    ''' Until DoDefaults runs, these hold VB defaults: OperationType 0, which equals Contour2Axis,
    ''' and both flags False.
    ''' </summary>
    Private Only1Pass As Boolean
    Private OperationType As Short
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6
    Private IsLandAndTaper As Boolean

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    Public Overrides Sub DoDefaults()

        OperationType = SetOperationType(Me)
        ' Land-and-taper is only looked up for Contour2Axis; every other type forces it False.
        If OperationType = Contour2Axis Then
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        ' Only1Pass depends on the type and the land flag, so it must follow them; Initialization
        ' needs all three.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

        ' 473 and 178 are hidden here, and 473 starts as a copy of 179.
        SetHiddenStatus(473, True)
        SetHiddenStatus(178, True)
        SetValue(473, CDbl(GetValue(179)))

    End Sub

    Public Sub CL549() 'Esprit Read 'Corner Blend'
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5236() 'Esprit Read 'Retract Final Cut'
        RetractFinalCut(Me, OperationType)
        ' After the retract toggle, the matching length (5232 here, 5231 below) is checked for a
        ' zero value.
        CheckForZeroValue(Me, 5232)
    End Sub
    Public Sub CL5235() 'Esprit Read 'Retract Between Cuts'
        RetractBetweenCuts(Me, OperationType, True)
        CheckForZeroValue(Me, 5231)
    End Sub
    Public Sub CL5231() 'Esprit Read 'Retract Length'
        RetractLength(Me, OperationType)
        CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub
    Public Sub CL5232() 'Esprit Read 'Final Retract Length'
        CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub
    Public Sub CL5237() 'Esprit Read 'Exit Move'
        ExitMove(Me, OperationType)
    End Sub
    Public Sub CL5238() 'Esprit Read 'Exit Perp Distance'
        CheckForExitError(Me, OperationType)
    End Sub
    Public Sub CL5239() 'Esprit Read 'Exit Dist Percent'
        CheckForExitError(Me, OperationType)
    End Sub
    Public Sub CL5001() 'bAfterInput
        ' Only1Pass is recomputed after input, but OperationType and IsLandAndTaper keep the
        ' values from DoDefaults.
        Me.Only1Pass = SetOnly1Pass(Me, OperationType, Me.IsLandAndTaper)
        PrimaryStrategyChange(Me, OperationType, Me.Only1Pass, Me.IsLandAndTaper)
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL403() 'Esprit Read 'Program Name'
    End Sub
    Public Sub CL5335() 'Esprit Read 'Internal Cuts Corner Radii'
        InternalCornerRounding(Me, OperationType)
        CheckForInternalCornerRounding(Me)
    End Sub
    Public Sub CL5336() 'Esprit Read 'Internal Corner Factor'
        CheckForInternalCornerRounding(Me)
    End Sub
    Public Sub CL228() 'Esprit Read 'Entry Type'
        EntryMove(Me, OperationType)
    End Sub
    Public Sub CL227() 'Esprit Read 'Entry Perp Distance'
        CheckForEntryError(Me, OperationType)
        ' Both entry fields are error-checked; the distance drives EntryExitDistance and the
        ' percent drives EntryExitRadius.
        EntryExitDistance(Me, OperationType)
    End Sub
    Public Sub CL226() 'Esprit Read 'Entry Dist Percent'
        CheckForEntryError(Me, OperationType)
        EntryExitRadius(Me, OperationType)
    End Sub
    Public Sub CL217() 'Esprit Read 'Wire Diameter'
        CheckForZeroValue(Me, 217)
    End Sub
    Public Sub CL185() 'Esprit Read 'Lower Z Plane'
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL179() 'Esprit Read 'Taper Thickness'
        SetValue(473, CDbl(GetValue(179)))
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL297() 'Esprit Read 'Chamfer Z Plane'
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL178() 'Esprit Read 'Part Thickness'
        ' 473 is kept equal to 179, e.g. 178 = 20 and 179 = 5 give 5, as an edit of 179 or 473
        ' also does.
        SetValue(473, CDbl(GetValue(179)))
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL473() 'Esprit Read 'Top Z Plane'
        ' A direct edit of 473 is overwritten with 179 before the planes are validated.
        SetValue(473, CDbl(GetValue(179)))
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL184() 'Esprit Read 'Upper Z Plane'
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL182() 'Esprit Read 'Starter Hole Diameter'
        CheckForZeroValue(Me, 182)
    End Sub
    Public Sub CL5337() 'Esprit Read 'Pocket 4 Axis Core Offset Strategy'
        Pocket4axisCoreStrategy(Me)
    End Sub
    Public Sub CL5338() 'Esprit Read 'Pocket 4 Axis Slug Remove Strategy'
        Pocket4axisSlugStrategy(Me)
    End Sub
    Public Sub CL5341() 'Esprit Read 'Pocket 4 Axis Clearance Cut Strategy'
        Pocket4axisClearanceStrategy(Me)
    End Sub
    ''' <summary>
    ''' All A and B axis compensation fields share one handler, so any change re-runs the offset
    ''' update.
    ''' </summary>
    Public Sub CL5148() 'Esprit Read 'Compensate A Axis From Name'
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5149() 'Esprit Read 'Compensate A Axis From End'
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5150() 'Esprit Read 'A Axis Comp From Plane Used'
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5151() 'Esprit Read 'A Axis Comp At Plane Num'
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5152() 'Esprit Read 'A Axis Take Up Ratio 1'
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5153() 'Esprit Read 'A Axis Comp At Plane 1'
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5154() 'Esprit Read 'A Axis Take Up Ratio 2'
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5155() 'Esprit Read 'A Axis Comp At Plane 2'
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5156() 'Esprit Read 'A Axis Take Up Ratio 3'
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5157() 'Esprit Read 'A Axis Comp At Plane 3'
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5093() 'Esprit Read 'Compensate B Axis From Name'
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5094() 'Esprit Read 'Compensate B Axis From End'
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5095() 'Esprit Read 'B Axis Comp From Plane Used'
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5096() 'Esprit Read 'B Axis Comp At Plane Num'
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5097() 'Esprit Read 'B Axis Take Up Ratio 1'
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5098() 'Esprit Read 'B Axis Comp At Plane 1'
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5099() 'Esprit Read 'B Axis Take Up Ratio 2'
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5100() 'Esprit Read 'B Axis Comp At Plane 2'
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5101() 'Esprit Read 'B Axis Take Up Ratio 3'
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5102() 'Esprit Read 'B Axis Comp At Plane 3'
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5460() 'Esprit Read 'Select Advanced Strategy'
        ShowHidePocket4axisAdvancedStrategy(Me)
    End Sub

End Class
