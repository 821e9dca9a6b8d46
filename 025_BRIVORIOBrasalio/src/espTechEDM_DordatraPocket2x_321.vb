Imports System.Math
Imports ESPRIT.Const
Imports ESPRIT.WireEDM

''' <summary>
''' Pocket technology that keeps heights and planes consistent when one of them is edited.
''' Parameters 473, 297, 178 and 179 are tied together: 178 is a base height, and 178 + |179| is
''' the top that the handlers keep at 473 or 297.
''' </summary>
Public Class espTechEDM_DordatraPocket2x_321
    Inherits BaseTech

    ''' <summary>
    ''' Only1Pass and OperationType are written in DoDefaults, and Only1Pass again in CL5001. A
    ''' handler that runs before DoDefaults sees False and 0, and 0 equals Contour2Axis.
    ''' </summary>
    Private Only1Pass As Boolean
    Private OperationType As Short
    ''' <summary>
    ''' Operation-type codes compared with OperationType. The numbers must match what
    ''' WireEDM.SetOperationType returns.
    ''' </summary>
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6

    Dim IsLandAndTaper As Boolean

    Public Sub New()
        MyBase.New()
    End Sub


#Region "Overridden Methods"

    Public Overrides Sub DoBeforeProcessOperationRules()
        'Code to be run before the ProcessProductionRules procedure
        'Placement of code here will result in the code runnning before all operation rules
    End Sub

    Public Overrides Sub DoBeforeRebuild()
        'This procedure is executed after everything is parsed but before user procedures and/or rules are run
        'Commands placed in this procedure will be run everytime the technology is rebuilt regardless of the selection process
        'In most cases the code placed here will be commands you always want to run with your technology
    End Sub

    Public Overrides Sub DoAfterRebuild()
        'Code to be run after the DoBeforeRebuild, UserProcedures, ProcessProductionRules and RunCL commands have been parsed
        'Placement of code here will result in the code runnning at the end of the rebuild code
        'After the technology is complete (this code will always run with your technology) and can include formatting initial values, assigning group statuses, visibilities, etc.
    End Sub

    Public Overrides Sub DoDefaults()
        ' Must run first, because every later call in this method takes OperationType.
        OperationType = WireEDM.SetOperationType(Me)

        'Assigns opposite value of "Enable land and taper"
        If OperationType = Contour2Axis Then IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me) Else IsLandAndTaper = False

        'OperationType (2 Pocket2Axis, 3 Pocket4Axis, 0 Contour2Axis, 1 Contour4Axis)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        ' Initialization receives all three derived values, so it has to stay after they are
        ' set.
        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

    End Sub

#End Region

#Region "id_284"
    Sub CL549()
        'Set Offset Corner Blend if applicable
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        ' OffsetChanged runs after the corner blend is set, so it works with the blend already
        ' in place.
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

#Region "Rules"
    Sub CL5236()
        WireEDM.RetractFinalCut(Me, OperationType)
        ' Checks 5232 rather than the handler's own number: after RetractFinalCut, 5232 is
        ' tested for zero.
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub

    Sub CL5235()
        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        ' Checks 5231 for zero after RetractBetweenCuts, not the handler's own number.
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub
    Sub CL5231()
        WireEDM.RetractLength(Me, OperationType)
        ' CL5232 uses the same range check, so 5231 and 5232 are validated the same way.
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub
    Sub CL5232()
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub


    Sub CL5237()
        WireEDM.ExitMove(Me, OperationType)
    End Sub
    Sub CL5238()
        ' 5238 and 5239 share one exit check, so either edit runs the same exit validation.
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub
    Sub CL5239()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    '' Enable Land and Taper
    Sub CL5001()

        'OperationType (2 Pocket2Axis, 3 Pocket4Axis, 0 Contour2Axis, 1 Contour4Axis)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        ' IsLandAndTaper is not re-read here. The Only1Pass above was recomputed from the
        ' value DoDefaults stored.
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    '' 1 Pass Offset During Strategy Change
    Sub CL403()
        WireEDM.PocketStrategy(Me, Only1Pass, OperationType)
    End Sub
#End Region

#End Region

#Region "Internal Corner Rounding"

    '' Internal Corner Rounding Radius and Offset
    Sub CL5335()
        WireEDM.InternalCornerRounding(Me, OperationType)
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    Sub CL5336()
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

#End Region

#Region "Entry Move"

    '' Entry Move
    Sub CL228()
        WireEDM.EntryMove(Me, OperationType)
    End Sub

    '' Entry Distance
    Sub CL227()
        ' The entry check runs before EntryExitDistance. Swapping them changes which state the
        ' check sees.
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitDistance(Me, OperationType)
    End Sub

    '' Entry Radius
    Sub CL226()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub

    '' Main Offset
    Sub CL217()
        WireEDMErrorChecking.CheckForZeroValue(Me, 217)
    End Sub

    '' Plane
    Sub CL185()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

#End Region

#Region "id_178"

    '' 1 Pass Offset From Side
    Sub CL179()

        Dim result1 As Double
        ' Rounding to 5 decimals makes differences under about 0.000005 count as equal, so
        ' floating noise cannot pick the above or below branch.
        result1 = Round(GetValue(473) - GetValue(297), 5)

        ' 473 above 297: 473 is pulled to 178 + |179|. Example: 178 = 10, 179 = 5, 473 = 20,
        ' 297 = 12 gives 473 = 15.
        If result1 > 0 Then
            WireEDM.SetValueOnlyIfNew(Me, 473, GetValue(178) + Abs(GetValue(179)))
        ElseIf result1 < 0 Then
            ' 297 above 473: 297 is only lowered to 178 + |179|, never raised.
            If (Math.Round((GetValue(297) - (GetValue(178) + Abs(GetValue(179)))), 5) > 0) Then WireEDM.SetValueOnlyIfNew(Me, 297, GetValue(178) + Abs(GetValue(179)))
        ElseIf result1 = 0 Then
            ' Planes coincide: both move together, staying equal, only when 473 exceeds 178 +
            ' |179|.
            If CDbl(GetValue(473)) > (CDbl(GetValue(178)) + Abs(CDbl(GetValue(179)))) Then
                WireEDM.SetValueOnlyIfNew(Me, 473, GetValue(178) + Abs(GetValue(179)))
                WireEDM.SetValueOnlyIfNew(Me, 297, GetValue(178) + Abs(GetValue(179)))
            End If
        End If
        ' Validation runs after the adjustments, so it sees the corrected planes.
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    '' CS Plane
    Sub CL297()

        Dim result1 As Double
        result1 = Math.Round((GetValue(473) - GetValue(297)), 5)

        If result1 > 0 Then
            ' 473 above 297 and 297 below the height: the height drops to 297. Then 179 is
            ' taken as 473 minus the height as read after that write, so keep this order.
            If (GetValue(297) - GetValue(178)) < 0 Then
                WireEDM.SetValueOnlyIfNew(Me, 178, GetValue(297))
                WireEDM.SetValueOnlyIfNew(Me, 179, GetValue(473) - GetValue(178))
            End If
        ElseIf result1 < 0 Then
            ' 297 above 473: 179 grows so that 178 + 179 reaches 297, and it is never shrunk
            ' here. Example: 178 = 10, 179 = 5, 297 = 18 gives 179 = 8.
            If (GetValue(297) - (CDbl(GetValue(178)) + CDbl(GetValue(179))) > 0) Then WireEDM.SetValueOnlyIfNew(Me, 179, GetValue(297) - GetValue(178))
        End If
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    '' ZP
    Sub CL473()


        Dim result1 As Double
        result1 = Math.Round((GetValue(473) - GetValue(297)), 5)

        ' 473 above 297: 179 is reset so that 178 + 179 equals 473. If 473 is below, the
        ' height takes 473 instead. Equal planes change nothing.
        If result1 > 0 Then
            WireEDM.SetValueOnlyIfNew(Me, 179, GetValue(473) - GetValue(178))
        ElseIf result1 < 0 Then
            WireEDM.SetValueOnlyIfNew(Me, 178, GetValue(473))
        End If
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    '' Height
    Sub CL178()

        Dim result1 As Double
        result1 = Math.Round((GetValue(473) - GetValue(297)), 5)

        ' 473 above 297: 297 may not stay below the new height, and 179 is recomputed from
        ' 473. Example: 473 = 20, 297 = 12, 178 set to 15 gives 297 = 15 and 179 = 5.
        If result1 > 0 Then
            If (Math.Round((GetValue(297) - GetValue(178)), 5) < 0) Then WireEDM.SetValueOnlyIfNew(Me, 297, GetValue(178))
            WireEDM.SetValueOnlyIfNew(Me, 179, GetValue(473) - GetValue(178))
        ElseIf result1 < 0 Then
            ' 297 above 473: 473 follows the height.
            WireEDM.SetValueOnlyIfNew(Me, 473, GetValue(178))
        ElseIf result1 = 0 Then
            ' Planes coincide: both are raised to the height only when it is above them, and
            ' they are never lowered here.
            If CDbl(GetValue(473)) < CDbl(GetValue(178)) Then
                WireEDM.SetValueOnlyIfNew(Me, 473, GetValue(178))
                WireEDM.SetValueOnlyIfNew(Me, 297, GetValue(178))
            End If
        End If
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    '' ZS Plane (of the clamp)
    Sub CL184()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
#End Region
    '' Retract Clearance Plane for the retract option ID_307
    Sub CL182()
        WireEDMErrorChecking.CheckForZeroValue(Me, 182)
    End Sub

#Region "Offsets"
    '' Main Offset
    Sub CL5148()
        ' Every offset parameter in this region routes to OffsetChanged with OperationType, so
        ' all offset recalculation goes through that one call.
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    '' 1 Pass Offset From Side
    Sub CL5149()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    '' 1 Pass Offset Primary Pass
    Sub CL5150()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    '' 1 Pass Offset Secondary Pass
    Sub CL5151()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    '' Finish Offset From Side
    Sub CL5152()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    '' Take over Offset From Side 7 Enter
    Sub CL5153()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    '' Number of Finish Passes
    Sub CL5154()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    '' Take over from Open end
    Sub CL5155()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    '' Enable Finish Passes
    Sub CL5156()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    '' Enable Coned Tapers
    Sub CL5157()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    '' Conse
    Sub CL5093()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    '' Distance From Side
    Sub CL5094()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    '' Helix Radius
    Sub CL5095()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    '' Taper Angle
    Sub CL5096()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    '' Enable Land
    Sub CL5097()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    '' Enable Land
    Sub CL5098()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    '' Start Pattern
    Sub CL5099()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    '' Main Offset (Taper)
    Sub CL5100()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    '' Main From Side (Taper)
    Sub CL5101()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    '' Main From Side (Taper)
    Sub CL5102()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
#End Region

End Class
