Imports System.Math
Imports ESPRIT.Const
Imports ESPRIT.WireEDM

''' <summary>
''' Dordatra pocket variant. At creation it computes only OperationType, and it adds visibility
''' rules for the entry coordinates and for parameters 404 and 3452.
''' </summary>
Public Class espTechEDM_DordatraPocket2xDordatra_383
    Inherits BaseTech

    Private Only1Pass As Boolean
    ''' <summary>
    ''' Set only in DoDefaults. Before that it is 0, the Contour2Axis code.
    ''' </summary>
    Private OperationType As Short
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
        OperationType = WireEDM.SetOperationType(Me)

        '' Hide or Show 'X' and 'Y' position of entry point based on ID_1273
        If Not (WireEDM.HideLeadInPointCoordinates(Me)) Then
            SetGroupStatus(False, "Entry")
        Else
            SetGroupStatus(True, "Entry")
        End If

        ' Called here so that 404 and 3452 get their hidden state at creation, not only when
        ' 1421 is changed.
        CL1421()
    End Sub

#End Region

#Region "id_1421"

    Sub CL1421()

        ' Exactly one of 404 and 3452 is visible. 1421 True hides 404 and shows 3452, and
        ' False does the reverse.
        If GetValue(1421) = True Then

            SetHiddenStatus(404, True)
            SetHiddenStatus(3452, False)
        Else

            SetHiddenStatus(404, False)
            SetHiddenStatus(3452, True)

        End If

    End Sub

#End Region

    Sub CL217()
        WireEDMErrorChecking.CheckForZeroValue(Me, 217)
    End Sub

#Region "Offsets"
    '' Main Offset
    Sub CL5148()
        ' All offset parameters route to OffsetChanged with OperationType, as in the 2x pocket
        ' technology.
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

    '' Plane
    Sub CL185()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub


#Region "id_178"

    '' 1 Pass Offset From Side
    Sub CL179()

        Dim result1 As Double
        ' Same plane rules as the 2x pocket class, so change both copies together. Rounding to
        ' 5 decimals treats differences under about 0.000005 as equal.
        result1 = Round(GetValue(473) - GetValue(297), 5)

        ' 473 above 297: 473 is set to 178 + |179|. Example: 178 = 10, 179 = 5, 473 = 20 gives
        ' 15.
        If result1 > 0 Then
            WireEDM.SetValueOnlyIfNew(Me, 473, GetValue(178) + Abs(GetValue(179)))
        ElseIf result1 < 0 Then
            ' 297 above 473: 297 is only ever lowered to 178 + |179|.
            If (Math.Round((GetValue(297) - (GetValue(178) + Abs(GetValue(179)))), 5) > 0) Then WireEDM.SetValueOnlyIfNew(Me, 297, GetValue(178) + Abs(GetValue(179)))
        ElseIf result1 = 0 Then
            If CDbl(GetValue(473)) > (CDbl(GetValue(178)) + Abs(CDbl(GetValue(179)))) Then
                WireEDM.SetValueOnlyIfNew(Me, 473, GetValue(178) + Abs(GetValue(179)))
                WireEDM.SetValueOnlyIfNew(Me, 297, GetValue(178) + Abs(GetValue(179)))
            End If
        End If
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)



    End Sub

    '' CS Plane
    Sub CL297()

        Dim result1 As Double
        result1 = Math.Round((GetValue(473) - GetValue(297)), 5)

        If result1 > 0 Then
            ' The height drops to 297. Then 179 is taken as 473 minus the height read after
            ' that write.
            If (GetValue(297) - GetValue(178)) < 0 Then
                WireEDM.SetValueOnlyIfNew(Me, 178, GetValue(297))
                WireEDM.SetValueOnlyIfNew(Me, 179, GetValue(473) - GetValue(178))
            End If
        ElseIf result1 < 0 Then
            ' 179 grows so that 178 + 179 reaches 297. Example: 178 = 10, 179 = 5, 297 = 18
            ' gives 179 = 8.
            If (GetValue(297) - (CDbl(GetValue(178)) + CDbl(GetValue(179))) > 0) Then WireEDM.SetValueOnlyIfNew(Me, 179, GetValue(297) - GetValue(178))
        End If
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    '' ZP
    Sub CL473()


        Dim result1 As Double
        result1 = Math.Round((GetValue(473) - GetValue(297)), 5)

        ' 473 above: 179 spans from the height up to 473. Below: the height takes 473. Equal:
        ' nothing changes.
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

        If result1 > 0 Then
            ' Example: 473 = 20, 297 = 12, 178 set to 15 gives 297 = 15 and 179 = 5.
            If (Math.Round((GetValue(297) - GetValue(178)), 5) < 0) Then WireEDM.SetValueOnlyIfNew(Me, 297, GetValue(178))
            WireEDM.SetValueOnlyIfNew(Me, 179, GetValue(473) - GetValue(178))
        ElseIf result1 < 0 Then
            WireEDM.SetValueOnlyIfNew(Me, 473, GetValue(178))
        ElseIf result1 = 0 Then
            ' Coinciding planes are only raised to the height, never lowered.
            If CDbl(GetValue(473)) < CDbl(GetValue(178)) Then
                WireEDM.SetValueOnlyIfNew(Me, 473, GetValue(178))
                WireEDM.SetValueOnlyIfNew(Me, 297, GetValue(178))
            End If
        End If
        ' Validation runs last, so it sees the planes after these adjustments.
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    '' ZS Plane (of the clamp)
    Sub CL184()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
#End Region

End Class
