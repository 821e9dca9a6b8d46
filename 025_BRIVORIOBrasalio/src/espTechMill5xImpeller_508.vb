Imports Esprit
Imports ValvaFen
Imports EspritConstants
Imports System
Imports System.Math
''' <summary>
''' Five-axis impeller operation. Roughing mode 3286 and roughing direction 3287 drive most of the
''' visibility, including the four remachining limit fields 6653 to 6656.
''' </summary>
Public Class espTechMill5xImpeller_508
    Inherits BaseTech

    Public Overrides Sub DoAfterSetSpeedFeeds()
        If IsBeforeDoDefault Then Exit Sub
        ' Skipped while IsBeforeDoDefault is set. DoDefaults calls it explicitly after CL1762.
        SpeedsFeeds.IsNullAllTool1Feedrate(Me)
    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoBeforeProcessOperationRules()


    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()
        Utilities.UnLockAll(Me)
        Lathe.SetLatheHeadsSpindles(Me)
        Mold.MoldOperations(Me)
        ' CL3287 may rewrite 6652 through FillRemachiningLimitOptions, so the later CL6652
        ' recomputes limit visibility from the final value.
        CL3286() 'Roughing mode
        CL3282() 'Pump Roughing 
        CL1762()    'Use Feed speed KB 
        CL3203()   'Retract Optimization
        CL6525()  'Machining priority 
        CL1361() 'Limit at top of blade
        CL3287() 'Roughing direction
        CL3458() 'Roll around sharp edges using
        CL6684()  'Center path generation
        CL6652()  'Remachining limit options for layer 
        Mold.CollisionDetectionParametersVisibility(Me, False)
        DoAfterSetSpeedFeeds()
        Mold.DistanceBetweenPoints(Me)
        ' Dim o(3) gives four elements, indexes 0 to 3, one for each offered roughing mode.
        Dim o(3) As Integer
        o(0) = espMill5xImpellerRoughingMode.espMill5xImpellerRoughingModeQuality
        o(1) = espMill5xImpellerRoughingMode.espMill5xImpellerRoughingModeEfficiency
        o(2) = espMill5xImpellerRoughingMode.espMill5xImpellerRoughingModeContinuity
        o(3) = espMill5xImpellerRoughingMode.espMill5xImpellerRoughingModePumpRoughing
        ' The mode list is narrowed only after CL3286 has already set visibility from the current
        ' mode.
        SetEnumeration(3286, o)

    End Sub


    'Use Feed speed KB 
    Public Sub CL1762()
        SpeedsFeeds.UseFeedSpeedKB(Me)
    End Sub

    Public Sub CL416()
        ' 191 is recomputed only for a non-zero 416.
        If CDbl(GetValue(416)) <> 0 Then
            SetValue(191, SpeedsFeeds.Feed_PMfromPT(Me))
        End If
    End Sub

    Public Sub CL418()
        ' CL416 runs even when 418 is zero.
        If CDbl(GetValue(418)) <> 0 Then
            SetValue(194, SpeedsFeeds.Speed_RPMfromSPM(Me))
        End If
        CL416()
    End Sub


    Public Sub CL191()
        ' 416 is always rewritten, with no zero guard.
        SetValue(416, SpeedsFeeds.Feed_PTfromPM(Me))
    End Sub

    Public Sub CL194()
        SetValue(418, SpeedsFeeds.Speed_SPMfromRPM(Me))
        CL416()
    End Sub

    Public Sub CL498()
        CL418()
        CL416()
        Mold.IsToolSupportedByMold(Me)
        Mold.CollisionDetectionParametersVisibility(Me, False)
    End Sub

    Public Sub CL3203() 'Retract Optimization
        Mold.RetractOptimization(Me)
    End Sub

    Public Sub CL1046()
        MoldErrorChecking.CheckForStrictlyPositiveValue(Me, 1046)
    End Sub

    Public Sub CL6630()
        Mold.CollisionDetectionParametersVisibility(Me, True)
    End Sub

    Public Sub CL6631()
        Mold.CollisionDetectionParametersVisibility(Me, False)
    End Sub

    ''' <summary>
    ''' Only the four listed modes change 175, 3287, 6652 and 1361; any other value leaves them as
    ''' they were. The three calls after End Select always run.
    ''' </summary>
    Public Sub CL3286() 'Roughing mode
        Dim c0 As EspritConstants.espMill5xImpellerRoughingMode
        c0 = GetValue(3286)
        Select Case c0
            Case espMill5xImpellerRoughingMode.espMill5xImpellerRoughingModeQuality

                SetHiddenStatus(175, False) 'QuickSafe retract distance  
                SetHiddenStatus(3287, False) 'Roughing direction
                SetHiddenStatus(6652, False) 'Remachining limit options for layer 
                SetHiddenStatus(1361, False) 'Limit at top of blade

            Case espMill5xImpellerRoughingMode.espMill5xImpellerRoughingModeContinuity

                SetHiddenStatus(175, True) 'QuickSafe retract distance  
                SetHiddenStatus(3287, True) 'Roughing direction
                SetHiddenStatus(6652, True) 'Remachining limit options for layer 
                SetHiddenStatus(1361, False) 'Limit at top of blade

            Case espMill5xImpellerRoughingMode.espMill5xImpellerRoughingModeEfficiency

                SetHiddenStatus(175, True) 'QuickSafe retract distance  
                SetHiddenStatus(3287, True) 'Roughing direction
                SetHiddenStatus(6652, False) 'Remachining limit options for layer 
                SetHiddenStatus(1361, True) 'Limit at top of blade

            Case espMill5xImpellerRoughingMode.espMill5xImpellerRoughingModePumpRoughing

                SetHiddenStatus(175, False) 'QuickSafe retract distance  
                SetHiddenStatus(3287, True) 'Roughing direction
                SetHiddenStatus(6652, False) 'Remachining limit options for layer 
                SetHiddenStatus(1361, True) 'Limit at top of blade
        End Select
        ' 1393, the prioritized list and the limit fields all depend on 3286, so all three are
        ' refreshed on every mode change.
        CenterPassDepthIncrement()
        Mold.PrioritizedList(Me)
        RemachiningLimitOptionsVisibility()
    End Sub

    Public Sub CL3282() 'Pump Roughing
        ' 3283 and 3284 are shown only while 3282 is on. 1387 also depends on 3282.
        SetHiddenStatus(3283, Not CBool(GetValue(3282))) ' Pump Roughing напр
        SetHiddenStatus(3284, Not CBool(GetValue(3282))) ' Pump Roughing ст
        MachiningPriorityVisibility()
    End Sub

    Public Sub CL272() 'Sort Toolpath By Tools 
        'Dummy
    End Sub

    Public Sub CL7() 'Check Toolpath 
        'Dummy
    End Sub

    Public Sub CL1361() 'Limit at top of blade
        Mold.PrioritizedList(Me)
        CenterPassDepthIncrement()
    End Sub

    Public Sub CL3264() 'Pump Roughing param
        'Dummy
    End Sub

    ''' <summary>
    ''' 6652 values fall into four kinds, one value of each kind per roughing direction: whole 1, 5,
    ''' 9; end only 2, 6, 10; start only 3, 7, 11; start and end 4, 8, 12.
    ''' </summary>
    Public Function IsLimitWhole() As Boolean
        Dim Limit As espMill5xImpellerRemachiningLimitOptions = CType(GetValue(6652), espMill5xImpellerRemachiningLimitOptions)
        IsLimitWhole = (Limit = 5) Or (Limit = 1) Or (Limit = 9)
    End Function

    Public Function IsLimitStartOnly() As Boolean
        Dim Limit As espMill5xImpellerRemachiningLimitOptions = CType(GetValue(6652), espMill5xImpellerRemachiningLimitOptions)
        IsLimitStartOnly = (Limit = 11) Or (Limit = 7) Or (Limit = 3)
    End Function

    Public Function IsLimitEndOnly() As Boolean
        Dim Limit As espMill5xImpellerRemachiningLimitOptions = CType(GetValue(6652), espMill5xImpellerRemachiningLimitOptions)
        IsLimitEndOnly = (Limit = 10) Or (Limit = 6) Or (Limit = 2)
    End Function

    Public Function IsLimitStartEnd() As Boolean
        Dim Limit As espMill5xImpellerRemachiningLimitOptions = CType(GetValue(6652), espMill5xImpellerRemachiningLimitOptions)
        IsLimitStartEnd = (Limit = 8) Or (Limit = 12) Or (Limit = 4)
    End Function

    ''' <summary>
    ''' Each roughing direction owns a block of four 6652 values: Z- to Z+ 1-4, Z+ to Z- 5-8,
    ''' alternating 9-12. The current value keeps its kind and moves into the new block. For
    ''' example, start-only 3 under Z- to Z+ becomes 11 when the direction is set to alternating.
    ''' </summary>
    Public Sub FillRemachiningLimitOptions()
        Dim Direction As EspritConstants.espMill5xImpellerRoughingDirection
        Dim o As espMill5xImpellerRemachiningLimitOptions
        Direction = GetValue(3287)

        Dim Limit As espMill5xImpellerRemachiningLimitOptions

        Select Case Direction

            Case espMill5xImpellerRoughingDirection.espMill5xImpellerRoughingDirectionZminusToZplus
                ' The Is* checks read 6652 before it is rewritten, so they classify the old value.
                SetEnumeration(6652, New Integer() {1, 2, 3, 4})
                If IsLimitStartOnly() Then
                    Limit = 3
                ElseIf IsLimitEndOnly() Then
                    Limit = 2
                ElseIf IsLimitStartEnd() Then
                    Limit = 4
                ElseIf IsLimitWhole() Then
                    Limit = 1
                End If


            Case espMill5xImpellerRoughingDirection.espMill5xImpellerRoughingDirectionZplusToZminus
                SetEnumeration(6652, New Integer() {5, 6, 7, 8})
                If IsLimitStartOnly() Then
                    Limit = 7
                ElseIf IsLimitEndOnly() Then
                    Limit = 6
                ElseIf IsLimitStartEnd() Then
                    Limit = 8
                ElseIf IsLimitWhole() Then
                    Limit = 5
                End If

            Case espMill5xImpellerRoughingDirection.espMill5xImpellerRoughingDirectionAlternating
                SetEnumeration(6652, New Integer() {9, 10, 11, 12})
                If IsLimitStartOnly() Then
                    Limit = 11
                ElseIf IsLimitEndOnly() Then
                    Limit = 10
                ElseIf IsLimitStartEnd() Then
                    Limit = 12
                ElseIf IsLimitWhole() Then
                    Limit = 9
                End If

        End Select

        ' If 6652 matched no kind, or 3287 matched no case, Limit keeps its default of 0 and 0 is
        ' written. Otherwise 6652 is written only when it differs.
        o = CType(GetValue(6652), espMill5xImpellerRemachiningLimitOptions)
        If o <> Limit Then
            SetValue(6652, Limit)
        End If

    End Sub


    Public Sub CL3287() 'Roughing direction
        ' FillRemachiningLimitOptions must run before the visibility update, because that update
        ' reads the rewritten 6652.
        CenterPassDepthIncrement()
        FillRemachiningLimitOptions()
        RemachiningLimitOptionsVisibility()
    End Sub

    Public Sub CL3284() 'Pattern offset
        'Dummy
    End Sub

    Public Sub CL3283() 'Pattern direction
        'Dummy
    End Sub

    Public Sub CL3281() 'Combines peaks 
        'Dummy
    End Sub

    Public Sub CL3280() 'Pump Roughing
        'Dummy
    End Sub

    Public Sub CL613() '5 axes machining / 5 Achsen Bearbeitung 
        'Dummy
    End Sub

    Public Sub CL172() 'Allow Breaker Points
        'Dummy
    End Sub

    Public Sub CL432() 'Show Collision Check Simulation
        'Dummy
    End Sub

    Public Sub CL175() 'QuickSafe retract distance 
        'Dummy
    End Sub

    Public Sub CL3200() 'Collision detection parameters 
        'Dummy
    End Sub

    Public Sub CL3202() 'Horizontal control point
        'Dummy
    End Sub

    Public Sub CL3201() 'Horizontal approach style
        'Dummy
    End Sub

    Public Sub CL3214() 'Loop style
        'Dummy
    End Sub

    Public Sub CL3211() 'Loop insertion
        'Dummy
    End Sub

    Public Sub CL3210() 'Concave optimization
        'Dummy
    End Sub

    Public Sub CL217() 'Concave triangles correction
        'Dummy
    End Sub

    Public Sub CL3230() 'Remachining Violate Down
        'Dummy
    End Sub

    Public Sub CL3229() 'Remachining Violate Right
        'Dummy
    End Sub

    Public Sub CL3228() 'Remachining Violate Up
        'Dummy
    End Sub

    Public Sub CL1387() 'Machining priority
        'Dummy
    End Sub

    Public Sub CL3321()
        Mold.DistanceBetweenPoints(Me)
    End Sub


    Public Sub CL6525() 'Machining priority
        MachiningPriorityVisibility()
    End Sub

    Public Sub CL3458() 'Roll around sharp edges using
        Dim c0 As EspritConstants.espMill5xImpellerRollAroundEdges
        c0 = GetValue(3458)
        ' 6684 is shown for every roll-around choice except None.
        If c0 = espMill5xImpellerRollAroundEdges.espMill5xImpellerRollAroundEdgesNone Then
            SetHiddenStatus(6684, True)
        Else
            SetHiddenStatus(6684, False)
        End If
    End Sub

    Public Sub CL6684() 'Center path generation latest
        'Dummy
    End Sub

    Public Sub CL6652()	'Remachining limit options for layer 
        RemachiningLimitOptionsVisibility()
    End Sub

    Public Sub RemachiningLimitOptionsVisibility()
        Dim byPassActivated As Boolean
        Dim blankActivated As Boolean
        Dim ByPassDirection As Boolean
        Dim isEndHidden As Boolean
        Dim isStartHidden As Boolean


        ' Bypass means the alternating direction, or the pump roughing or efficiency mode.
        ByPassDirection = CType(GetValue(3287), EspritConstants.espMill5xImpellerRoughingDirection) = EspritConstants.espMill5xImpellerRoughingDirection.espMill5xImpellerRoughingDirectionAlternating
        byPassActivated = CType(GetValue(3286), EspritConstants.espMill5xImpellerRoughingMode) = EspritConstants.espMill5xImpellerRoughingMode.espMill5xImpellerRoughingModePumpRoughing
        blankActivated = CType(GetValue(3286), EspritConstants.espMill5xImpellerRoughingMode) = EspritConstants.espMill5xImpellerRoughingMode.espMill5xImpellerRoughingModeEfficiency
        Dim IsByPass As Boolean = ByPassDirection Or byPassActivated Or blankActivated
        isEndHidden = False
        isStartHidden = False
        ' These flags are passed below as hidden statuses, so True hides the field.
        If IsLimitWhole() Or IsLimitEndOnly() Then 'Limit End
            isEndHidden = True
        End If
        If IsLimitWhole() Or IsLimitStartOnly() Then 'Limit Start
            isStartHidden = True
        End If
        ' Without bypass, 6653 shows only for start-only or start-and-end limits, and 6654 only
        ' for end-only or start-and-end; both are hidden under bypass. 6655 and 6656 follow the
        ' same limit rule but show only under bypass. For example, 12 under alternating hides 6653
        ' and 6654 and shows 6655 and 6656.
        SetHiddenStatus(6653, isEndHidden Or IsByPass) 'Limit End
        SetHiddenStatus(6654, isStartHidden Or IsByPass) ' Limit Start

        SetHiddenStatus(6655, isEndHidden Or Not IsByPass) ' End Remains
        SetHiddenStatus(6656, isStartHidden Or Not IsByPass) ' Start Remains

    End Sub

    Public Sub CenterPassDepthIncrement()
        ' Hidden first, so every mode other than pump roughing and efficiency ends with 1393
        ' hidden.
        SetHiddenStatus(1393, True)
        Select Case CType(GetValue(3286), EspritConstants.espMill5xImpellerRoughingMode)
            'Pump Roughing /Байпасс
            Case EspritConstants.espMill5xImpellerRoughingMode.espMill5xImpellerRoughingModePumpRoughing
                SetHiddenStatus(1393, False)
            Case EspritConstants.espMill5xImpellerRoughingMode.espMill5xImpellerRoughingModeEfficiency
                SetHiddenStatus(1393, False)
        End Select
    End Sub

    Public Sub MachiningPriorityVisibility()
        ' 1387 shows when either 6525 or 3282 is on, so both handlers call this.
        Dim isVisible As Boolean = CBool(GetValue(6525)) Or CBool(GetValue(3282))
        SetHiddenStatus(1387, Not isVisible)
    End Sub

End Class
