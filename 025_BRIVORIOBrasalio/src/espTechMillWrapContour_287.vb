Imports Microsoft.VisualBasic
Imports System
Imports ESPRIT
Imports BRIVORIO.Brasalio.Milling
Imports BRIVORIO.Brasalio.ErrorChecking
Imports EspritConstants

Public Class espTechMillWrapContour_287
	Inherits BaseTech


	Private PreviousLeadInType As Integer
	Private PreviousLeadInDistance, PreviousLeadInRadius As Double

	Public Overrides Sub DoAfterSetSpeedFeeds()
		' Skipped while IsBeforeDoDefault is set, so the null checks only run once defaults are in
		' place.
		If IsBeforeDoDefault Then Exit Sub
		SpeedsFeeds.IsNullAllTool1Feedrate(Me)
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

		CL189()     'use speeds and feeds
		CL1762()   'Use speeds and feeds database recommendations
		CL245()     'ncc
		CL1026()  'lead in out
		CL238()   'entry mode direction
		CL241()   'entry mode 
		CL228()    'lead in type
		CL410()   'lead out type
		CL246()    'ncc behavior
		CL1705()  'lead move with ncc
		CL1738() ' wrap compensation
		CL175()   ' use retract from depth parameters
		DoAfterSetSpeedFeeds()
		' Captured after all defaults are applied, so the first edit of 226, 227 or 228 compares
		' against the default values.
		PreviousLeadInType = CInt(GetValue(228))
		PreviousLeadInDistance = CDbl(GetValue(227))
		PreviousLeadInRadius = CDbl(GetValue(226))

	End Sub
	Sub CL498() 'Speeds & Feeds - Lines
		If IsBeforeDoDefault Then Exit Sub
		CL418()     'spindle speed
		CL416()     'xy feedrates
		CL417()     'z feedrates
		CL419()     'max feedrates
		CL1762()
		' Step-over is recalculated after the database recommendations are applied.
		CL444()
		CL245()
	End Sub
	Sub CL418()
		' A zero surface speed leaves the RPM (194) unchanged. CL194 always overwrites 418.
		If CDbl(GetValue(418)) <> 0 Then SetValue(194, SpeedsFeeds.Speed_RPMfromSPM(Me))
		CL416() : CL417() : CL419()
		SpeedsFeeds.IsNullSpindleSpeed(Me)
	End Sub
	Sub CL194()
		SetValue(418, SpeedsFeeds.Speed_SPMfromRPM(Me))
		CL416() : CL417() : CL419()
		SpeedsFeeds.IsNullSpindleSpeed(Me)
	End Sub
	Sub CL191()
		SetValue(416, SpeedsFeeds.Feed_PTfromPM(Me))
		SpeedsFeeds.IsNullXYFeedrate(Me)
	End Sub
	Sub CL416()
		' A zero per-tooth feed leaves the per-minute feed (191) unchanged.
		If CDbl(GetValue(416)) <> 0 Then SetValue(191, SpeedsFeeds.Feed_PMfromPT(Me))
		SpeedsFeeds.IsNullXYFeedrate(Me)
	End Sub
	Sub CL192()
		SetValue(417, SpeedsFeeds.ZFeed_PTfromPM(Me))
		SpeedsFeeds.IsNullZFeedrate(Me)
	End Sub
	Sub CL417()
		If CDbl(GetValue(417)) <> 0 Then SetValue(192, SpeedsFeeds.ZFeed_PMfromPT(Me))
		SpeedsFeeds.IsNullZFeedrate(Me)
	End Sub
	Sub CL189()
		SetHiddenStatus(419, Not CBool(GetValue(189)))
		SetHiddenStatus(190, Not CBool(GetValue(189)))
		SpeedsFeeds.IsNullMaxFeedRate(Me)
	End Sub
	Sub CL190()
		SetValue(419, SpeedsFeeds.MaximumFeed_PTfromPM(Me))
		SpeedsFeeds.IsNullMaxFeedRate(Me)
	End Sub
	Sub CL419()
		If CDbl(GetValue(419)) <> 0 Then SetValue(190, SpeedsFeeds.MaximumFeed_PMfromPT(Me))
		SpeedsFeeds.IsNullMaxFeedRate(Me)
	End Sub
	Sub CL1762() 'use speeds and feeds database recommendations
		SpeedsFeeds.UseFeedSpeedKB(Me)
	End Sub
	Sub CL432()

	End Sub
	Sub CL410()
		SetContouringLeadOutType(Me)
		LeadDistanceMoveWithNCComp(Me)
	End Sub

	Sub CL245() ' ncc offset
		NCCompensation(Me, eToolStyle.Tool1_498)
		If CInt(GetValue(245)) = 0 Then
			SetHiddenStatus(1705, False)
		Else
			SetHiddenStatus(1705, True)
		End If
		CL1705()
		LeadDistanceMoveWithNCComp(Me)
	End Sub
	Sub CL780() 'cut compensated for tool 1

		' Only runs while 672 is on. Otherwise the compensation from CL245 stays as set.
		If Not CBool(GetValue(672)) Then Exit Sub   'only run if UseExtOffset is True
		NCCompensation(Me, eToolStyle.Tool1_498)
	End Sub
	Sub CL226()      'lead in radius
		' Lead-in radius edit: if the external lead-in radius (673) still equals the previous
		' lead-in radius, it follows the new value. A value the user set separately is kept.
		If PreviousLeadInRadius = CDbl(GetValue(673)) Then SetValue(673, GetValue(226))
		' Record the new radius so the next edit compares against it.
		PreviousLeadInRadius = CDbl(GetValue(226))
		LeadDistanceMoveWithNCComp(Me)
	End Sub
	Sub CL227()      'lead in distance 
		' Lead-in distance edit: 411 follows 227 only while it still matches the previous lead-in
		' distance.
		If PreviousLeadInDistance = CDbl(GetValue(411)) Then SetValue(411, GetValue(227))
		PreviousLeadInDistance = CDbl(GetValue(227))
		LeadDistanceMoveWithNCComp(Me)
	End Sub
	Sub CL228()      'lead in type 
		'lead in type affects the lead in radius and distance defaults
		If PreviousLeadInType = CInt(GetValue(410)) Then
			SetContouringLeadInType(Me, True)
		Else
			SetContouringLeadInType(Me, False)
		End If
		' Recorded after the comparison above, so the check always sees the old type.
		PreviousLeadInType = CInt(GetValue(228))
		LeadDistanceMoveWithNCComp(Me)
	End Sub
	Sub CL246() ' ncc behavior


	End Sub
	Sub CL241()  'entry mode
		SetContouringEntryMode(Me)
	End Sub
	Sub CL238()   'lead direction
		Dim HideArray238() As Integer = {444, 217}
		' Values above 1 show step-over and step-over percent. 0 and 1 hide them.
		If CInt(GetValue(238)) > 1 Then       'circular type and spiral or helix entry modes
			SetHiddenStatus(HideArray238, False)
		Else
			SetHiddenStatus(HideArray238, True)
		End If
	End Sub
	Sub CL1026() 'control direction
		' Values other than 1, 2 or 3 leave 3169 as it was.
		Select Case CInt(GetValue(1026))
			Case 3
				SetHiddenStatus(3169, False)
			Case 1, 2
				SetHiddenStatus(3169, True)
		End Select
	End Sub
	Sub CL217() 'step over
		SetValue(444, StepOverPercentFromStepOver(CDbl(GetValue(217)), 498, Me))
	End Sub
	Sub CL444() 'step over percent
		SetValue(217, StepOverFromStepOverPercent(CDbl(GetValue(444)), 498, Me))
	End Sub
	Sub CL174()
		CheckForStartDepthError(Me)
	End Sub
	Sub CL176()
		CheckForTotalDepthError(Me)
	End Sub
	Sub CL175()      'use retract from depth parameters true/false
		SetRetractFromIdpethParameters(Me)
	End Sub
	Sub CL1705() 'lead move with ncc
		If CBool(GetValue(1705)) Then
			SetHiddenStatus(722, False)
		Else
			SetHiddenStatus(722, True)
		End If
	End Sub

