''' <summary>
''' Drives the parameter form of a mold 3D contour operation through handlers, each named after a
''' parameter number that it reads or writes. DoDefaults unlocks everything and sets up lathe heads
''' and mold operations. It then replays the handlers whose visibility depends on stored values, so
''' the form matches a loaded operation, and ends with the feedrate check. Paired handlers keep
''' 191/416 and 194/418, and 217/444, converted into each other through SpeedsFeeds and Milling.
''' Collision detection fields are hidden by default and shown only by CL6630.
''' </summary>
Public Class espTechMold3dContour_535
    Inherits BaseTech

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Sub DoAfterSetSpeedFeeds()
        ' The flag makes the feedrate check a no-op until defaults have been applied; DoDefaults
        ' calls this as its very last step, after all values and visibility are set.
        If IsBeforeDoDefault Then Exit Sub
        SpeedsFeeds.IsNullAllTool1Feedrate(Me)
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()

        UnLockAll(Me)

        Lathe.SetLatheHeadsSpindles(Me)
        Mold.MoldOperations(Me)
        CL1422()
        CL1762()
        CL3203()
        CL780()
        CL3369()
        CL3370()
        CL3321()
        Mold.CollisionDetectionParametersVisibility(Me, False)
        DoAfterSetSpeedFeeds()
    End Sub
    Public Sub CL1762()
        SpeedsFeeds.UseFeedSpeedKB(Me)
    End Sub

    Public Sub CL416()

        ' A zero in 416 leaves 191 untouched, so clearing one side never zeroes the other; CDbl
        ' throws if the stored value is not numeric.
        If CDbl(GetValue(416)) <> 0 Then SetValue(191, SpeedsFeeds.Feed_PMfromPT(Me))

    End Sub

    Public Sub CL418()
        ' After 194 is refreshed from 418, CL416 runs so that 191 is recalculated after the speed
        ' change.
        If CDbl(GetValue(418)) <> 0 Then SetValue(194, SpeedsFeeds.Speed_RPMfromSPM(Me))
        CL416()
    End Sub

    Public Sub CL432()
    End Sub

    Public Sub CL191()
        ' Unlike CL416, this direction writes unconditionally, so a zero in 191 propagates to 416.
        SetValue(416, SpeedsFeeds.Feed_PTfromPM(Me))
    End Sub

    Public Sub CL194()
        SetValue(418, SpeedsFeeds.Speed_SPMfromRPM(Me))
        CL416()
    End Sub

    Public Sub CL3202()
    End Sub

    Public Sub CL3201()
    End Sub

    Public Sub CL7()
    End Sub

    Public Sub CL613()
    End Sub

    Public Sub CL172()
    End Sub

    Public Sub CL443()

    End Sub

    Public Sub CL3203()
        Mold.RetractOptimization(Me)
    End Sub

    ''''' 3D ToolPath
    Public Sub CL1046()
        MoldErrorChecking.CheckForStrictlyPositiveValue(Me, 1046)   'Edge Hit Avoidance
    End Sub

    Public Sub CL498()
        ' The step-over is converted first, then the speed; CL418 already ends in CL416, so CL416
        ' runs twice.
        CL444()
        CL418()
        CL416()
        Call Mold.IsToolSupportedByMold(Me)  ' Permet la vérification de la pertinence de l'outil/Stock
        Mold.CollisionDetectionParametersVisibility(Me, False)
    End Sub

    Public Sub CL3365()
        Mold.CollisionDetectionParametersVisibility(Me, False)
    End Sub

    Public Sub CL3321()
        Mold.DistanceBetweenPoints(Me)
    End Sub

    Public Sub CL6630()
        Mold.CollisionDetectionParametersVisibility(Me, True)
    End Sub

    Public Sub CL6631()

        Mold.CollisionDetectionParametersVisibility(Me, False)

    End Sub

    Public Sub CL272()
    End Sub

    Public Sub CL3325()
    End Sub

    Public Sub CL1422()
        ' With 1, only 3368 is shown; with 2, only 3325 is shown; with 0, both are hidden; any
        ' other value leaves the previous visibility as it was.
        Select Case CInt(GetValue(1422)) ' US(A)  / US/A ; Metric / Metrique ; ISO
            Case 1
                SetHiddenStatus(3368, False)
                SetHiddenStatus(3325, True)
            Case 2
                SetHiddenStatus(3368, True)
                SetHiddenStatus(3325, False)
            Case 0 'Define in Excel setup
                SetHiddenStatus(3368, True)
                SetHiddenStatus(3325, True)
        End Select
    End Sub


    Public Sub CL1705()

    End Sub

    Public Sub CL3373()
    End Sub
    Public Sub CL3372()

    End Sub
    Public Sub CL3371()

    End Sub

    Public Sub CL3370()
        MoldErrorChecking.CheckStartDeltaZIsSuperiorOrEqualToEndDeltaZ(Me, 3370)
    End Sub

    Public Sub CL3369()
        MoldErrorChecking.CheckStartDeltaZIsSuperiorOrEqualToEndDeltaZ(Me, 3369)
    End Sub

    Public Sub CL175()
        LatheErrorChecking.CheckForPositiveValue(Me, 175)
    End Sub


    Public Sub CL3368()

    End Sub

    Public Sub CL3367()

    End Sub

    Public Sub CL3366()

    End Sub

    Public Sub CL122()

    End Sub

    Public Sub CL444()
        ' This is the inverse of CL217, with both using the Router tool style, so editing either
        ' 217 or 444 rewrites the other.
        SetValue(217, Milling.StepOverFromStepOverPercent(GetValue(444), BaseTech.eToolStyle.Router, Me))
    End Sub

    Public Sub CL3214()
    End Sub

    Public Sub CL3210()
    End Sub

    Public Sub CL217()
        SetValue(444, Milling.StepOverPercentFromStepOver(GetValue(217), BaseTech.eToolStyle.Router, Me))
    End Sub

    Public Sub CL233()
    End Sub

    Public Sub CL225()
    End Sub

    Public Sub CL234()
    End Sub

    Public Sub CL780()
        ' The value is used as a Boolean, and the same four fields are shown together or hidden
        ' together.
        If GetValue(780) Then
            SetHiddenStatus(217, False)
            SetHiddenStatus(444, False)
            SetHiddenStatus(3371, False)
            SetHiddenStatus(3372, False)
        Else
            SetHiddenStatus(217, True)
            SetHiddenStatus(444, True)
            SetHiddenStatus(3371, True)
            SetHiddenStatus(3372, True)
        End If
    End Sub

End Class
