' Keeps paired speed and feed parameters of a technology form in step: editing either side of a
' pair recomputes the other through inherited converters, and a spindle-speed edit re-derives all
' three per-minute feeds. DoDefaults only runs the null-feed check, with no head, lock or
' visibility setup.
Imports Esprit

Public Class espTechMillInsert_8 : Inherits BaseTech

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
        ' The only default step, and it is a no-op while IsBeforeDoDefault is true.
        Call DoAfterSetSpeedFeeds()
    End Sub

    Public Sub CL418()
        ' A nonzero 418 drives 194; CL416, CL417 and CL419 then rebuild 191, 192 and 190 from
        ' their per-tooth values.
        If CDbl(GetValue(418)) <> 0 Then SetValue(194, Speed_RPMfromSPM(Me))
        Call CL416() : Call CL417() : Call CL419()
        Call IsNullSpindleSpeed(Me)
    End Sub
    Public Sub CL194()
        ' No zero guard in this direction, so 418 is rewritten on every 194 edit.
        SetValue(418, Speed_SPMfromRPM(Me))
        Call CL416() : Call CL417() : Call CL419()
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
    Public Sub CL189()
        ' When 189 is false, both 419 and 190 are hidden.
        SetHiddenStatus(419, Not CBool(GetValue(189))) : SetHiddenStatus(190, Not CBool(GetValue(189)))
    End Sub
    Public Sub CL190()
        SetValue(419, MaximumFeed_PTfromPM(Me))
    End Sub
    Public Sub CL419()
        ' Zero guard: a 0 in 419 leaves 190 as it was.
        If CDbl(GetValue(419)) <> 0 Then SetValue(190, MaximumFeed_PMfromPT(Me))
    End Sub

    Public Sub CL7()
    End Sub
    Public Sub CL295()
    End Sub
    Public Sub CL613()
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

    Public Sub CL443()
    End Sub
    Public Sub CL172()
    End Sub
    Public Sub CL177()
    End Sub
    Public Sub CL213()
    End Sub
    Public Sub CL212()
    End Sub
    Public Sub CL214()
    End Sub
End Class
