Imports Esprit
Imports ValvaFen
Imports EspritConstants
Imports System.Math
''' <summary>
''' Five-axis rapid link. DoDefaults only sets visibility from 3305; it runs none of the unlock,
''' spindle or feed setup used by the milling operations.
''' </summary>
Public Class espTechMill5xRapidLink_514
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()

        CL3305() 'Rapid link
    End Sub

    Public Sub CL3309()
        'Dummy
    End Sub
    Public Sub CL3308()
        'Dummy
    End Sub
    Public Sub CL3307()
        'Dummy
    End Sub
    Public Sub CL3306()
        'Dummy
    End Sub

    Public Sub CL3305() 'Rapid link

        ' 3305 is cast to the enum, but the cases below test raw numbers.
        Dim p As EspritConstants.espMill5xRapidLinkType = GetValue(3305)

        ' Every branch sets all seven fields, so the result never depends on the previous hidden
        ' state. Unlisted values hide all seven.
        Select Case p
            ' 1 and 6 are the only values that show 3319 and 3320.
            Case 1, 6

                SetHiddenStatus(3306, True) 'Clearance angle
                SetHiddenStatus(3307, True) 'Retraction angle
                SetHiddenStatus(3308, False) 'Direct path below
                SetHiddenStatus(3309, True) 'Drop down
                SetHiddenStatus(3319, False) 'Minimum lift 
                SetHiddenStatus(3320, False) 'Lift out
                SetHiddenStatus(3448, True) 'Adjust link length for 5 axis machining
            ' 2 is the only value that shows the two angles, 3306 and 3307.
            Case 2
                SetHiddenStatus(3306, False) 'Clearance angle
                SetHiddenStatus(3307, False) 'Retraction angle
                SetHiddenStatus(3308, True) 'Direct path below
                SetHiddenStatus(3309, True) 'Drop down
                SetHiddenStatus(3319, True) 'Minimum lift
                SetHiddenStatus(3320, True) 'Lift out
                SetHiddenStatus(3448, True) 'Adjust link length for 5 axis machining
            Case 5
                SetHiddenStatus(3306, True) 'Clearance angle
                SetHiddenStatus(3307, True) 'Retraction angle
                SetHiddenStatus(3308, False) 'Direct path below
                SetHiddenStatus(3309, True) 'Drop down
                SetHiddenStatus(3319, True) 'Minimum lift
                SetHiddenStatus(3320, True) 'Lift out
                SetHiddenStatus(3448, True) 'Adjust link length for 5 axis machining
            Case 7
                SetHiddenStatus(3306, True) 'Clearance angle
                SetHiddenStatus(3307, True) 'Retraction angle
                SetHiddenStatus(3308, False) 'Direct path below
                SetHiddenStatus(3309, False) 'Drop down
                SetHiddenStatus(3319, True) 'Minimum lift
                SetHiddenStatus(3320, True) 'Lift out
                SetHiddenStatus(3448, True) 'Adjust link length for 5 axis machining
            Case 8, 9
                SetHiddenStatus(3306, True) 'Clearance angle
                SetHiddenStatus(3307, True) 'Retraction angle
                SetHiddenStatus(3308, True) 'Direct path below
                SetHiddenStatus(3309, False) 'Drop down
                SetHiddenStatus(3319, True) 'Minimum lift
                SetHiddenStatus(3320, True) 'Lift out
                SetHiddenStatus(3448, True) 'Adjust link length for 5 axis machining
            ' 12 to 15 are the only values that show 3448.
            Case 12, 13, 14, 15
                SetHiddenStatus(3306, True) 'Clearance angle
                SetHiddenStatus(3307, True) 'Retraction angle
                SetHiddenStatus(3308, True) 'Direct path below
                SetHiddenStatus(3309, True) 'Drop down
                SetHiddenStatus(3319, True) 'Minimum lift
                SetHiddenStatus(3320, True) 'Lift out
                SetHiddenStatus(3448, False) 'Adjust link length for 5 axis machining
            Case Else
                SetHiddenStatus(3306, True) 'Clearance angle
                SetHiddenStatus(3307, True) 'Retraction angle
                SetHiddenStatus(3308, True) 'Direct path below
                SetHiddenStatus(3309, True) 'Drop down
                SetHiddenStatus(3319, True) 'Minimum lift
                SetHiddenStatus(3320, True) 'Lift out
                SetHiddenStatus(3448, True) 'Adjust link length for 5 axis machining
        End Select

    End Sub


End Class
