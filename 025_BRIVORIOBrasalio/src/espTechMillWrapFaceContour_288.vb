Imports ValvaFen
Imports EspritConstants
Imports ESPRIT.Visual_Basic
Imports ESPRIT.Both
Imports ESPRIT.Milling
Imports ESPRIT.SolidFeatures
Imports EspritGeometry
Imports EspritTools
Imports ESPRIT.ProUtilities
Imports EspritFeatures


''' <summary>
''' Handles field-change rules for wrap-face contour milling. Each CL&lt;n&gt; method runs for field
''' n. Metric and imperial pairs are kept in step, and dependent fields are shown or hidden.
''' </summary>
Public Class espTechMillWrapFaceContour_288
    Inherits BaseTech

    ''' <summary>
    ''' These hold the lead-in values as they were before the latest edit. The lead-out copies a
    ''' lead-in change only while it still equals that earlier lead-in value, so a lead-out the user
    ''' has changed separately is left alone.
    ''' </summary>
    Dim PreviousLeadInType As Integer
    Dim PreviousLeadInDistance As Double
    Dim PreviousLeadInRadius As Double
    Dim PreviousLeadInAngle As Double
    Dim PreviousLeadInSide As Integer

#Region " Events "
    Public Overrides Sub DoAfterSetSpeedFeeds()
        ' Before defaults are applied, feedrate null checks are skipped.
        If IsBeforeDoDefault Then Return
        SpeedsFeeds.IsNullAllTool1Feedrate(Me)
        SpeedsFeeds.IsNullAllTool2Feedrate(Me)
    End Sub
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    Public Overrides Sub DoDefaults()

        Lathe.SetLatheHeadsSpindles(Me)
        Utilities.UnLockAll(Me)
        CL189() 'Maximum Feedrate
        CL1762() 'XY Feedrate Calculator Setup
        CL1763()
        CL1429()
        CL245() 'Ncc Compensation
        CL3180()
        CL1026()
        CL1399()
        CL238()
        CL1381()
        CL241()
        CL228()
        CL410()
        CL246() 'The display of Roughing Values on Finish tabs
        CL1705()
        CL175()
        CL2548()

        DoAfterSetSpeedFeeds()

        ' Seed the previous lead-in values only after all the defaults have run, so the first
        ' lead-in edit is compared against the defaulted lead-out.
        PreviousLeadInType = GetValue(228)
        PreviousLeadInDistance = GetValue(227)
        PreviousLeadInRadius = GetValue(226)
        PreviousLeadInAngle = GetValue(1150)
        PreviousLeadInSide = GetValue(1152)

    End Sub
    ''' <summary>
    ''' Re-runs every speed, feed and step-over handler so all derived values follow the new
    ''' boundary. It does nothing before defaults are applied.
    ''' </summary>
    Public Sub CL498() 'Top Boundary
        If IsBeforeDoDefault Then Return
        CL418() 'Maximum Spindle Speed
        CL416() 'Maximum Pitch Feedrate
        CL417() 'Maximum Z Feedrate
        CL419() 'Maximum Feedrate
        CL1762() 'XY Feedrate Calculator Setup
        CL444() 'Step Over (Radial) [%]
        CL1744() 'Step Over (Axial) [%]
        CL541() 'Finish Spindle Speed
        CL539() 'Finish Pitch Feedrate
        CL543() 'Finish Z Feedrate
        CL545() 'Finish Maximum Feedrate
        CL1712() 'Trochoidal Feedrate
        CL245() 'Ncc Compensation
        CL1763()
        CL175()
    End Sub

    '#/mm_III
    Public Sub CL418() 'Maximum Spindle Speed
        ' A zero metric value leaves the paired imperial value unchanged. The imperial side always
        ' overwrites the metric one.
        If (CDbl(Me.GetValue(418)) <> 0) Then

            Call Me.SetValue(194, SpeedsFeeds.Speed_RPMfromSPM(Me))

        End If
        ' The feedrate handlers run again after the spindle speed pair changes, so their paired
        ' values follow the new speed.
        Call Me.CL416()
        Call Me.CL417()
        Call Me.CL419()
        Call Me.CL1712() 'Trochoidal Feedrate
        Call SpeedsFeeds.IsNullSpindleSpeed(Me)

    End Sub
    '#/in_III
    Public Sub CL194() 'Maximum Spindle Speed
        Call Me.SetValue(418, SpeedsFeeds.Speed_SPMfromRPM(Me))

        Call Me.CL416()
        Call Me.CL417()
        Call Me.CL419()
        Call Me.CL1712() 'Trochoidal Feedrate
        Call SpeedsFeeds.IsNullSpindleSpeed(Me)
    End Sub
    '#/in_IV
    Public Sub CL191() 'Maximum Pitch Feedrate
        Call Me.SetValue(416, SpeedsFeeds.Feed_PTfromPM(Me))
        Call SpeedsFeeds.IsNullXYFeedrate(Me)
    End Sub
    '#/mm_IV
    Public Sub CL416() 'Maximum Pitch Feedrate
        If (CDbl(Me.GetValue(416)) <> 0) Then

            Call Me.SetValue(191, SpeedsFeeds.Feed_PMfromPT(Me))

        End If
        Call SpeedsFeeds.IsNullXYFeedrate(Me)
    End Sub
    '#/in_V
    Public Sub CL192() 'Maximum Z Feedrate
        Call Me.SetValue(417, SpeedsFeeds.ZFeed_PTfromPM(Me))
        Call SpeedsFeeds.IsNullZFeedrate(Me)
    End Sub
    '#/mm_V
    Public Sub CL417() 'Maximum Z Feedrate
        If (CDbl(Me.GetValue(417)) <> 0) Then

            Call Me.SetValue(192, SpeedsFeeds.ZFeed_PMfromPT(Me))

        End If
        Call SpeedsFeeds.IsNullZFeedrate(Me)
    End Sub

    '#/in_I
    Public Sub CL189() 'Maximum Feedrate
        ' Maximum feedrate fields, both roughing and finish, are hidden whenever 189 is off.
        SetHiddenStatus(419, Not CBool(GetValue(189)))
        SetHiddenStatus(190, Not CBool(GetValue(189)))
        SetHiddenStatus(544, Not CBool(GetValue(189)))
        SetHiddenStatus(545, Not CBool(GetValue(189)))
        SpeedsFeeds.IsNullMaxFeedRate(Me)
    End Sub
    '#/in_VI
    Public Sub CL190() 'Maximum Feedrate
        Call Me.SetValue(419, SpeedsFeeds.MaximumFeed_PTfromPM(Me))
        Call SpeedsFeeds.IsNullMaxFeedRate(Me)
    End Sub
    '#/mm_VI
    Public Sub CL419() 'Maximum Feedrate
        If (CDbl(Me.GetValue(419)) <> 0) Then

            Call Me.SetValue(190, SpeedsFeeds.MaximumFeed_PMfromPT(Me))

        End If
        Call SpeedsFeeds.IsNullMaxFeedRate(Me)
    End Sub
    '#/mm_VII
    Public Sub CL1762() 'XY Feedrate Calculator Setup
        SpeedsFeeds.UseFeedSpeedKB(Me)
    End Sub
    Public Sub CL432() 'Feed Calculation based on
    End Sub

    '#/in_VIII
    Public Sub CL541() 'Finish Spindle Speed
        ' 540 is written first because the finish feed conversions below read their speed from
        ' 540.
        Call Me.SetValue(540, SpeedsFeeds.ConvertSpeedSPMtoRPM(Me, 541, 540, BaseTech.eToolStyle.Tool1_498))

        Call CL539()
        Call CL543()
        Call CL545()

        Call SpeedsFeeds.IsNullFinishSpindleSpeed(Me)

    End Sub
    '#/mm_VIII
    Public Sub CL540() 'Finish Spindle Speed
        Call Me.SetValue(541, SpeedsFeeds.ConvertSpeedRPMtoSPM(Me, 540, BaseTech.eToolStyle.Tool1_498))

        Call CL539()
        Call CL543()
        Call CL545()

        Call SpeedsFeeds.IsNullFinishSpindleSpeed(Me)
    End Sub
    '#/in_IX
    Public Sub CL538() 'Finish Pitch Feedrate
        Call Me.SetValue(539, SpeedsFeeds.ConvertFeedPMtoPT(Me, 538, 540, BaseTech.eToolStyle.Tool1_498))
        Call SpeedsFeeds.IsNullFinishXYFeedrate(Me)
    End Sub
    '#/mm_IX
    Public Sub CL539() 'Finish Pitch Feedrate
        ' Conversion uses finish spindle speed 540. A zero here leaves 538 unchanged.
        If (CDbl(Me.GetValue(539)) <> 0) Then

            Call Me.SetValue(538, SpeedsFeeds.ConvertFeedPTtoPM(Me, 539, 540, BaseTech.eToolStyle.Tool1_498))

        End If
        Call SpeedsFeeds.IsNullFinishXYFeedrate(Me)
    End Sub
    '#/in_X
    Public Sub CL542() 'Finish Z Feedrate
        Call Me.SetValue(543, SpeedsFeeds.ConvertFeedPMtoPT(Me, 542, 540, BaseTech.eToolStyle.Tool1_498))
        Call SpeedsFeeds.IsNullFinishZFeedrate(Me)
    End Sub
    '#/mm_X
    Public Sub CL543() 'Finish Z Feedrate
        If (CDbl(Me.GetValue(543)) <> 0) Then

            Call Me.SetValue(542, SpeedsFeeds.ConvertFeedPTtoPM(Me, 543, 540, BaseTech.eToolStyle.Tool1_498))

        End If
        Call SpeedsFeeds.IsNullFinishZFeedrate(Me)
    End Sub

    '#/in_XI
    Public Sub CL544() 'Finish Maximum Feedrate
        Call Me.SetValue(545, SpeedsFeeds.ConvertFeedPMtoPT(Me, 544, 540, BaseTech.eToolStyle.Tool1_498))
        Call SpeedsFeeds.IsNullFinishMaxFeedRate(Me)
    End Sub
    '#/mm_XI
    Public Sub CL545() 'Finish Maximum Feedrate
        If (CDbl(Me.GetValue(545)) <> 0) Then

            Call Me.SetValue(544, SpeedsFeeds.ConvertFeedPTtoPM(Me, 545, 540, BaseTech.eToolStyle.Tool1_498))

        End If
        Call SpeedsFeeds.IsNullFinishMaxFeedRate(Me)
    End Sub
    '#/mm_XIII
    Public Sub CL1763() 'Finish XY Feedrate Calculator Setup
        SpeedsFeeds.FinishUseFeedSpeedKB(Me)
    End Sub
    Public Sub CL1764() 'Finish Feed Calc Based On
    End Sub
    Public Sub CL1381() 'Starting Point Options
        Dim nNewVal As Integer
        nNewVal = Me.GetValue(1381)
        ' Only 2 shows the defined starting point. Values other than 0 to 2 leave visibility as it
        ' was.
        Select Case nNewVal
            Case 0, 1

                Me.SetHiddenStatus(1393, True)

            Case 2

                Me.SetHiddenStatus(1393, False)

        End Select
    End Sub
    ''' <summary>
    ''' Filtering (1046) is shown only while corner rounding is on.
    ''' </summary>
    Public Sub CL1399() 'Apply Corner Rounding
        If CBool(Me.GetValue(1399)) Then

            Call Me.SetHiddenStatus(1046, False)

        Else

            Call Me.SetHiddenStatus(1046, True)

        End If
    End Sub
    '#/in_XVI
    Public Sub CL1708() 'Trochoidal Feedrate
        Call Me.SetValue(1712, SpeedsFeeds.TrochoidalFeed_PTfromPM(Me))
        Call SpeedsFeeds.IsNullTrochoidalFeedrate(Me)
    End Sub
    '#/mm_XVI
    Public Sub CL1712() 'Trochoidal Feedrate
        If (CDbl(Me.GetValue(1712)) <> 0) Then

            Call Me.SetValue(1708, SpeedsFeeds.TrochoidalFeed_PMfromPT(Me))

        End If
        Call SpeedsFeeds.IsNullTrochoidalFeedrate(Me)
    End Sub
    Public Sub CL1429() 'Trochoidal Track
        Call Milling.SetContouringTrochoidalGroup(Me)
    End Sub
    Public Sub CL1705() 'Machine Island Boundaries
        ' The extend-over-boundary option (722) is shown only while island boundaries are
        ' machined.
        If CBool(Me.GetValue(1705)) Then

            Call Me.SetHiddenStatus(722, False)

        Else

            Call Me.SetHiddenStatus(722, True)

        End If
    End Sub
    '#/in_XVII
    Public Sub CL1726() 'Maximum Helical Step
        ErrorChecking.CheckMaximumTrochoidalRadius(Me)
    End Sub
    '#/mm_XVII
    Public Sub CL1725() 'Minimum Helical Step
        ErrorChecking.CheckMinimumTrochoidalRadius(Me)
    End Sub
    Public Sub CL410() 'LeadOut
        Milling.SetContouringLeadOutType(Me)
    End Sub

    Public Sub CL1026() 'Corner Rounding Type
        Dim nNewVal As Integer
        nNewVal = Me.GetValue(1026)
        ' Only type 3 uses the trimming feature. Types 1 and 2 hide it and clear its value. Any
        ' other type leaves it untouched.
        Select Case nNewVal
            Case 3

                Me.SetHiddenStatus(3169, False)

            Case 1, 2

                Me.SetHiddenStatus(3169, True)
                Me.SetValue(3169, "")

        End Select
    End Sub
    Public Sub CL238() 'Number of Finishing Passes
        Dim HideArray As Integer()
        HideArray = New Integer() {444, 217}
        ' At least one finishing pass is required. Values below 1 are raised to 1.
        If (CInt(Me.GetValue(238)) < 1) Then

            Call Me.SetValue(238, 1)

        End If
        ' Step-over fields 444 and 217 apply only between passes, so they are shown only for more
        ' than one pass.
        If (CInt(Me.GetValue(238)) > 1) Then

            Call Me.SetHiddenStatus(HideArray, False)

        Else

            Call Me.SetHiddenStatus(HideArray, True)

        End If
    End Sub
    Public Sub CL246() 'The display of Roughing Values on Finish tabs
    End Sub
    Public Sub CL241() 'Machining Cycles
        Milling.SetContouringEntryMode(Me)

    End Sub
    Public Sub CL239() 'Finishing Passes Minimum Number
        SpeedsFeeds.FinishUseFeedSpeedKB(Me)
        ' Below 1 is raised to 1.
        If (CInt(Me.GetValue(239)) < 1) Then Me.SetValue(239, 1)
    End Sub
    Public Sub CL3180() 'Perform Finish Cut
        ' The Finish tab status follows whether a finish cut is on.
        Call Me.SetTabStatus((CInt(Me.GetValue(3180)) = 0), "Finish")
        ' With a finish cut, at least one finishing pass is required. Without one, the minimum is
        ' forced to 0.
        If (CInt(Me.GetValue(3180)) <> 0) Then
            If (CInt(Me.GetValue(239)) < 1) Then

                Call Me.SetValue(239, 1)

            End If
        Else
            If (CInt(Me.GetValue(239)) > 0) Then

                Call Me.SetValue(239, 0)

            End If
        End If
        ' Wall stock allowance is rechecked because it depends on whether a finish cut is made.
        ErrorChecking.RoughStockAllowanceWalls(Me)
    End Sub
    Public Sub CL245() 'Ncc Compensation
        Milling.NCCompensation(Me, eToolStyle.Tool1_498)
        ' Island boundaries are offered only when 245 is 0. Otherwise they are hidden and switched
        ' off.
        If (CInt(Me.GetValue(245)) = 0) Then

            Call Me.SetHiddenStatus(1705, False)

        Else

            Call Me.SetHiddenStatus(1705, True)
            Call Me.SetValue(1705, False)

        End If

        ' Runs after the forced value so that field 722 is hidden along with island boundaries.
        CL1705() 'Machine Island Boundaries

        ' A compensation change can make the cutting side invalid, so it is checked again.
        ErrorChecking.CheckForInvalidCuttingSide_Contouring(Me)
    End Sub
    Public Sub CL780() 'Cutter Compensation
        Milling.NCCompensation(Me, eToolStyle.Tool1_498)
        ErrorChecking.CheckForInvalidCuttingSide_Contouring(Me)
    End Sub
    Public Sub CL3169() 'Trimming Feature
        ErrorChecking.CheckTrimmingFeature(Me)
    End Sub
    Public Sub CL1378() 'Finish StockAllowance (Walls) [mm]
        ErrorChecking.FinishStockAllowanceWalls(Me)
    End Sub
    Public Sub CL233() 'Roughing Stock Allowance (Walls) [mm]
        ErrorChecking.RoughStockAllowanceWalls(Me)
    End Sub
    Public Sub CL2548() 'ABCD Position
        Milling.SetTaperControls(Me)
    End Sub
    ''' <summary>
    ''' Step-over distance and percent are each derived from the other using tool 1.
    ''' </summary>
    Public Sub CL217()
        Call Me.SetValue(444, Milling.StepOverPercentFromStepOver(GetValue(217), eToolStyle.Tool1_498, Me))
    End Sub
    Public Sub CL444()
        Call Me.SetValue(217, Milling.StepOverFromStepOverPercent(GetValue(444), eToolStyle.Tool1_498, Me))
    End Sub

    ''' <summary>
    ''' Same pairing for axial step-over: 1743 is the distance and 1744 is the percent.
    ''' </summary>
    Public Sub CL1743()
        Call Me.SetValue(1744, Milling.StepOverPercentFromStepOver(GetValue(1743), eToolStyle.Tool1_498, Me))
    End Sub
    Public Sub CL1744()
        Call Me.SetValue(1743, Milling.StepOverFromStepOverPercent(GetValue(1744), eToolStyle.Tool1_498, Me))
    End Sub

    ''' <summary>
    ''' Start depth must not exceed total depth.
    ''' </summary>
    Public Sub CL174() 'Start Depth must be smaller or equal than Total Depth 
        ErrorChecking.CheckForStartDepthError(Me)
    End Sub
    ''' <summary>
    ''' Total depth must not be less than start depth.
    ''' </summary>
    Public Sub CL176() 'Total Depth must be larger or equal than Start Depth 
        ErrorChecking.CheckForTotalDepthError(Me)
    End Sub
    Public Sub CL175()
        Milling.SetRetractFromIdpethParameters(Me)
    End Sub

