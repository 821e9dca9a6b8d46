Imports ESPRIT.Const
Imports ESPRIT

''' <summary>
''' Turn contour handlers. Unlike the pocket classes, CL237 also runs at the end of DoDefaults to
''' set the initial visibility of field 5273.
''' </summary>
Public Class espTechEDM_FanucTurnContour_603 : Inherits BaseTech
    ''' <summary>
    ''' Cached; recomputed only in DoDefaults and CL5001, then used by CL549 and CL594.
    ''' </summary>
    Dim Only1Pass As Boolean

    'Operation Types
    Dim OperationType As Short
    ''' <summary>
    ''' Codes compared against OperationType. The field's default of 0 equals Contour2Axis.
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
    ''' CL237 is called last so that field 5273 is hidden or shown according to field 237 as
    ''' Initialization left it.
    ''' </summary>
    Public Overrides Sub DoDefaults()

        'Set the operation type
        OperationType = SetOperationType(Me)

        'Set Land and Taper Option
        If OperationType = Contour2Axis Then
            ' Land and taper applies only to 2-axis contours.
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else
            ' Reset so that a repeated DoDefaults cannot keep a True from an earlier type.
            IsLandAndTaper = False
        End If

        'Set Single Pass Option
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        'Initialize fields
        Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

        'Set hidden status
        CL237()

    End Sub
#End Region