#Region "Set Wrap Compensation"
#Region "Find Wrap Compensation Control"
	Sub CL1738() 'wrap compensation
		Dim HideArray1738() As Integer = {1736, 1737}
		Select Case CInt(GetValue(1738))   'combobox 
			Case 1
				SetHiddenStatus(1739, True)
				SetHiddenStatus(1740, True)
				SetHiddenStatus(238, False)
				CL238()
				SetHiddenStatus(1398, False)
				SetHiddenStatus(HideArray1738, True)
			Case 2
				SetHiddenStatus(1739, False)
				SetHiddenStatus(1740, True)
				SetHiddenStatus(238, False)
				CL238()
				SetHiddenStatus(1398, False)
				SetHiddenStatus(HideArray1738, False)
			Case 3
				' Mode 3 hides 238 without calling CL238, so the step-over fields 444 and 217 are
				' shown directly.
				SetHiddenStatus(1739, True)
				SetHiddenStatus(1740, False)
				' Offset 245 = 0 shows 1705. Any other offset hides it. CL1705 then updates 722 to
				' match.
				SetHiddenStatus(238, True)
				Dim HideArray() As Integer = {444, 217}
				SetHiddenStatus(HideArray, False)
				SetHiddenStatus(1398, True)
				SetHiddenStatus(HideArray1738, True)
			Case 4
				SetHiddenStatus(1739, True)
				SetHiddenStatus(1740, False)
				SetHiddenStatus(238, False)
				CL238()
				SetHiddenStatus(1398, False)
				SetHiddenStatus(HideArray1738, True)
		End Select
		' Runs even for values outside 1 to 4, which leave visibility unchanged.
		SetWrapCompensation()
	End Sub
	Sub CL1737()
		SetWrapCompensation()
	End Sub
	Sub CL1736()
		SetWrapCompensation()
	End Sub
	Sub CL672()
		If CBool(GetValue(672)) Then
			SetHiddenStatus(245, False)
			' While 672 is on, 1739 is locked and forced off.
			SetLockedStatus(1739, True)
			SetValue(1739, False)
			CL245()
		Else
			SetHiddenStatus(245, True)
			SetLockedStatus(1739, False)
			' Outside the defaults pass, turning 672 off resets 245 to no offset. During defaults,
			' 245 is kept and only 122 and 225 are hidden.
			If IsDoDefault = False Then
				SetValue(245, EspritConstants.espOffsetSide.espOffsetSideNone)
				CL245()
			Else
				SetHiddenStatus(122, True)
				SetHiddenStatus(225, True)
			End If
		End If
	End Sub
