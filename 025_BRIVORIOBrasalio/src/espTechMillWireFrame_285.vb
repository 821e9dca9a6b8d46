' Keeps a wireframe milling operation's parameters consistent as they are edited. DoDefaults sets
' spindles, unlocks parameters, applies UseFeedSpeedKB and the addendum-dependent visibility and
' captions, then null-checks tool 1 feeds. Speed and feed pairs convert in both directions with
' zero guards. Step-over and its percentage convert both ways without touching visibility. A
' drive-curve handler raises an error feedback when the selected feature is the main feature.
Imports BRIVORIO.Brasalio.Const.Milling
Imports ESPRIT.Const
Imports BRIVORIO.Brasalio.Provider

Public Class espTechMillWireFrame_285
    Inherits BaseTech

    Public Overrides Sub DoAfterSetSpeedFeeds()
        ' Skipped while IsBeforeDoDefault reports true.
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
        Me.CL1762()
        Me.CL371()
        Me.DoAfterSetSpeedFeeds()
    End Sub
    Public Sub CL498()
        ' Unlike the spiral and thread operations, this chain ends with CL444's step-over
        ' conversion and reapplies no NC compensation.
        If IsBeforeDoDefault() Then Exit Sub
        Me.CL418()
        Me.CL416()
        Me.CL417()
        Me.CL419()
        Me.CL1762()
        Me.CL444()

    End Sub
    Public Sub CL418()
        ' When SPM is zero the RPM is kept. The three feed conversions run afterwards regardless.
        If CDbl(Me.GetValue(ePrvSpeedSPM)) <> 0.0 Then
            Me.SetValue(ePrvSpeedRPM, SpeedsFeeds.Speed_RPMfromSPM(Me))
        End If
        Me.CL416()
        Me.CL417()
        Me.CL419()
        SpeedsFeeds.IsNullSpindleSpeed(Me)
    End Sub
    Public Sub CL194()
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
    Public Sub CL190()
        Me.SetValue(ePrvMaxFeedSPM, SpeedsFeeds.MaximumFeed_PTfromPM(Me))
    End Sub
    Public Sub CL419()
        ' Only a non-zero ePrvMaxFeedSPM replaces ePrvMaxFeedJog.
        If CDbl(Me.GetValue(ePrvMaxFeedSPM)) <> 0.0 Then
            Me.SetValue(ePrvMaxFeedJog, SpeedsFeeds.MaximumFeed_PMfromPT(Me))
        End If

    End Sub

    Public Sub CL1762()
        SpeedsFeeds.UseFeedSpeedKB(Me)
    End Sub


    Public Sub CL432()

    End Sub
    Public Sub CL371()
        ' When eReplaceAddendum is set, the crest and root step is shown and both step-over
        ' captions use the plain step-over text. Otherwise the step is hidden and the captions
        ' switch to the maximum step-over text.
        If Me.GetValue(eReplaceAddendum) Then
            Me.SetHiddenStatus(eMaxStepOnCrestAndRootOfFlank, False)
            Me.SetCaption(eStepOver, My.Resources.IDS_StepOverOfDiameter)
            Me.SetCaption(eStepOverPercent, My.Resources.IDS_StepOverOfDiameter)
        Else
            Me.SetHiddenStatus(eMaxStepOnCrestAndRootOfFlank, True)
            Me.SetCaption(eStepOver, My.Resources.IDS_MaxStepOverOfDiameter)
            Me.SetCaption(eStepOverPercent, My.Resources.IDS_MaxStepOverOfDiameter)
        End If
    End Sub

    Public Sub CL444()
        ' Derives the absolute step-over from the percentage for tool 1; CL217 converts the other
        ' way.
        Me.SetValue(eStepOver, Milling.StepOverFromStepOverPercent(Me.GetValue(eStepOverPercent), eToolStyle.Tool1_498, Me))
    End Sub

    Public Sub CL217()
        Me.SetValue(eStepOverPercent, Milling.StepOverPercentFromStepOver(Me.GetValue(eStepOver), eToolStyle.Tool1_498, Me))
    End Sub

    Public Sub CL7()

    End Sub
    Public Sub CL613()

    End Sub
    Public Sub CL394()

    End Sub
    Public Sub CL392()

    End Sub
    Public Sub CL935()

    End Sub
    Public Sub CL395()

    End Sub
    Public Sub CL1768()

    End Sub
    Public Sub CL166()

    End Sub
    Public Sub CL443()

    End Sub
    Public Sub CL172()

    End Sub
    Public Sub CL168()

    End Sub
    Public Sub CL182()

    End Sub
    Public Sub CL177()

    End Sub
    Public Sub CL233()

    End Sub
#Region "Criterias for Drive Curve"

    Public Sub CL3175()
        ' The error feedback is removed when IsSelectedFeatureIsMainFeature returns false for 3175
        ' and shown otherwise. Because each call sets one state or the other, the message follows
        ' the current selection.
        If Not Milling.IsSelectedFeatureIsMainFeature(Me, 3175) Then
            SetFeedBackOff(eDriveCurvesnotfulfilled)
        Else
            SetFeedBackOn(eDriveCurvesnotfulfilled, "The Drive Curve cannot be set to the Base Feature", True, FeedbackIconType.stError)
        End If
    End Sub
    Public Sub CL3174()

    End Sub
#End Region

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
