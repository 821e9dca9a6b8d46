Imports ESPRIT
Imports ESPRIT.Constants

''' <summary>
''' Rules for the turn contour operation; planes 473, 297, 178 and 179 are reconciled in each of
''' their handlers before PlanesValidation.
''' </summary>
Public Class espTechEDM_DordatraTurnContour_601
    Inherits BaseTech

    Private Only1Pass As Boolean
    ''' <summary>
    ''' Set only in DoDefaults; CL5001 recomputes Only1Pass but never OperationType.
    ''' </summary>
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

        ' Same setup as the pocket rules, without hiding 473 and 178 or copying 179.
        OperationType = SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

    End Sub

    Public Sub CL549() 'Esprit Read 'Corner Blend'
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        OffsetChanged(Me, OperationType)
    End Sub
    ''' <summary>
    ''' The contour type change uses the Only1Pass from the last DoDefaults or CL5001 run.
    ''' </summary>
    Public Sub CL594() 'Esprit Read 'Contour Type'
        ContourTypeChange(Me, OperationType, Only1Pass)
    End Sub
    Public Sub CL5236() 'Esprit Read 'Retract Final Cut'
        RetractFinalCut(Me, OperationType)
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
    Public Sub CL5223() 'Esprit Read 'Cutoff Dist From Turn Centerline'
        CheckForCutOffDistance(Me)
    End Sub
    Public Sub CL5001() 'bAfterInput
        Me.Only1Pass = SetOnly1Pass(Me, OperationType, Me.IsLandAndTaper)
        PrimaryStrategyChange(Me, OperationType, Me.Only1Pass, Me.IsLandAndTaper)
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5335() 'Esprit Read 'Internal Cuts Corner Radii'
        InternalCornerRounding(Me, OperationType)
        CheckForInternalCornerRounding(Me)
    End Sub
    Public Sub CL5336() 'Esprit Read 'Internal Corner Factor'
        CheckForInternalCornerRounding(Me)
    End Sub
    Public Sub CL179() 'Esprit Read 'Taper Thickness'

        ' Rounding to 5 places lets top and chamfer count as equal despite float noise, which
        ' picks one of three branches.
        Dim difference As Double = Math.Round((CDbl(GetValue(473)) - CDbl(GetValue(297))), 5)
        If difference > 0 Then       'top>chamfer
            ' Top above chamfer: top follows thickness plus taper, e.g. 178 = 20 and 179 = -5 give
            ' 25.
            SetValueOnlyIfNew(Me, 473, CDbl(GetValue(178)) + Math.Abs(CDbl(GetValue(179))))
        ElseIf difference < 0 Then  'top<chamfer
            ' Top below chamfer: chamfer is only lowered, never raised, to 178 + |179|.
            If (Math.Round(CDbl(GetValue(297)) - (CDbl(GetValue(178)) + Math.Abs(CDbl(GetValue(179)))), 5) > 0) Then
                SetValueOnlyIfNew(Me, 297, CDbl(GetValue(178)) + Math.Abs(CDbl(GetValue(179))))
            End If
        ElseIf difference = 0 Then
            ' Equal planes move together, only when they sit above 178 + |179|.
            If (CDbl(GetValue(473)) > (CDbl(GetValue(178)) + Math.Abs(CDbl(GetValue(179))))) Then
                SetValueOnlyIfNew(Me, 473, CDbl(GetValue(178)) + Math.Abs(CDbl(GetValue(179))))
                SetValueOnlyIfNew(Me, 297, CDbl(GetValue(178)) + Math.Abs(CDbl(GetValue(179))))
            End If
        End If
        PlanesValidation(Me, OperationType)

    End Sub
    Public Sub CL297() 'Esprit Read 'Chamfer Z Plane'

        Dim difference As Double = Math.Round((CDbl(GetValue(473)) - CDbl(GetValue(297))), 5)

        If difference > 0 Then 'top>chamfer
            ' Chamfer under the thickness: thickness drops to the chamfer, then taper fills the
            ' gap to top, e.g. top 25 and chamfer 15 give 178 = 15, 179 = 10.
            If CDbl(GetValue(297)) - CDbl(GetValue(178)) < 0 Then
                SetValueOnlyIfNew(Me, 178, CDbl(GetValue(297)))
                SetValueOnlyIfNew(Me, 179, CDbl(GetValue(473)) - CDbl(GetValue(178)))
            End If
        ElseIf difference < 0 Then 'top<chamfer
            ' Chamfer above the taper top: taper grows, e.g. 178 = 20, 179 = 5 and chamfer 30 give
            ' 179 = 10; equal planes change nothing.
            If CDbl(GetValue(297)) - (CDbl(GetValue(178)) + CDbl(GetValue(179))) > 0 Then
                SetValueOnlyIfNew(Me, 179, CDbl(GetValue(297)) - CDbl(GetValue(178)))
            End If
        End If
        PlanesValidation(Me, OperationType)

    End Sub
    Public Sub CL473() 'Esprit Read 'Top Z Plane'

        Dim difference As Double = Math.Round((CDbl(GetValue(473)) - CDbl(GetValue(297))), 5)

        ' Top over chamfer: taper absorbs the change, e.g. top 28 and 178 = 20 give 179 = 8. Top
        ' under chamfer: thickness becomes top. Equal: only validation.
        If difference > 0 Then
            SetValueOnlyIfNew(Me, 179, CDbl(GetValue(473)) - CDbl(GetValue(178)))
        ElseIf difference < 0 Then
            SetValueOnlyIfNew(Me, 178, CDbl(GetValue(473)))
        End If

        PlanesValidation(Me, OperationType)

    End Sub
    Public Sub CL178() 'Esprit Read 'Part Thickness'

        Dim difference As Double = Math.Round((CDbl(GetValue(473)) - CDbl(GetValue(297))), 5)

        If difference > 0 Then
            ' Chamfer is raised to at least the new thickness before taper is recomputed from top.
            If Math.Round(CDbl(GetValue(297)) - CDbl(GetValue(178)), 5) < 0 Then
                SetValueOnlyIfNew(Me, 297, CDbl(GetValue(178)))
            End If

            SetValueOnlyIfNew(Me, 179, CDbl(GetValue(473)) - CDbl(GetValue(178)))
        ElseIf difference < 0 Then
            ' Top below chamfer: top follows thickness, taper untouched.
            SetValueOnlyIfNew(Me, 473, CDbl(GetValue(178)))
        ElseIf difference = 0 Then
            ' Equal planes are both lifted only if thickness now exceeds them.
            If CDbl(GetValue(473)) < CDbl(GetValue(178)) Then
                SetValueOnlyIfNew(Me, 473, CDbl(GetValue(178)))
                SetValueOnlyIfNew(Me, 297, CDbl(GetValue(178)))
            End If
        End If

        ' Validation runs last so it sees the adjusted planes.
        PlanesValidation(Me, OperationType)

    End Sub
    Public Sub CL185() 'Esprit Read 'Lower Z Plane'
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL184() 'Esprit Read 'Upper Z Plane'
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL228() 'Esprit Read 'Entry Type'
        EntryMove(Me, OperationType)
    End Sub
    Public Sub CL227() 'Esprit Read 'Entry Perp Distance'
        CheckForEntryError(Me, OperationType)
        EntryExitDistance(Me, OperationType)
    End Sub
    Public Sub CL226() 'Esprit Read 'Entry Dist Percent'
        CheckForEntryError(Me, OperationType)
        EntryExitRadius(Me, OperationType)
    End Sub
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
    Public Sub CL5344() 'Esprit Read 'Feature Extension'
        FeatureExtension(Me)
    End Sub

End Class
