' Defines the parameter behaviour of a mold corner remachining technology derived from BaseTech.
' DoDefaults unlocks the parameters, applies lathe and mold setup and runs CL handlers that toggle
' visibility and recompute linked feed, speed and stepover values. Its own logic ties a master
' switch, 3355, to two corner strategies, 3356 and 3357. The handlers for those two strategies
' call each other, so choosing not to cut one kind of corner moves the other away from its
' do-not-cut choice. A further switch, 3460, alternates between showing 3461, which is checked to
' be positive, and showing 3354.
Imports System.Windows.Forms
Imports ValvaFen
Imports EspritConstants
Imports EspSolidNET
Imports espSolidModeling
Imports EspritGeometry


Public Class espTechMoldCornerRemachining_534
    Inherits BaseTech

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Skips the feedrate check while IsBeforeDoDefault is true; DoDefaults calls it last.
    ''' </summary>
    Public Overrides Sub DoAfterSetSpeedFeeds()
        If IsBeforeDoDefault Then Exit Sub
        Call SpeedsFeeds.IsNullAllTool1Feedrate(Me)
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' CL3355 runs early because, when 3355 is on, it also runs CL3357 and CL3356 to set the corner
    ''' parameters from their current strategies. The collision detection parameters are hidden
    ''' after all handlers, and the feedrate check runs last.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        Call Utilities.UnLockAll(Me)
        Call Lathe.SetLatheHeadsSpindles(Me)
        Call Mold.MoldOperations(Me)
        Call CL3329()
        Call CL3355()
        Call CL3364()
        Call CL1762()
        Call CL1022()
        Call CL3203()
        Call CL3460()
        Call CL3321()
        Call CL6646()

        Call Mold.CollisionDetectionParametersVisibility(Me, False)
        Call DoAfterSetSpeedFeeds()
    End Sub

    Public Sub CL1762() 'hidden actions
        Call SpeedsFeeds.UseFeedSpeedKB(Me)
    End Sub

    ''' <summary>
    ''' A zero 416 leaves 191 unchanged; only a non-zero value is converted.
    ''' </summary>
    Public Sub CL416()
        If GetValue(416) <> 0 Then
            Call SetValue(191, SpeedsFeeds.Feed_PMfromPT(Me))
        End If

    End Sub

    ''' <summary>
    ''' After converting a non-zero 418 into 194, it refreshes 191 through CL416.
    ''' </summary>
    Public Sub CL418()
        If GetValue(418) <> 0 Then
            Call SetValue(194, SpeedsFeeds.Speed_RPMfromSPM(Me))
        End If
        Call CL416()
    End Sub

    Public Sub CL432()
    End Sub


    ''' <summary>
    ''' Reverse of CL416 that writes only 416, so it never triggers CL416 back.
    ''' </summary>
    Public Sub CL191()
        Call SetValue(416, SpeedsFeeds.Feed_PTfromPM(Me))
    End Sub

    Public Sub CL194()
        Call SetValue(418, SpeedsFeeds.Speed_SPMfromRPM(Me))
        Call CL416()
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

    Public Sub CL3203() 'Retract Optimization
        Call Mold.RetractOptimization(Me)

    End Sub

    Public Sub CL1046() 'hidden actions
        Call MoldErrorChecking.CheckForStrictlyPositiveValue(Me, 1046)
    End Sub

    ''' <summary>
    ''' Rederives 217 from 444 and then speed, feed and mold tool support, and finally hides the
    ''' collision detection parameters.
    ''' </summary>
    Public Sub CL498() 'hidden actions
        Call CL444()
        Call CL418()
        Call CL416()
        Call Mold.IsToolSupportedByMold(Me)
        Call Mold.CollisionDetectionParametersVisibility(Me, False)
    End Sub

    Public Sub CL3365()

        Call Mold.CollisionDetectionParametersVisibility(Me, False)

    End Sub

    Public Sub CL3321() 'Connection Between Tool Positions

        Call Mold.DistanceBetweenPoints(Me)
    End Sub

    Public Sub CL6630() 'hidden actions
        Call Mold.CollisionDetectionParametersVisibility(Me, True)
    End Sub

    Public Sub CL6631() 'hidden actions
        Call Mold.CollisionDetectionParametersVisibility(Me, False)
    End Sub

    Public Sub CL272()
    End Sub

    Public Sub CL3275()
    End Sub

    Public Sub CL3274()
    End Sub

    Public Sub CL3271()
    End Sub

    Public Sub CL1361()
    End Sub


    Public Sub CL3311()

    End Sub

    Public Sub CL3331()

    End Sub

    Public Sub CL3329()
        Call SetHiddenStatus(3331, Not CBool(GetValue(3329)))
    End Sub
    Public Sub CL3359()
    End Sub

    Public Sub CL3358()
    End Sub

    ''' <summary>
    ''' Sets detail visibility from 3357: 0 hides 3358, 3359, 3362 and 3363; 1 shows only 3362 and
    ''' 3363; 2 shows all four; other values change nothing. With 0, a 3356 of
    ''' espDoNotCutVerticalCornerWalls is first moved to
    ''' espFollowConcentricWallstoCutVerticalCorners. CL3356 then takes its follow branch and does
    ''' not call back into CL3357.
    ''' </summary>
    Public Sub CL3357()
        Select Case CInt(GetValue(3357))
            Case 0

                SetHiddenStatus(3362, True)
                SetHiddenStatus(3363, True)

                SetHiddenStatus(3358, True)
                SetHiddenStatus(3359, True)


                If CInt(GetValue(3356)) = espMoldVerticalCornerStrategy.espDoNotCutVerticalCornerWalls Then
                    SetValue(3356, espMoldVerticalCornerStrategy.espFollowConcentricWallstoCutVerticalCorners) 'Follow concentric walls to cut vertical corners
                    Call CL3356()
                End If
            Case 2
                SetHiddenStatus(3362, False)
                SetHiddenStatus(3363, False)

                SetHiddenStatus(3358, False)
                SetHiddenStatus(3359, False)
            Case 1
                SetHiddenStatus(3362, False)
                SetHiddenStatus(3363, False)

                SetHiddenStatus(3358, True)
                SetHiddenStatus(3359, True)
        End Select
    End Sub

    ''' <summary>
    ''' The follow concentric walls strategy shows 175, 1361, 3360 and 3361. The do-not-cut strategy
    ''' hides them, and if 3357 is also espDoNotCutHorizontalCorners it switches 3357 to
    ''' espCutHorizontalCorners and reruns CL3357 so its details match. Other values change nothing.
    ''' </summary>
    Public Sub CL3356()
        Select Case CInt(GetValue(3356))
            Case espMoldVerticalCornerStrategy.espFollowConcentricWallstoCutVerticalCorners
                Call SetHiddenStatus(175, False)
                Call SetHiddenStatus(1361, False)
                Call SetHiddenStatus(3360, False)
                Call SetHiddenStatus(3361, False)
            Case espMoldVerticalCornerStrategy.espDoNotCutVerticalCornerWalls
                Call SetHiddenStatus(175, True)
                Call SetHiddenStatus(1361, True)
                Call SetHiddenStatus(3360, True)
                Call SetHiddenStatus(3361, True)
                If CInt(GetValue(3357)) = espMoldHorizontalCornerStrategy.espDoNotCutHorizontalCorners Then
                    SetValue(3357, espMoldHorizontalCornerStrategy.espCutHorizontalCorners)
                    Call CL3357()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' With 3355 zero, both corner groups get status True, the strategies and all their detail
    ''' parameters are hidden directly, and 3336 and 3337 are shown instead; CL3357 and CL3356 do
    ''' not run in that branch. With 3355 on, the groups and strategies are shown, 3336 and 3337 are
    ''' hidden, and CL3357 then CL3356 restore detail visibility. Running CL3357 first lets it
    ''' correct a do-not-cut 3356 before CL3356 reads it, when 3357 is 0.
    ''' </summary>
    Public Sub CL3355()

        If Not CBool(GetValue(3355)) Then
            Call SetGroupStatus(True, "Vertical Corner")
            Call SetHiddenStatus(3356, True)
            Call SetHiddenStatus(3357, True)
            Call SetHiddenStatus(3336, False)
            Call SetHiddenStatus(3337, False)
            Call SetHiddenStatus(175, True)
            Call SetHiddenStatus(1361, True)

            Call SetGroupStatus(True, "Horizontal Corner")
            Call SetHiddenStatus(3360, True)
            Call SetHiddenStatus(3361, True)

            Call SetHiddenStatus(3362, True)
            Call SetHiddenStatus(3363, True)
            Call SetHiddenStatus(3358, True)
            Call SetHiddenStatus(3359, True)
        Else
            Call SetGroupStatus(False, "Vertical Corner")
            Call SetGroupStatus(False, "Horizontal Corner")
            Call SetHiddenStatus(3356, False)
            Call SetHiddenStatus(3357, False)
            Call SetHiddenStatus(3336, True)
            Call SetHiddenStatus(3337, True)

            Call CL3357()
            Call CL3356()
        End If

    End Sub

    ''' <summary>
    ''' A non-zero 3460 hides 3461, switches off feedback on 3461 and shows 3354. Zero shows 3461
    ''' again, reruns its positivity check through CL3461 and hides 3354.
    ''' </summary>
    Public Sub CL3460()

        If GetValue(3460) Then
            Call SetHiddenStatus(3461, True)
            Call SetFeedBackOff(3461)
            Call SetHiddenStatus(3354, False)
        Else
            Call SetHiddenStatus(3461, False)
            Call CL3461()
            Call SetHiddenStatus(3354, True)
        End If

    End Sub

    ''' <summary>
    ''' Checks that 3461 is strictly positive; CL3460 also calls it whenever 3461 is shown again.
    ''' </summary>
    Public Sub CL3461() 'hidden actions
        Call MoldErrorChecking.CheckForStrictlyPositiveValue(Me, 3461)
    End Sub

    Public Sub CL3354()

    End Sub

    ''' <summary>
    ''' 3311 is shown only while 3364 is non-zero.
    ''' </summary>
    Public Sub CL3364()
        Call SetHiddenStatus(3311, Not CBool(GetValue(3364)))
    End Sub

    Public Sub CL3363()

    End Sub

    Public Sub CL3362()

    End Sub

    Public Sub CL3361()

    End Sub

    Public Sub CL3360()

    End Sub

    Public Sub CL175()
    End Sub


    ''' <summary>
    ''' Converts percentage 444 into stepover 217 for a tip dependant tool; CL217 converts back.
    ''' </summary>
    Public Sub CL444() 'value=> percentstepover
        Call SetValue(217, Milling.StepOverFromStepOverPercent(GetValue(444), eToolStyle.TIP_DEPENDANT, Me))
    End Sub

    ''' <summary>
    ''' Only the two retract-to-work Z out types show 3271.
    ''' </summary>
    Public Sub CL1022()
        Select Case CInt(GetValue(1022))
            Case eMoldZOutType.RETRACT_WORK_FEED, _
            eMoldZOutType.RETRACT_WORK_SAFE

                Call SetHiddenStatus(3271, False)
            Case Else
                Call SetHiddenStatus(3271, True)
        End Select
    End Sub

    Public Sub CL6646() 'hidden actions
        Call Mold.ZLimitsVisibility(Me)
    End Sub

    ''' <summary>
    ''' Both Z limit handlers pass their own parameter number to the same top-not-below-bottom
    ''' check.
    ''' </summary>
    Public Sub CL1294()
        Call MoldErrorChecking.CheckTopZisSuperiorOrEqualToBottomZ(Me, 1294)
    End Sub

    Public Sub CL1293()
        Call MoldErrorChecking.CheckTopZisSuperiorOrEqualToBottomZ(Me, 1293)
    End Sub

    Public Sub CL1281()
    End Sub

    Public Sub CL3210()
    End Sub
    Public Sub CL217()
        Call SetValue(444, Milling.StepOverPercentFromStepOver(GetValue(217), eToolStyle.TIP_DEPENDANT, Me))
    End Sub

End Class