#Region "Rules Calls"

    ' param 549
    ' Call Line #549 on 0, (the resultto be Blend)
    ' Dialog Box Rule - Param: 190   Prompt: Corner Blend
    Public Sub CL549()

        ' The blend is adjusted before the offsets are recomputed from it.
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        OffsetChanged(Me, OperationType)

    End Sub

    ' param 297
    ' Call Line #297 on 0, (the resultto be VerticalAngle)
    ' Dialog Box Rule - Param: 297   Prompt: Body Axis    Section: INPUTS
    Public Sub CL297()

        ' A Body Axis change runs the same plane validation as the Start, End, Top and Bottom
        ' fields.
        PlanesValidation(Me, OperationType)

    End Sub

    ' param 594
    ' Param not found - FixedProfile
    Public Sub CL594()

        ' The contour type change uses the cached Only1Pass, as last set by DoDefaults or CL5001.
        ContourTypeChange(Me, OperationType, Only1Pass)

    End Sub

    ' param 5236
    ' Call Line #261 on 2, (the value to be TravelOffset3)
    ' Dialog Box Rule - Param: 261   Prompt: Last Roughing Pass (Clear)      Section: INPUTS
    Public Sub CL5236()

        RetractFinalCut(Me, OperationType)
        ' The zero check is made on 5232, the paired retract length, not on 5236.
        CheckForZeroValue(Me, 5232)

    End Sub

    ' param 5235
    ' Call Line #244 on 2, (the value to be TravelOffset2)
    ' Dialog Box Rule - Param: 244   Prompt: Betw Cut (Clear):               Section: INPUTS
    Public Sub CL5235()

        RetractBetweenCuts(Me, OperationType, True)
        ' The zero check is made on 5231, the paired between-cut length.
        CheckForZeroValue(Me, 5231)

    End Sub

    ' param 5231
    ' Call Line #5231 on 2, (the value to be TravelOffset2)
    ' Dialog Box Rule - Param: 244   Prompt: Betw Cut (Clear):               Section: INPUTS
    Public Sub CL5231()

        ' Recomputed before validation, so the check sees the adjusted length.
        RetractLength(Me, OperationType)

        CheckRetractLengthValidity(Me, 5231, OperationType)

    End Sub

    ' param 5232
    ' Call Line #5232 on 2, (the value to be TravelOffset2)
    ' Dialog Box Rule - Param: 8182   Prompt: Last Roughing Pass (Clear):               Section: INPUTS
    Public Sub CL5232()

        ' Validation only; no recomputation runs for this field.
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

        ' The same exit check runs from both exit angle fields, CL5238 and CL5239.
        CheckForExitError(Me, OperationType)

    End Sub

    ' param 5239
    ' Call Line #277 on 0, (the value to be ExitWireAngle)
    ' Dialog Box Rule - Param: 277   Prompt: Angle of Exit Wire (Deg)        Section: INPUTS
    Public Sub CL5239()

        CheckForExitError(Me, OperationType)

    End Sub

    ' param 5223
    ' Call Line #5223 on 2, (the value to be CutOffDistance)
    ' Dialog Box Rule - Param: 5222   Prompt: Length from Face of Part            Section: CUTOFF DISTANCE FROM FACE OF PART
    Public Sub CL5223()

        ' The cut-off distance is validated only when this field changes.
        CheckForCutOffDistance(Me)

    End Sub

    ' param 5001
    ' Call Line #5001 on 0, (the resultto be Strategy1)
    ' Dialog Box Rule - Param: 5001   Prompt: Rough Only    Checked: 1 Unchecked: 0  Section: Parameters
    Public Sub CL5001()

        ' Refreshed before the strategy change so that it uses the new Rough Only state.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        OffsetChanged(Me, OperationType)

    End Sub

    ' param 5335
    ' Call Line #5335 on 0, (the result to be Rounding3)
    ' Dialog Box Rule - Param: 8176   Prompt: Internal Corners
    Public Sub CL5335()

        ' Rounding is applied before the check validates it; CL5336 runs only the check.
        InternalCornerRounding(Me, OperationType)
        CheckForInternalCornerRounding(Me)

    End Sub

    ' param 5336
    ' Param not found - PrecisionIncrement
    Public Sub CL5336()

        CheckForInternalCornerRounding(Me)

    End Sub

    ' param 179
    ' Call Line #179 on 0, (the value to be Start)
    ' Dialog Box Rule - Param: 179   Prompt: Start (X)                Section: INPUTS
    Public Sub CL179()

        PlanesValidation(Me, OperationType)

    End Sub

    ' param 178
    ' Call Line #178 on 0, (the value to be Bottom)
    ' Dialog Box Rule - Param: 178   Prompt: Bottom (Z)               Section: INPUTS
    Public Sub CL178()

        PlanesValidation(Me, OperationType)

    End Sub

    ' param 185
    ' Call Line #185 on 0, (the value to be End)
    ' Dialog Box Rule - Param: 185   Prompt: End (X)                  Section: INPUTS
    Public Sub CL185()

        PlanesValidation(Me, OperationType)

    End Sub

    ' param 184
    ' Call Line #184 on 0, (the value to be Top)
    ' Dialog Box Rule - Param: 184   Prompt: Top (Z)                  Section: INPUTS
    Public Sub CL184()

        PlanesValidation(Me, OperationType)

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

        ' The error check comes before the distance recompute; CL226 does the same for the radius.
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

    ' param 237
    ' Error message (from "CL5273") Lead mistakenly provided for contour finish pass
    Public Sub CL237()
        ' CDbl keeps fractional values, so 0.25 stays 0.25 and is not zero. Nothing gives 0,
        ' and a non-numeric string throws InvalidCastException.
        Dim LD As Double = CDbl(GetValue(237))

        ' Field 5273 is hidden when 237 is zero and shown for any other value, including negative
        ' ones.
        If LD = 0 Then
            SetHiddenStatus(5273, True)
        Else
            SetHiddenStatus(5273, False)
        End If
    End Sub

    ' param 5148
    ' Call Line #321 on 2, (the result to be Offset)
    ' Dialog Box Rule - Param: 321   Prompt: Layer 2 to Layer 1    Section: INPUTS
    Public Sub CL5148()

        ' Every layer-pair offset handler makes this same call, whichever pair changed.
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

    ' param 5344
    ' Call Line #5344 on 2, (the value to be FeatureExtension)
    ' Dialog Box Rule - Param: 206   Prompt: Contour Toolpath Extend
    Public Sub CL5344()

        ' The extension is recomputed only when this field changes; no other handler calls
        ' FeatureExtension.
        FeatureExtension(Me)

    End Sub

#End Region
End Class
