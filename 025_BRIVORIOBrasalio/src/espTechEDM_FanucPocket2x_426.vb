Imports ESPRIT.Const
Imports ESPRIT

''' <summary>
''' Pocket handlers. The fields below are computed in DoDefaults and reused by every rule handler. A
''' handler that runs before DoDefaults sees the language defaults: False, and OperationType 0,
''' which reads as Contour2Axis.
''' </summary>
Public Class espTechEDM_FanucPocket2x_426 : Inherits BaseTech
    ''' <summary>
    ''' Recomputed only in DoDefaults and CL5001; every other handler uses the cached value.
    ''' </summary>
    Dim Only1Pass As Boolean

    'Operation Types
    Dim OperationType As Short
    ''' <summary>
    ''' Codes compared against OperationType. The value 0 is also the field's unset default.
    ''' </summary>
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6

    'Land and Taper Option
    Dim IsLandAndTaper As Boolean

#Region "Virtual Methods"

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    ''' <summary>
    ''' Order matters here. OperationType decides whether SetIsLandAndTaper is called, both results
    ''' feed SetOnly1Pass, and all three feed Initialization.
    ''' </summary>
    Public Overrides Sub DoDefaults()

        'Set the operation type
        OperationType = SetOperationType(Me)

        'Set Land and Taper Option
        If OperationType = Contour2Axis Then
            ' Land and taper is looked up only for 2-axis contours.
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else
            ' Reset explicitly so that a repeated DoDefaults on the same instance cannot keep a
            ' True left over from an earlier operation type.
            IsLandAndTaper = False
        End If

        'Set Single Pass Option
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        'Initialize fields
        Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

    End Sub
#End Region

#Region "Rules Calls"

    ' param 549
    ' Call Line #549 on 0, (the resultto be Blend)
    ' Dialog Box Rule - Param: 190   Prompt: Corner Blend
    Public Sub CL549()

        ' The corner blend is adjusted first; OffsetChanged then recomputes the offsets from
        ' whatever that call left.
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        OffsetChanged(Me, OperationType)

    End Sub

    ' param 5236
    ' Call Line #261 on 2, (the value to be TravelOffset3)
    ' Dialog Box Rule - Param: 261   Prompt: Last Roughing Pass (Clear)      Section: INPUTS
    Public Sub CL5236()

        RetractFinalCut(Me, OperationType)
        ' The zero check is made on 5232, the retract length paired with this clearance, not on
        ' 5236 itself.
        CheckForZeroValue(Me, 5232)

    End Sub

    ' param 5235
    ' Call Line #244 on 2, (the value to be TravelOffset2)
    ' Dialog Box Rule - Param: 244   Prompt: Betw Cut (Clear):               Section: INPUTS
    Public Sub CL5235()

        RetractBetweenCuts(Me, OperationType, True)
        ' The zero check targets 5231, the length paired with this between-cut clearance.
        CheckForZeroValue(Me, 5231)

    End Sub

    ' param 5231
    ' Call Line #5231 on 2, (the value to be TravelOffset2)
    ' Dialog Box Rule - Param: 244   Prompt: Betw Cut (Clear):               Section: INPUTS
    Public Sub CL5231()

        ' The length is adjusted before the validity check, so the check sees the final value.
        RetractLength(Me, OperationType)

        CheckRetractLengthValidity(Me, 5231, OperationType)

    End Sub

    ' param 5232
    ' Call Line #5232 on 2, (the value to be TravelOffset2)
    ' Dialog Box Rule - Param: 8182   Prompt: Last Roughing Pass (Clear):               Section: INPUTS
    Public Sub CL5232()

        ' This field is only validated; unlike 5231, no length recomputation runs for it.
        CheckRetractLengthValidity(Me, 5232, OperationType)

    End Sub

    ' param 5237
    ' Call Line #269 on 0, (the value to be ExitMoveOffset)
    ' Dialog Box Rule - Param: 269   Prompt: Move Exit (+/-)                  Section: INPUTS
    Public Sub CL5237()

        ExitMove(Me, OperationType)

    End Sub

    ' param 5238
    ' Call Line #5238 on 0, (the value to be ExitWireAngle)
    ' Dialog Box Rule - Param: 203   Prompt: Angle of Exit Wire (Deg)        Section: INPUTS
    Public Sub CL5238()

        ' CL5238 and CL5239 run the same exit check, so editing either exit angle field triggers
        ' it.
        CheckForExitError(Me, OperationType)

    End Sub

    ' param 5239
    ' Call Line #277 on 0, (the value to be ExitWireAngle)
    ' Dialog Box Rule - Param: 277   Prompt: Angle of Exit Wire (Deg)        Section: INPUTS
    Public Sub CL5239()

        CheckForExitError(Me, OperationType)

    End Sub

    ' param 5001
    ' Call Line #5001 on 0, (the resultto be Strategy1)
    ' Dialog Box Rule - Param: 5001   Prompt: Rough Only    Checked: 1 Unchecked: 0  Section: Parameters
    Public Sub CL5001()

        ' Must be refreshed before PrimaryStrategyChange so the strategy uses the new Rough Only
        ' state. It is stored in the field so that later handlers such as CL549 and CL403 use it
        ' too.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        OffsetChanged(Me, OperationType)

    End Sub

    ' param 403
    ' Call Line #404 on 2, (the result to be StrategyChoice1)
    ' Dialog Box Rule - Param: 404   Prompt: Pocket Cut    Section: INPUTS
    Public Sub CL403()

        ' Uses the cached Only1Pass, which reflects Rough Only as last set by DoDefaults or
        ' CL5001.
        PocketStrategy(Me, Only1Pass, OperationType)

    End Sub

    ' param 5335
    ' Call Line #5335 on 0, (the result to be Rounding3)
    ' Dialog Box Rule - Param: 8176   Prompt: Internal Corners
    Public Sub CL5335()

        InternalCornerRounding(Me, OperationType)
        ' Rounding is applied before the check, so the check validates the rounded setting.
        CheckForInternalCornerRounding(Me)

    End Sub

    ' param 5336
    ' Param not found - PrecisionIncrement
    Public Sub CL5336()

        ' A precision change only reruns the check; the rounding itself is not recomputed.
        CheckForInternalCornerRounding(Me)

    End Sub

    ' param 228
    ' Call Line #228 on 0, (the result to be Move)
    ' Dialog Box Rule - Param: 228   Prompt: Move Entry                       Section: INPUTS
    Public Sub CL228()

        EntryMove(Me, OperationType)

    End Sub

    ' param 227
    ' Call Line #227 on 0, (the value to be Distance)
    ' Dialog Box Rule - Param: 227   Prompt: Wire Angle (Deg)                Section: INPUTS
    Public Sub CL227()

        ' The entry error check runs before the distance recompute. CL226 uses the same order for
        ' the radius.
        CheckForEntryError(Me, OperationType)
        EntryExitDistance(Me, OperationType)

    End Sub

    ' param 226
    ' Call Line #226 on 0, (the value to be Radius)
    ' Dialog Box Rule - Param: 226   Prompt: Wire Angle (Deg)                Section: INPUTS
    Public Sub CL226()

        CheckForEntryError(Me, OperationType)
        EntryExitRadius(Me, OperationType)

    End Sub

    ' param 217
    ' Call Line #217 on 0, (the value to be DepthOffset1)
    ' Dialog Box Rule - Param: 217   Prompt: Top of Cutter (Z)                Section: INPUTS
    Public Sub CL217()

        CheckForZeroValue(Me, 217)

    End Sub

    ' param 185
    ' Call Line #185 on 0, (the value to be End)
    ' Dialog Box Rule - Param: 185   Prompt: End (X)                  Section: INPUTS
    Public Sub CL185()

        ' Start, End, Top, Bottom and Tool Direction all trigger the same full validation, so the
        ' order in which they are edited does not affect the check.
        PlanesValidation(Me, OperationType)

    End Sub

    ' param 179
    ' Call Line #179 on 0, (the value to be Start)
    ' Dialog Box Rule - Param: 179   Prompt: Start (X)                Section: INPUTS
    Public Sub CL179()

        PlanesValidation(Me, OperationType)

    End Sub

    ' param 297
    ' Call Line #297on 2, (the result to be ToolAxisDir)
    ' Dialog Box Rule - Prompt: Tool Direction    Section: INPUTS
    Public Sub CL297()

        PlanesValidation(Me, OperationType)

    End Sub

    ' param 178
    ' Call Line #178 on 0, (the value to be Bottom)
    ' Dialog Box Rule - Param: 178   Prompt: Bottom (Z)               Section: INPUTS
    Public Sub CL178()

        PlanesValidation(Me, OperationType)

    End Sub

    ' param 184
    ' Call Line #184 on 0, (the value to be Top)
    ' Dialog Box Rule - Param: 184   Prompt: Top (Z)                  Section: INPUTS
    Public Sub CL184()

        PlanesValidation(Me, OperationType)

    End Sub

    ' param 182
    ' Call Line #182 on 0, (the value to be Depth)
    ' Dialog Box Rule - Param: 182   Prompt: Depth (Z)                Section: INPUTS
    Public Sub CL182()

        CheckForZeroValue(Me, 182)

    End Sub

    ' param 5148
    ' Call Line #321 on 2, (the result to be Offset)
    ' Dialog Box Rule - Param: 321   Prompt: Layer 2 to Layer 1    Section: INPUTS
    Public Sub CL5148()

        ' Every layer-pair offset handler from here on makes this same call, so the recompute does
        ' not depend on which pair changed.
        OffsetChanged(Me, OperationType)

    End Sub

    ' param 5149
    ' Call Line #321 on 3, (the result to be Offset)
    ' Dialog Box Rule - Param: 321   Prompt: Layer 2 to Layer 2    Section: INPUTS
    Public Sub CL5149()

        OffsetChanged(Me, OperationType)

    End Sub

    ' param 5150
    ' Call Line #321 on 4, (the result to be Offset)
    ' Dialog Box Rule - Param: 321   Prompt: Layer 2 to Layer 3    Section: INPUTS
    Public Sub CL5150()

        OffsetChanged(Me, OperationType)

    End Sub

    ' param 5151
    ' Call Line #321 on 5, (the result to be Offset)
    ' Dialog Box Rule - Param: 321   Prompt: Layer 2 to Layer 4    Section: INPUTS
    Public Sub CL5151()

        OffsetChanged(Me, OperationType)

    End Sub

    ' param 5152
    ' Call Line #321 on 6, (the result to be Offset)
    ' Dialog Box Rule - Param: 321   Prompt: Layer 2 to Layer 5    Section: INPUTS
    Public Sub CL5152()

        OffsetChanged(Me, OperationType)

    End Sub

    ' param 5153
    ' Call Line #321 on 7, (the result to be Offset)
    ' Dialog Box Rule - Param: 321   Prompt: Layer 3 to Layer 1    Section: INPUTS
    Public Sub CL5153()

        OffsetChanged(Me, OperationType)

    End Sub

    ' param 5154
    ' Call Line #321 on 8, (the result to be Offset)
    ' Dialog Box Rule - Param: 321   Prompt: Layer 3 to Layer 2    Section: INPUTS
    Public Sub CL5154()

        OffsetChanged(Me, OperationType)

    End Sub

    ' param 5155
    ' Call Line #321 on 9, (the result to be Offset)
    ' Dialog Box Rule - Param: 321   Prompt: Layer 3 to Layer 3    Section: INPUTS
    Public Sub CL5155()

        OffsetChanged(Me, OperationType)

    End Sub

    ' param 5156
    ' Call Line #321 on 10, (the result to be Offset)
    ' Dialog Box Rule - Param: 321   Prompt: Layer 3 to Layer 4    Section: INPUTS
    Public Sub CL5156()

        OffsetChanged(Me, OperationType)

    End Sub

    ' param 5157
    ' Call Line #321 on 11, (the result to be Offset)
    ' Dialog Box Rule - Param: 321   Prompt: Layer 3 to Layer 5    Section: INPUTS
    Public Sub CL5157()

        OffsetChanged(Me, OperationType)

    End Sub

    ' param 5093
    ' Call Line #321 on 12, (the result to be Offset)
    ' Dialog Box Rule - Param: 321   Prompt: Layer 4 to Layer 1    Section: INPUTS
    Public Sub CL5093()

        OffsetChanged(Me, OperationType)

    End Sub

    ' param 5094
    ' Call Line #321 on 13, (the result to be Offset)
    ' Dialog Box Rule - Param: 321   Prompt: Layer 4 to Layer 2    Section: INPUTS
    Public Sub CL5094()

        OffsetChanged(Me, OperationType)

    End Sub

    ' param 5095
    ' Call Line #321 on 14, (the result to be Offset)
    ' Dialog Box Rule - Param: 321   Prompt: Layer 4 to Layer 3    Section: INPUTS
    Public Sub CL5095()

        OffsetChanged(Me, OperationType)

    End Sub

    ' param 5096
    ' Call Line #321 on 15, (the result to be Offset)
    ' Dialog Box Rule - Param: 321   Prompt: Layer 4 to Layer 4    Section: INPUTS
    Public Sub CL5096()

        OffsetChanged(Me, OperationType)

    End Sub

    ' param 5097
    ' Call Line #321 on 16, (the result to be Offset)
    ' Dialog Box Rule - Param: 321   Prompt: Layer 4 to Layer 5    Section: INPUTS
    Public Sub CL5097()

        OffsetChanged(Me, OperationType)

    End Sub

    ' param 5098
    ' Call Line #321 on 17, (the result to be Offset)
    ' Dialog Box Rule - Param: 321   Prompt: Layer 5 to Layer 1    Section: INPUTS
    Public Sub CL5098()

        OffsetChanged(Me, OperationType)

    End Sub

    ' param 5099
    ' Call Line #321 on 18, (the result to be Offset)
    ' Dialog Box Rule - Param: 321   Prompt: Layer 5 to Layer 2    Section: INPUTS
    Public Sub CL5099()

        OffsetChanged(Me, OperationType)

    End Sub

    ' param 5100
    ' Call Line #321 on 19, (the result to be Offset)
    ' Dialog Box Rule - Param: 321   Prompt: Layer 5 to Layer 3    Section: INPUTS
    Public Sub CL5100()

        OffsetChanged(Me, OperationType)

    End Sub

    ' param 5101
    ' Call Line #321 on 20, (the result to be Offset)
    ' Dialog Box Rule - Param: 321   Prompt: Layer 5 to Layer 4    Section: INPUTS
    Public Sub CL5101()

        OffsetChanged(Me, OperationType)

    End Sub

    ' param 5102
    ' Call Line #321 on 21, (the result to be Offset)
    ' Dialog Box Rule - Param: 321   Prompt: Layer 5 to Layer 5    Section: INPUTS
    Public Sub CL5102()

        OffsetChanged(Me, OperationType)

    End Sub

#End Region
End Class
