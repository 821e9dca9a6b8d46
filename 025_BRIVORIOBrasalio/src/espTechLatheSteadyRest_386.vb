''' <summary>
''' Steady rest operation. It sets head, rest, spindle and turret, and ties the turret to the
''' chosen rest. The rough speed and feed pairs match the rough turning fields (194/418,
''' 191/416), but no null checks follow the conversions.
''' </summary>
Public Class espTechLatheSteadyRest_386
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub


    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    ''' <summary>
    ''' Unlocking comes first. CL799 runs after the turret default, so a type-2 rest can
    ''' override and lock it.
    ''' </summary>
    Public Overrides Sub DoDefaults()

        UnLockAll(Me)
        Lathe.SetHeads(Me, 797)
        SetSteadyRests(Me, 799)
        Lathe.SetSpindles(Me, 793)
        Lathe.SetTurrets(Me, 792)
        CL799()
    End Sub

    ''' <summary>
    ''' RPM changed, so CSS is derived from it. CL416 then refreshes the per-minute feed from
    ''' the per-revolution feed.
    ''' </summary>
    Public Sub CL194()
        '8 <=> Feed Per Minute
        SetValue(418, LatheSpeed_CSSfromRPM(Me))          'Set CSS to value of RPM
        CL416()
    End Sub

    Public Sub CL418()
        '38 <=> LS to Rough
        SetValue(194, LatheSpeed_RPMfromCSS(Me))          'Set RPM value to value of CSS
        CL416()
    End Sub


    ''' <summary>
    ''' Per-minute feed changed, so the per-revolution feed is derived from it.
    ''' </summary>
    Public Sub CL191()
        '10 <=> Feed Per Revolution
        SetValue(416, LatheFeed_PRfromPM(Me))
    End Sub

    Public Sub CL416()
        '36 <=> LS to Finish
        SetValue(191, LatheFeed_PMfromPR(Me))
    End Sub

    ''' <summary>
    ''' Recomputes RPM from CSS, then the per-minute feed. There are no finish values in this
    ''' operation.
    ''' </summary>
    Public Sub CL103()
        '13 <=> Cut Only Ramp Geometry

        SetValue(194, LatheSpeed_RPMfromCSS(Me))          'Set RPM value to valiue of CSS
        SetValue(191, LatheFeed_PMfromPR(Me))
    End Sub

    Public Sub CL196()
        '24 <=> Transition From Lathe To Cutter Comp
    End Sub

    Public Sub CL193()
        '15 <=> OD Inside Tool Orientation
    End Sub

    Public Sub CL198()
        '28 <=> No Engagement Limit
    End Sub


    Public Sub CL7()
        '1 <=> Permissible Geometry
    End Sub

    Public Sub CL613()
        '23 <=> Receiving Gripper Defeat
    End Sub

    Public Sub CL639()
        '22 <=> Receiving Gripper
    End Sub

    Public Sub CL638()
        '21 <=> Receiving Hydraulic Assist
    End Sub

    Public Sub CL637()
        '20 <=> Receiving Steady Rest
    End Sub

    Public Sub CL636()
        '19 <=> Receiving Pivoting Steady Rest
    End Sub

    Public Sub CL635()
        '18 <=> Receiving Traveling Steady Rest
    End Sub

    Public Sub CL634()
        '17 <=> Receiving Chuck
    End Sub

    Public Sub CL633()
        '16 <=> Gun Defeat
    End Sub

    Public Sub CL632()
        '15 <=> Live Tooling
    End Sub

    Public Sub CL631()
        '14 <=> Gun Tooling
    End Sub

    Public Sub CL640()
        '13 <=> Retract Macro
    End Sub


    Public Sub CL799()

        ' With no document, or no steady rests in the setup, the turret lock is left as it is.
        ' This also keeps Item from being called on an empty collection.
        If Document Is Nothing Then
            Exit Sub
        End If
        If Document.LatheMachineSetup.SteadyRests.Count = 0 Then
            Exit Sub
        End If

        ' Field 799 selects the rest within SteadyRests.
        Dim SR As SteadyRest = Document.LatheMachineSetup.SteadyRests.Item(CInt(GetValue(799)))
        ' A type-2 rest forces the turret to the rest's own turret and locks it. Any other
        ' type unlocks the turret so it can be chosen.
        If SR.Type = 2 Then
            SetValue(792, SR.Turret.TurretID)
            SetLockedStatus(792, True)
        Else
            SetLockedStatus(792, False)
        End If

    End Sub


    Public Sub CL797()
        'Head
    End Sub

    Public Sub CL792()
        'Turret
    End Sub

    Public Sub CL793()
        'Spindle
    End Sub


End Class
