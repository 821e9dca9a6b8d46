' Keeps the parameters of a spiral milling operation consistent as the user edits them, by
' converting paired values and showing or hiding dependent parameters. DoDefaults sets spindles,
' unlocks every parameter and runs a fixed series of handlers. It then captures the lead-in type,
' distance and radius into private fields. The lead-in handlers later compare those fields against
' the backup parameters and refresh them after each edit. Speed handlers always recompute the XY,
' Z and maximum feeds after converting the speed. CL498 reruns the whole speed, feed, step-over
' and compensation chain, and it and DoAfterSetSpeedFeeds exit while IsBeforeDoDefault reports
' true.
Imports BRIVORIO.Brasalio.Const.Milling
Imports ESPRIT.Const.Feature
Imports ESPRIT.Const.Groove
Imports ESPRIT.Const
Imports BRIVORIO.Brasalio.Provider

Public Class espTechMillSpiral_275
    Inherits BaseTech

    ''' <summary>
    ''' Last-seen lead-in values. They start at zero, are set at the end of DoDefaults, and are
    ''' refreshed by CL228, CL227 and CL226 after each edit, so each comparison uses the value from
    ''' before the current change.
    ''' </summary>
    Private PreviousLeadInType As Integer
    Private PreviousLeadInDistance As Double
    Private PreviousLeadInRadius As Double

    Public Overrides Sub DoAfterSetSpeedFeeds()
        ' Nothing runs until defaults are applied; after that, SpeedsFeeds checks every tool 1
        ' feed for null values.
        If IsBeforeDoDefault() Then Exit Sub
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
        Me.CL189()
        Me.CL241()
        Me.CL228()
        Me.CL410()
        Me.CL246()
        Me.CL245()
        Me.CL1762()
        Me.CL175()
        Me.DoAfterSetSpeedFeeds()
        ' Read after all handlers have run, so the first later comparison uses the defaulted
        ' values rather than the fields' initial zero.
        Me.PreviousLeadInType = Me.GetValue(ePrvLeadInType)
        Me.PreviousLeadInDistance = Me.GetValue(ePrvLeadInDst)
        Me.PreviousLeadInRadius = Me.GetValue(ePrvLeadInRadius)
    End Sub
    ''' <summary>
    ''' CL418 already calls CL416, CL417 and CL419, so each feed conversion runs twice here with the
    ''' same inputs. Compensation (CL245) is reapplied last, after CL444 has updated the step-over.
    ''' </summary>
    Public Sub CL498()
        If IsBeforeDoDefault() Then Exit Sub
        Me.CL418()
        Me.CL416()
        Me.CL417()
        Me.CL419()
        Me.CL1762()
        Me.CL444()
        Me.CL245()
    End Sub

    Public Sub CL418()
        ' A zero SPM leaves the stored RPM as it is rather than overwriting it with a converted
        ' zero. The feeds are recomputed in both cases.
        If CDbl(Me.GetValue(ePrvSpeedSPM)) <> 0.0 Then
            Me.SetValue(ePrvSpeedRPM, SpeedsFeeds.Speed_RPMfromSPM(Me))
        End If
        Me.CL416()
        Me.CL417()
        Me.CL419()
        SpeedsFeeds.IsNullSpindleSpeed(Me)
    End Sub
    Public Sub CL194()
        ' Inverse direction of CL418: SPM is always derived from RPM, with no zero guard, and the
        ' three feeds follow.
        Me.SetValue(ePrvSpeedSPM, SpeedsFeeds.Speed_SPMfromRPM(Me))
        Me.CL416()
        Me.CL417()
        Me.CL419()
        SpeedsFeeds.IsNullSpindleSpeed(Me)
    End Sub

    Public Sub CL191()
        Me.SetValue(ePrvFeedXY, SpeedsFeeds.Feed_PTfromPM(Me))
        SpeedsFeeds.IsNullXYFeedrate(Me)
    End Sub
    Public Sub CL416()
        ' Same zero guard as the speed: clearing ePrvFeedXY keeps the last eFeedXY instead of
        ' zeroing it.
        If CDbl(Me.GetValue(ePrvFeedXY)) <> 0.0 Then
            Me.SetValue(eFeedXY, SpeedsFeeds.Feed_PMfromPT(Me))
        End If
        SpeedsFeeds.IsNullXYFeedrate(Me)
    End Sub

    Public Sub CL192()
        Me.SetValue(ePrvFeedZ, SpeedsFeeds.ZFeed_PTfromPM(Me))
        SpeedsFeeds.IsNullZFeedrate(Me)
    End Sub
    Public Sub CL417()
        If CDbl(Me.GetValue(ePrvFeedZ)) <> 0.0 Then
            Me.SetValue(eFeedZ, SpeedsFeeds.ZFeed_PMfromPT(Me))
        End If
        SpeedsFeeds.IsNullZFeedrate(Me)
    End Sub
    Public Sub CL189()
        ' Both maximum-feed fields are hidden together whenever eUseDifFeedrates is false.
        Me.SetHiddenStatus(ePrvMaxFeedSPM, Not CBool(Me.GetValue(eUseDifFeedrates)))
        Me.SetHiddenStatus(ePrvMaxFeedJog, Not CBool(Me.GetValue(eUseDifFeedrates)))
        SpeedsFeeds.IsNullMaxFeedRate(Me)
    End Sub

    Public Sub CL190()
        Me.SetValue(ePrvMaxFeedSPM, SpeedsFeeds.MaximumFeed_PTfromPM(Me))
        SpeedsFeeds.IsNullMaxFeedRate(Me)
    End Sub
    Public Sub CL419()
        If CDbl(Me.GetValue(ePrvMaxFeedSPM)) <> 0.0 Then
            Me.SetValue(ePrvMaxFeedJog, SpeedsFeeds.MaximumFeed_PMfromPT(Me))
        End If
        SpeedsFeeds.IsNullMaxFeedRate(Me)
    End Sub
    Public Sub CL1762()
        SpeedsFeeds.UseFeedSpeedKB(Me)
    End Sub

    Public Sub CL432()

    End Sub
    Public Sub CL410()
        Milling.SetContouringLeadOutType(Me)
        ErrorChecking.LeadDistanceMoveWithNCComp(Me)
    End Sub
    Public Sub CL246()

    End Sub
    Public Sub CL241()
        Milling.SetContouringEntryMode(Me)
    End Sub

    Public Sub CL272()
        ' Zero or negative end angles hide eLeadInRotation; only a positive angle shows it.
        If CDbl(Me.GetValue(eSpiralEndAngle)) > 0 Then
            Me.SetHiddenStatus(eLeadInRotation, False)
        Else
            Me.SetHiddenStatus(eLeadInRotation, True)
        End If
    End Sub

    Public Sub CL245()
        Milling.NCCompensation(Me, eToolStyle.Tool1_498)
        ErrorChecking.LeadDistanceMoveWithNCComp(Me)
    End Sub

    Public Sub CL780()
        Milling.NCCompensation(Me, eToolStyle.Tool1_498)
    End Sub

    Public Sub CL217()
        ' The percentage is derived for tool 1. The three spiral lead-in options are visible only
        ' for a positive step-over, so 0 hides them all.
        Me.SetValue(eStepOverPercent, Milling.StepOverPercentFromStepOver(Me.GetValue(eStepOver), eToolStyle.Tool1_498, Me))
        If CDbl(Me.GetValue(eStepOver)) > 0.0 Then
            Me.SetHiddenStatus(eUseLeadinRT, False)
            Me.SetHiddenStatus(eUseMaxLeadInBT, False)
            Me.SetHiddenStatus(eSpiralEndAngle, False)
        Else
            Me.SetHiddenStatus(eUseLeadinRT, True)
            Me.SetHiddenStatus(eUseMaxLeadInBT, True)
            Me.SetHiddenStatus(eSpiralEndAngle, True)
        End If
    End Sub
    Public Sub CL444()
        Me.SetValue(eStepOver, Milling.StepOverFromStepOverPercent(Me.GetValue(eStepOverPercent), eToolStyle.Tool1_498, Me))
        ' On a positive percentage, CL272 decides eLeadInRotation from the end angle. Otherwise
        ' eLeadInRotation is hidden directly, because CL272 is skipped; for example, 0% hides all
        ' four.
        If CDbl(Me.GetValue(eStepOverPercent)) > 0.0 Then
            Me.SetHiddenStatus(eUseLeadinRT, False)
            Me.SetHiddenStatus(eUseMaxLeadInBT, False)
            Me.SetHiddenStatus(eSpiralEndAngle, False)
            Me.CL272()
        Else
            Me.SetHiddenStatus(eUseLeadinRT, True)
            Me.SetHiddenStatus(eUseMaxLeadInBT, True)
            Me.SetHiddenStatus(eSpiralEndAngle, True)
            Me.SetHiddenStatus(eLeadInRotation, True)
        End If

    End Sub

    Public Sub CL174()
        ErrorChecking.CheckForStartDepthError(Me)
    End Sub
    Public Sub CL176()
        ErrorChecking.CheckForTotalDepthError(Me)
    End Sub
    Public Sub CL175()
        Milling.SetRetractFromIdpethParameters(Me)
    End Sub


    Public Sub CL433()

    End Sub
    Public Sub CL443()

    End Sub
    Public Sub CL172()

    End Sub
    Public Sub CL177()

    End Sub


    Public Sub CL1270()

    End Sub
    Public Sub CL1013()

    End Sub
    Public Sub CL222()

    End Sub
    Public Sub CL1046()

    End Sub
    Public Sub CL233()

    End Sub
    Public Sub CL225()

    End Sub
    Public Sub CL226()
        ' The backup follows the new radius only if it still matched the previous one. Example:
        ' previous 2.0, backup 2.0, new 3.0 gives a backup of 3.0. A backup of 2.5 stays 2.5.
        If Me.PreviousLeadInRadius = CDbl(GetValue(eLeadInRadiusbackup)) Then
            SetValue(eLeadInRadiusbackup, GetValue(ePrvLeadInRadius))
        End If
        Me.PreviousLeadInRadius = Me.GetValue(ePrvLeadInRadius)
        ErrorChecking.LeadDistanceMoveWithNCComp(Me)
    End Sub
    Public Sub CL227()
        ' Same rule as CL226, applied to the lead-in distance and its backup.
        If Me.PreviousLeadInDistance = CDbl(Me.GetValue(eLeadInDistancebackup)) Then
            Me.SetValue(eLeadInDistancebackup, Me.GetValue(ePrvLeadInDst))
        End If
        Me.PreviousLeadInDistance = Me.GetValue(ePrvLeadInDst)
        ErrorChecking.LeadDistanceMoveWithNCComp(Me)
    End Sub
    Public Sub CL228()
        ' True is passed to SetContouringLeadInType when the stored type equals the value of
        ' parameter 410, otherwise False. The stored type is refreshed afterwards either way.
        If Me.PreviousLeadInType = CInt(Me.GetValue(410)) Then
            Milling.SetContouringLeadInType(Me, True)
        Else
            Milling.SetContouringLeadInType(Me, False)
        End If
        Me.PreviousLeadInType = Me.GetValue(ePrvLeadInType)
        ErrorChecking.LeadDistanceMoveWithNCComp(Me)
    End Sub
    Public Sub CL267()
    End Sub
    Public Sub CL1374()

    End Sub
    Public Sub CL1371()

    End Sub
    Public Sub CL1370()

    End Sub
    Public Sub CL1372()

    End Sub
    Public Sub CL7()

    End Sub
    Public Sub CL613()

    End Sub
    Public Sub CL122()

    End Sub
    Public Sub CL3173()

    End Sub
    Public Sub CL3172()

    End Sub
    Public Sub CL3171()

    End Sub
    Public Sub CL3170()

    End Sub
    Public Sub CL239()

    End Sub

    ''' <summary>
    ''' Only revalidates lead distance against NC compensation; CL411 below does the same.
    ''' </summary>
    Public Sub CL673()
        ErrorChecking.LeadDistanceMoveWithNCComp(Me)
    End Sub
    Public Sub CL411()
        ErrorChecking.LeadDistanceMoveWithNCComp(Me)
    End Sub

    Public Sub CL639()

    End Sub
    Public Sub CL638()

    End Sub
    Public Sub CL637()

    End Sub
    Public Sub CL636()

    End Sub
    Public Sub CL635()

    End Sub
    Public Sub CL634()

    End Sub
    Public Sub CL633()

    End Sub
    Public Sub CL632()

    End Sub
    Public Sub CL631()

    End Sub
    Public Sub CL640()

    End Sub


End Class
