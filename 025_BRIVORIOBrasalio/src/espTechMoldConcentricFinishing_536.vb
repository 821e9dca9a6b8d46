' Defines the parameter behaviour of a mold machining technology derived from BaseTech. DoDefaults
' unlocks the parameters, applies lathe and mold setup, then runs a fixed sequence of handlers
' named CL plus a number, which show or hide dependent parameters, restrict enumerations or
' recompute linked values through GetValue, SetValue and SetHiddenStatus. Feed and speed are kept
' in two linked forms that convert into each other: 191 with 416, and 194 with 418. Stepover 217
' and 444 are linked the same way.
Imports System.Windows.Forms
Imports ValvaFen
Imports EspritConstants
Imports EspSolidNET
Imports espSolidModeling
Imports EspritGeometry


Public Class espTechMoldConcentricFinishing_536
    Inherits BaseTech

    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Skips the feedrate check while IsBeforeDoDefault is true; DoDefaults calls it as its final
    ''' step.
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
    ''' Order matters: parameters are unlocked before any handler sets or hides them, and the
    ''' collision detection parameters are hidden only after all handlers have run. The feedrate
    ''' check runs last, on the settled values.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        Call Utilities.UnLockAll(Me)
        Call Lathe.SetLatheHeadsSpindles(Me)
        Call Mold.MoldOperations(Me)
        Call CL3329()
        Call CL3364()
        Call CL3374()
        Call CL1762()
        Call CL1022()
        Call CL3203()
        Call CL3260()
        Call CL1285()
        Call CL3272()
        Call CL3321()
        Call CL6646()

        Call Mold.CollisionDetectionParametersVisibility(Me, False)
        Call DoAfterSetSpeedFeeds()
    End Sub

    Public Sub CL1762() 'hidden actions
        Call SpeedsFeeds.UseFeedSpeedKB(Me)
    End Sub

    ''' <summary>
    ''' Recomputes 191 from 416 only when 416 is non-zero, so a zero in 416 leaves the existing 191
    ''' untouched.
    ''' </summary>
    Public Sub CL416()
        If GetValue(416) <> 0 Then
            Call SetValue(191, SpeedsFeeds.Feed_PMfromPT(Me))
        End If

    End Sub

    ''' <summary>
    ''' Converts 418 into 194 when 418 is non-zero, then reruns CL416 so 191 is refreshed after 194
    ''' may have changed.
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
    ''' Reverse of CL416: it derives 416 from 191 and does not call CL416, so the two handlers
    ''' cannot trigger each other.
    ''' </summary>
    Public Sub CL191()
        Call SetValue(416, SpeedsFeeds.Feed_PTfromPM(Me))
    End Sub

    ''' <summary>
    ''' Derives 418 from 194, then refreshes 191 through CL416 without going back through CL418.
    ''' </summary>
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
    ''' Rederives 217 from 444 and then the speed and feed pair, rechecks mold tool support, hides
    ''' the collision detection parameters and repositions and checks tool positions on check
    ''' surfaces.
    ''' </summary>
    Public Sub CL498() 'hidden actions
        Call CL444()
        Call CL418()
        Call CL416()
        Call Mold.IsToolSupportedByMold(Me)
        Call Mold.CollisionDetectionParametersVisibility(Me, False)
        Call CL3272()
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
    ''' <summary>
    ''' Restricts the choices of 1361 by 1285: 2 offers 2 to 5, 1 offers 2, 4 and 5, and any other
    ''' value leaves the list as it is. Example: 1285 = 1 with 1361 = 3 moves 1361 to
    ''' espStandard_Concentric, since 3 is no longer offered.
    ''' </summary>
    Public Sub CL1285()
        Dim Mastered, Slaves As Integer()
        Mastered = {2, 3, 4, 5}
        Slaves = {2, 4, 5}

        Select Case CInt(GetValue(1285))
            Case 2 'Along a curve steep and shallow areas
                SetEnumeration(1361, Mastered) 'Pass Order
            Case 1 'Along a curve steep areas
                SetEnumeration(1361, Slaves)
                If CInt(GetValue(1361)) = 3 Then 'Transverse
                    SetValue(1361, espMoldConcentricPassOrder.espStandard_Concentric)
                End If
        End Select
    End Sub

    Public Sub CL3273()
        Call MoldErrorChecking.CheckToolPositionOnCheckSurfaces(Me)
    End Sub

    Public Sub CL3272() 'hidden actions
        Call Mold.PositionOnCheckSurfaces(Me)
        Call MoldErrorChecking.CheckToolPositionOnCheckSurfaces(Me)
    End Sub

    Public Sub CL3311()

    End Sub

    Public Sub CL3331()

    End Sub


    ''' <summary>
    ''' 3331 is hidden when 3329 is zero and shown otherwise.
    ''' </summary>
    Public Sub CL3329()
        Call SetHiddenStatus(3331, Not CBool(GetValue(3329)))
    End Sub

    Public Sub CL3364()
        Call SetHiddenStatus(3311, Not CBool(GetValue(3364)))
    End Sub

    Public Sub CL3366()

    End Sub

    ''' <summary>
    ''' Only 0 and 1 change 3366; any other value of 3374 keeps its current hidden state.
    ''' </summary>
    Public Sub CL3374()

        Select Case CInt(GetValue(3374))
            Case 0
                Call SetHiddenStatus(3366, True)
            Case 1
                Call SetHiddenStatus(3366, False)
        End Select


    End Sub

    Public Sub CL1207()
    End Sub

    ''' <summary>
    ''' Converts percentage 444 into stepover 217 for a tip dependant tool; CL217 does the reverse,
    ''' and neither handler calls the other.
    ''' </summary>
    Public Sub CL444() 'value=> percentstepover
        Call SetValue(217, Milling.StepOverFromStepOverPercent(GetValue(444), eToolStyle.TIP_DEPENDANT, Me))
    End Sub

    ''' <summary>
    ''' 3271 is shown only for the two retract-to-work Z out types; every other type hides it.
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

    Public Sub CL1294()
        Call MoldErrorChecking.CheckTopZisSuperiorOrEqualToBottomZ(Me, 1294)
    End Sub

    Public Sub CL1293()
        Call MoldErrorChecking.CheckTopZisSuperiorOrEqualToBottomZ(Me, 1293)
    End Sub

    Public Sub CL3210()
    End Sub
    Public Sub CL217()
        Call SetValue(444, Milling.StepOverPercentFromStepOver(GetValue(217), eToolStyle.TIP_DEPENDANT, Me))
    End Sub

    Public Sub CL233()
    End Sub

    Public Sub CL3263()
    End Sub

    Public Sub CL3262()
    End Sub

    Public Sub CL3261()
    End Sub

    ''' <summary>
    ''' Any non-zero 3260 shows 3261 to 3263 together; zero hides all three.
    ''' </summary>
    Public Sub CL3260() 'hidden actions


        If GetValue(3260) Then
            Call SetHiddenStatus(3261, False)
            Call SetHiddenStatus(3262, False)
            Call SetHiddenStatus(3263, False)
        Else
            Call SetHiddenStatus(3261, True)
            Call SetHiddenStatus(3262, True)
            Call SetHiddenStatus(3263, True)
        End If

    End Sub

End Class
