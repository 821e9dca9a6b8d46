' Keeps paired speed and feed parameters of a technology form in step and runs the inherited depth
' checks. Editing one value of a pair recomputes the other, and a spindle-speed edit re-derives
' only the XY and Z feeds. DoDefaults unlocks the form, sets heads and spindles, runs CL1762, then
' the null-feed check.
Imports Esprit

Public Class espTechMillManual_279 : Inherits BaseTech

    Public Overrides Sub DoAfterSetSpeedFeeds()
        If IsBeforeDoDefault Then Exit Sub
        Call IsNullAllTool1Feedrate(Me)
    End Sub
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
        Call UnLockAll(Me)
        Call SetLatheHeadsSpindles(Me)
        ' CL1762 runs before DoAfterSetSpeedFeeds, so the null-feed check sees whatever it set.
        Call CL1762()
        Call DoAfterSetSpeedFeeds()
    End Sub

    Public Sub CL498()
        '///TECHNOLOGY///
        If IsBeforeDoDefault Then Exit Sub
        'OperationSpeedInMMin->CuttingSpeed
        'OperationSpeedsInCPT->SpindleSpeed
        'OperationSpeedInFPT->FeedPerToothXY
        'OperationSpeedInFPT->FeedPerToothZ
        'OperationSpeedInFPT->PlungeFeed
        Call CL418() : Call CL416() : Call CL417() : Call CL419() : Call CL1762()
    End Sub

    Public Sub CL418()
        ' Only 191 and 192 are re-derived here; 190 follows 419 only through CL419 and CL190.
        If CDbl(GetValue(418)) <> 0 Then SetValue(194, Speed_RPMfromSPM(Me))
        Call CL416() : Call CL417()
        Call IsNullSpindleSpeed(Me)
    End Sub
    Public Sub CL194()
        SetValue(418, Speed_SPMfromRPM(Me))
        Call CL416() : Call CL417()
        Call IsNullSpindleSpeed(Me)
    End Sub
    Public Sub CL191()
        SetValue(416, Feed_PTfromPM(Me))
        Call IsNullXYFeedrate(Me)
    End Sub
    Public Sub CL416()
        If CDbl(GetValue(416)) <> 0 Then SetValue(191, Feed_PMfromPT(Me))
        Call IsNullXYFeedrate(Me)
    End Sub
    Public Sub CL192()
        SetValue(417, ZFeed_PTfromPM(Me))
        Call IsNullZFeedrate(Me)
    End Sub
    Public Sub CL417()
        If CDbl(GetValue(417)) <> 0 Then SetValue(192, ZFeed_PMfromPT(Me))
        Call IsNullZFeedrate(Me)
    End Sub
    Public Sub CL190()
        ' An edit to 190 recomputes 419 and then runs the max-feed null check.
        SetValue(419, MaximumFeed_PTfromPM(Me))
        Call IsNullMaxFeedRate(Me)
    End Sub
    Public Sub CL419()
        If CDbl(GetValue(419)) <> 0 Then SetValue(190, MaximumFeed_PMfromPT(Me))
        Call IsNullMaxFeedRate(Me)
    End Sub
    Public Sub CL1762()
        'Use FS KnowledgeBase Value
        Call UseFeedSpeedKB(Me)
    End Sub

    Public Sub CL432()
        '///TECHNOLOGY///
    End Sub
    Public Sub CL174()
        ' Each depth edit hands the form to an inherited routine; CL175 recomputes the retract
        ' from the depth values.
        Call CheckForStartDepthError(Me)
    End Sub
    Public Sub CL176()
        Call CheckForTotalDepthError(Me)
    End Sub
    Public Sub CL175() 'DepthCut
        Call SetRetractFromIdpethParameters(Me)
    End Sub

    Public Sub CL7()
    End Sub
    Public Sub CL613()
    End Sub

    Public Sub CL433()
    End Sub
    Public Sub CL443()
    End Sub
    Public Sub CL172()
    End Sub
    Public Sub CL177()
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
