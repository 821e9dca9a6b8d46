''' <summary>
''' Tailstock operation. Each CLn method holds the rules for field n. Only field 1762 applies a
''' rule.
''' </summary>
Public Class espTechLatheTailstock_278
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    ''' <summary>
    ''' Every field is unlocked first. Then head (797), spindle (793) and turret (792) are
    ''' filled before the feed and speed source is applied.
    ''' </summary>
    Public Overrides Sub DoDefaults()

        UnLockAll(Me)
        Lathe.SetHeads(Me, 797)
        Lathe.SetSpindles(Me, 793)
        Lathe.SetTurrets(Me, 792)
        CL1762()

    End Sub

    Public Sub CL278()
    End Sub

    Public Sub CL7()
        '1 <=> Permissible Geometry
    End Sub

    Public Sub CL613()
        'Receiving Gripper Defeat
    End Sub


    Public Sub CL639()
        'Receiving Gripper
    End Sub


    Public Sub CL638()
        'Receiving Hydraulic Assist
    End Sub

    Public Sub CL637()
        'Receiving Steady Rest
    End Sub

    Public Sub CL636()
        'Receiving Pivoting Steady Rest
    End Sub

    Public Sub CL635()
        'Receiving Traveling Steady Rest
    End Sub

    Public Sub CL634()
        'Receiving Chuck
    End Sub

    Public Sub CL633()
        'Gun Defeat
    End Sub

    Public Sub CL632()
        'Live Tooling
    End Sub

    Public Sub CL631()
        'Gun Tooling
    End Sub

    Public Sub CL640()
        '2 <=> Retract Macro
    End Sub

    ''' <summary>
    ''' Also run by DoDefaults, so a new operation starts with the technology-database choice
    ''' already applied.
    ''' </summary>
    Public Sub CL1762()
        '5 <=> Use Feeds & Speeds from Technology Database
        UseFeedSpeedKB(Me)
    End Sub

    Public Sub CL432()
        '2 <=> Use Thrust Load Monitoring
    End Sub

    Public Sub CL191()
        '10 <=> Feed Per Revolution
    End Sub


    Public Sub CL194()
        '8 <=> Feed Per Minute
    End Sub


    Public Sub CL212()
        '12 <=> Stock Diameter or Face in Cut
    End Sub

    Public Sub CL792()
        'Turret
    End Sub

    Public Sub CL793()
        'Spindle
    End Sub

    Public Sub CL797()
        'Head
    End Sub


    Public Sub CL427()
        '41 <=> Permit Cutter Compensation
    End Sub

    Public Sub CL426()
        '40 <=> Compensation Type Needed
    End Sub

    Public Sub CL425()
        '39 <=> Use Cutter Compensation
    End Sub

End Class