#End Region

#Region " Empy Events "
    Public Sub CL1379() 'Start Point x-Offset
    End Sub
    Public Sub CL1390() 'include first path in operation traverse strategy
    End Sub
    Public Sub CL295() 'Check Collision
    End Sub
    Public Sub CL1397() 'Cusp Height
    End Sub
    Public Sub CL1398() 'Cusp Height
    End Sub
    Public Sub CL1393() 'Use Defined Starting Point
    End Sub
    Public Sub CL1428() 'Invert Trochoidal Milling Direction
    End Sub
    Public Sub CL613() 'Cutter Compensation
    End Sub
    Public Sub CL935() 'Start Depth with reference to node
    End Sub
    Public Sub CL122() 'Start with reference to Groups
    End Sub
    ''' <summary>
    ''' Changing this type copies it straight into field 679.
    ''' </summary>
    Public Sub CL678() 'Type
        Setvalue(679, GetValue(678))
    End Sub
    Public Sub CL673() 'Radius(ball only)
    End Sub
    Public Sub CL411() 'LeadIn Distance
    End Sub
    Public Sub CL679() 'LeadOut Type
    End Sub
    Public Sub CL433() 'Stepover unit 
    End Sub
    Public Sub CL442() 'Finish Tool 1
    End Sub
    Public Sub CL443() 'Finish Tool 2
    End Sub
    Public Sub CL172() 'Lead To tool solid for finish cut 
    End Sub
    Public Sub CL722() 'Extend Machining over boundary by tool radius
    End Sub
    Public Sub CL177() 'Clearance above Part [mm]
    End Sub
    Public Sub CL1270() 'Undercut Limremainder Calc
    End Sub
    Public Sub CL1013() 'Feed ramp (mm / min)
    End Sub
    Public Sub CL236() 'Tool Tip Feedrate
    End Sub
    Public Sub CL1046() 'Filtering [mm]
    End Sub
    Public Sub CL234() 'Cutter comp.
        ErrorChecking.CheckForInvalidCuttingSide_Contouring(Me)
    End Sub
    Public Sub CL225() 'LeadIn Type
    End Sub
    Public Sub CL235() 'LeadIn type intersect angle
    End Sub

    ''' <summary>
    ''' The lead-out radius (673) follows the new lead-in radius only if it still matched the old
    ''' one. The previous value must be updated after this comparison, not before it.
    ''' </summary>
    Public Sub CL226() 'LeadIn Radius
        If (PreviousLeadInRadius = CDbl(Me.GetValue(673))) Then

            Call Me.SetValue(673, Me.GetValue(226))

        End If
        PreviousLeadInRadius = Me.GetValue(226)
    End Sub
    ''' <summary>
    ''' Same rule for distance: lead-out distance 411 copies 227 only while it equals the previous
    ''' lead-in distance.
    ''' </summary>
    Public Sub CL227() 'LeadIn Distance
        If (PreviousLeadInDistance = CDbl(Me.GetValue(411))) Then

            Call Me.SetValue(411, Me.GetValue(227))

        End If
        PreviousLeadInDistance = Me.GetValue(227)
    End Sub
    ''' <summary>
    ''' Same rule for angle: lead-out angle 1151 copies 1150 only while it equals the previous
    ''' lead-in angle.
    ''' </summary>
    Public Sub CL1150() 'LeadIn Angle
        If (PreviousLeadInAngle = CDbl(Me.GetValue(1151))) Then

            Call Me.SetValue(1151, Me.GetValue(1150))

        End If
        PreviousLeadInAngle = Me.GetValue(1150)
    End Sub
    ''' <summary>
    ''' Same rule for side: lead-out side 1153 copies 1152 only while it equals the previous lead-in
    ''' side.
    ''' </summary>
    Public Sub CL1152() 'LeadIn side
        If (PreviousLeadInSide = CInt(Me.GetValue(1153))) Then

            Call Me.SetValue(1153, Me.GetValue(1152))

        End If
        PreviousLeadInSide = Me.GetValue(1152)
    End Sub
    ''' <summary>
    ''' True is passed only when field 410 still holds the previous lead-in type. The previous type
    ''' is stored afterwards for the next edit.
    ''' </summary>
    Public Sub CL228() 'LeadIn Type
        If (PreviousLeadInType = CInt(GetValue(410))) Then
            Milling.SetContouringLeadInType(Me, True)
        Else
            Milling.SetContouringLeadInType(Me, False)
        End If
        PreviousLeadInType = GetValue(228)
    End Sub
    Public Sub CL247() 'Strategy for selecting the 1st tool path from multiple paths
    End Sub
    Public Sub CL248() 'Milling direction sweep sequence? To Left/right/Inside/Outside
    End Sub
    Public Sub CL3173() 'Threshold Angle
    End Sub
    Public Sub CL3172() 'Reduce Width of Slots
    End Sub
    Public Sub CL3171() 'Calculate individual stocks for each wall
    End Sub
    Public Sub CL3170() 'Minimum Sector Width
    End Sub
    Public Sub CL1363() 'Swarf Milling Enable
    End Sub
    Public Sub CL1375() 'Swarf Milling Enable
    End Sub
    Public Sub CL272() 'Constant Floor Stock [mm]
    End Sub
    Public Sub CL1361() 'Maximum Island Slope
        ErrorChecking.CheckForInvalidCuttingSide_Contouring(Me)
    End Sub
    Public Sub CL7() 'Which flats are considered ?
    End Sub
    Public Sub CL639() 'The tool has a finite length ?
    End Sub
    Public Sub CL638() 'Number of milling passes for each Nc block
    End Sub
    Public Sub CL637() 'High density milling ?
    End Sub
    Public Sub CL636() 'Enable Sample Point Inclination Correction ?
    End Sub
    Public Sub CL635() '3-D collision detection ?
    End Sub
    Public Sub CL634() 'Special number report ?
    End Sub
    Public Sub CL633() 'None Arc Length Percentage (%)
    End Sub
    Public Sub CL632() 'Maximum None Arc Size (in)
    End Sub
    Public Sub CL631() 'Arc Filter Distance (%)
    End Sub
    Public Sub CL640() 'Number of the auxiliary file ?
    End Sub
    Public Sub CL672() 'Maximum Island Height
    End Sub
#End Region

End Class