#End Region
	Private Sub SetWrapCompensation()
		' Option 672 is available only when mode 1738 is 2 and both 1736 and 1737 are on. Any
		' other combination locks it and forces it off.
		If CInt(GetValue(1738)) = 2 And CBool(GetValue(1736)) = True And CBool(GetValue(1737)) = True Then
			SetLockedStatus(672, False)
		Else
			SetLockedStatus(672, True)
			SetValue(672, False)
		End If
		' Always rerun, so 245 and 1739 follow the new state of 672.
		CL672()
	End Sub
#End Region
	Sub CL272() 'use custom macro

	End Sub
	Sub CL1361() 'use custom macro on exit

	End Sub
	Sub CL7() 'output calculation

	End Sub
	Sub CL295() 'start angle of contouring lead in

	End Sub
	Sub CL1397() 'vertical tangent entry move

	End Sub
	Sub CL1398() 'custom tangent entry move

	End Sub
	Sub CL935() 'third cutting interval multiple

	End Sub
	Sub CL122() 'retract feedrate percent
	End Sub
	Sub CL673() ' external lead in radius
		LeadDistanceMoveWithNCComp(Me)
	End Sub
	Sub CL411() 'lead in distance latheinlenleng
		LeadDistanceMoveWithNCComp(Me)
	End Sub
	Sub CL433() ' startangle 
	End Sub
	Sub CL442() ' endangle
	End Sub
	Sub CL443() 'widetanacwke
	End Sub
	Sub CL172() 'widelatheromanswch1
	End Sub

	Sub CL722() 'widenccaccl262swch  'CAM is doing ncc with a lead in move or without a lead in move
	End Sub
	Sub CL177() 'Widecamchecksumpromp 
	End Sub
	Sub CL1013() '3dplungeangle
	End Sub
	Sub CL236() 'stretchspiralteardrop
	End Sub
	Sub CL233() 'teardrop bias right
	End Sub
	Sub CL1046() 'modified reversinging front
	End Sub
	Sub CL234() 'teardrop bias left
	End Sub
	Sub CL225() 'lead out radius
	End Sub
	Sub CL235() 'lead out distance
	End Sub
	Sub CL247() 'corner radius
	End Sub
	Sub CL248() 'corner radius percent of tool radius
	End Sub
	Sub CL613() 'Pathoptimizationselection pathoptcbo
	End Sub
	Sub CL639() 'crosslabel
	End Sub
	Sub CL678() 'NCcompcheck ' Use External Offset - false
		' 679 always mirrors 678.
		SetValue(679, GetValue(678)) ' use  external offset - true
	End Sub

	Sub CL679() 'NCcompcheck ' Use External Offset - true
	End Sub
	Sub CL638() 'Scallopheight
	End Sub
	Sub CL637() 'Toleranceminmax
	End Sub
	Sub CL636() 'Rampdistance
	End Sub
	Sub CL635() 'Maximumsteepnessanidescallopanglesp
	End Sub
	Sub CL634() 'temppandlspanel
	End Sub
	Sub CL633() 'Rampangle
	End Sub
	Sub CL632() 'Radialstepoverangle
	End Sub
	Sub CL631() 'radialstepoveranglesp
	End Sub
	Sub CL640() 'Alltoolmoves
	End Sub
	Sub CL274() 'maxrampstepradius
	End Sub
	Sub CL1740() 'sort cw istorevolutioncheck
	End Sub
	Sub CL1739() 'sort ccw wrapfinishersortccwcheck
	End Sub
	Sub CL193() 'show cam check parameters
	End Sub
	Sub CL262()  'external offset
	End Sub


End Class
