''' <summary>
''' Rough operation with no defaults. Apart from the feed and speed fields, its CLn methods only
''' label fields and apply no rules.
''' </summary>
Public Class espTechLatheRough_151
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub


    Public Overrides Sub DoBeforeRebuild()

    End Sub


    Public Overrides Sub DoAfterRebuild()

    End Sub


    Public Overrides Sub DoDefaults()

    End Sub


    Public Sub CL554()
        '32 <=> Adjust When Cutter Engaged
    End Sub


    Public Sub CL7()
        '1 <=> Permissible Geometry
    End Sub

    Public Sub CL2503()
        '2 <=> Retract Macro
        '376 - Specify Output Amount
        '376 - 2504 - Start
        '376 - 2504 - After Part
        '376 - 2504 - After Stock
        '376 - 2504 - After End Of Pocket
    End Sub

    Public Sub CL2502()
        '4 <=> Specify Output Amount
        '376 - 2503 - Comment Only
        '376 - 2503 - Machine Retract Macro
    End Sub

    Public Sub CL613()
        '1 <=> Receiving Gripper Defeat
    End Sub

    Public Sub CL356()
        '26 <=> Mix Entities
    End Sub

    Public Sub CL357()
        '28 <=> Geometry Change Limit
    End Sub

    Public Sub CL639()
        '14 <=> Receiving Gripper
    End Sub


    Public Sub CL638()
        '12 <=> Receiving Hydraulic Assist
    End Sub

    Public Sub CL637()
        '11 <=> Receiving Steady Rest
    End Sub

    Public Sub CL636()
        '10 <=> Receiving Pivoting Steady Rest
    End Sub

    Public Sub CL635()
        '9 <=> Receiving Traveling Steady Rest
    End Sub

    Public Sub CL634()
        '8 <=> Receiving Chuck
    End Sub

    Public Sub CL633()
        '7 <=> Gun Defeat
    End Sub

    Public Sub CL632()
        '6 <=> Live Tooling
    End Sub

    Public Sub CL631()
        '5 <=> Gun Tooling
    End Sub


    Public Sub CL103()
        '13 <=> Cut Only Ramp Geometry
        '16 <=> Use Feed Ramps
    End Sub

    Public Sub CL640()
        '2 <=> Retract Macro
    End Sub


    '** End of Utility control codes for page 2 ***

    Public Sub CL375()
        '24 <=> Machining Strategy
        '24 - 5 <=> Channeling And Roughing
        '24 - 6 <=> Parallel Linear Moves
        '24 - 7 <=> Parallel Circular Moves

        '9 <=> Approach/Retract Strategy Page
        '9 - 3 <=> Multiple Point Helical Entries
        '9 - 5 <=> FreeForm Connection
        '9 - 7 <=> Return Through Rough Region
    End Sub

    Public Sub CL118()
        '4 <=> Depth of Cut
    End Sub

    Public Sub CL122()
        '11 <=> Retract Beyond Rough
    End Sub

    ''' <summary>
    ''' Field 1762 is the only one here that changes the source of the rough feeds and speeds.
    ''' </summary>
    Public Sub CL1762()
        '5 <=> Use Feeds & Speeds from Technology Database
        UseFeedSpeedKB(Me)
    End Sub

    Public Sub CL410()
        '21 <=> Cut Stock Lead Out Length
    End Sub

    Public Sub CL411()
        '23 <=> Cut Stock Lead Out Type
    End Sub

    ''' <summary>
    ''' CL1763 and CL239 both apply the finish database feeds, so either field leads to the same
    ''' rule.
    ''' </summary>
    Public Sub CL1763()
        'Finish Feeds and Speeds On
        FinishUseFeedSpeedKB(Me)
    End Sub

    Public Sub CL1764()
        'Finish Feeds and Speeds On
        '5 <=> Use F&S from KB
    End Sub

    Public Sub CL407()
        '13 <=> Cut Stock Lead In Type
    End Sub

    Public Sub CL1761()
        '10 <=> Cut Stock Lead In Length
    End Sub

    Public Sub CL421()
        '29 <=> Cut Part Lead In Type
    End Sub

    Public Sub CL422()
        '31 <=> Cut Part Lead In Length
    End Sub

    Public Sub CL418()
        '38 <=> LS to Rough
    End Sub

    Public Sub CL430()
        '44 <=> Radial Tolerance
    End Sub

    Public Sub CL695()
        '20 <=> Cut Part Lead Out Length
    End Sub

    Public Sub CL416()
        '36 <=> LS to Finish
    End Sub

    Public Sub CL694()
        '22 <=> Cut Part Lead Out Type
    End Sub

    Public Sub CL693()
        '18 <=> Exit Type: CutFinish
    End Sub

    Public Sub CL432()
        '2 <=> Use Thrust Load Monitoring
    End Sub

    Public Sub CL434()
        '8 <=> Spindle Limit
    End Sub

    Public Sub CL172()
        '13 <=> Use Lathe Coolant Control
    End Sub

    Public Sub CL191()
        '10 <=> Feed Per Revolution
    End Sub

    Public Sub CL194()
        '8 <=> Feed Per Minute
    End Sub


    Public Sub CL197()
        '26 <=> Length Offsets
    End Sub

    Public Sub CL196()
        '24 <=> Transition from Lathe to Cutter Comp
    End Sub

    Public Sub CL736()
        '11. <=> Transition from Cutter Comp to Position
    End Sub

    Public Sub CL198()
        '28. <=> No Engagement Limit
    End Sub

    Public Sub CL193()
        '15. <=> OD Inside Tool Orientation
    End Sub

    Public Sub CL217()
        '20. <=> ID Inside Tool Orientation
    End Sub

    Public Sub CL498()
        '16. - Tool Search
    End Sub

    Public Sub CL236()
        '& 37 <=> Pocket Width Direction and Side
    End Sub

    Public Sub CL783()
        '48 <=> Engage Methodology
    End Sub

    Public Sub CL227()
        '.47 <=> At Pocket End
    End Sub

    Public Sub CL228()
        '22 <=> Form Lead In
    End Sub

    Public Sub CL239()
        'Finish Feeds and Speeds On
        FinishUseFeedSpeedKB(Me)

    End Sub

    Public Sub CL235()
        '7 <=> Form Lead Out
    End Sub


    Public Sub CL792()
        'Turret
    End Sub

    Public Sub CL241()
        '25. <=> Floating Block Clearance
    End Sub

    Public Sub CL793()
        'Spindle
    End Sub


    Public Sub CL527()
        '18. - Use Programmed Orientation
    End Sub

    Public Sub CL797()
        'Head
    End Sub

    Public Sub CL246()
        '23. <=> Rapid X/Z Feedrate
    End Sub

    Public Sub CL245()
        '22. <=> Block Effects
    End Sub

    Public Sub CL268()
        '49 <=> Use Ramping
        '180 <=> Ramping Method
    End Sub

    Public Sub CL269()
        '14 <=> Maximum Plunge with Offset Angle
    End Sub

    Public Sub CL261()
        '12 <=> Minimize Cut Part Leadout Surface Roughness
    End Sub

    Public Sub CL541()
        '48 <=> Finish Cut Part Lead Out Type
    End Sub

    Public Sub CL540()
        '46. <=> Finish Exit Type
    End Sub

    Public Sub CL539()
        '42. <=> Finish Feed Per Revolution
    End Sub

    Public Sub CL538()
        '40. <=> Finish Feed Per Minute
    End Sub

    Public Sub CL267()
        '43 <=> Pocket Depth Multiple of DOC for Arc Height
        '180 <=> Ramping Method
    End Sub
End Class
