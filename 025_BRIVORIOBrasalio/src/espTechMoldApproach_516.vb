''' <summary>
''' Shows and hides the fields of a mold approach and retract link according to the link type chosen
''' in parameter 3300. CL3300 is one large Select Case, and each case sets the full set of dependent
''' fields explicitly, so the result does not depend on the previous choice. Two groups of fields
''' have their own switch handlers. CL3392 picks between 3395 and the pair 3393/3394, and CL3391
''' shows or hides 3384 to 3387. CL3300 calls these handlers only in the cases where it has just
''' shown the switch field. DoDefaults unlocks all fields and replays CL3300 so that a loaded
''' operation opens with the matching layout.
''' </summary>
Public Class espTechMoldApproach_516
    Inherits BaseTech

    Public Sub New()
        MyBase.New()
    End Sub
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub


    Public Overrides Sub DoDefaults()

        UnLockAll(Me)

        ' This is the only replay needed, because CL3300 reaches CL3391 and CL3392 itself whenever
        ' their switches are visible.
        CL3300()
    End Sub

    Public Sub CL3300()

        ' Values outside the listed cases, such as 0 or 16, match no branch, and the visibility
        ' stays as the last choice left it.
        Select Case CInt(GetValue(3300)) 'Extend & Retract Link 
            ' Case 8 shows only 3301, 3389 and 3390; everything else is hidden, including 3392 and
            ' its sub-fields 3393 to 3395.
            Case 8 ' Dive - Tangential and vector
                SetHiddenStatus(3304, True) 'Center of new arc
                SetHiddenStatus(3301, False)
                SetHiddenStatus(3302, True)
                SetHiddenStatus(3303, True) 'Extend Length
                SetHiddenStatus(3381, True)
                SetHiddenStatus(3382, True)
                SetHiddenStatus(3383, True)
                SetHiddenStatus(3391, True)
                SetHiddenStatus(3384, True)
                SetHiddenStatus(3385, True)
                SetHiddenStatus(3386, True) 'By delta
                SetHiddenStatus(3387, True)
                SetHiddenStatus(3388, True)
                SetHiddenStatus(3389, False)
                SetHiddenStatus(3390, False)
                SetHiddenStatus(3392, True)
                SetHiddenStatus(3393, True)
                SetHiddenStatus(3394, True)
                SetHiddenStatus(3395, True)
                SetHiddenStatus(3446, True)
                SetHiddenStatus(6600, True)
            ' Case 10 shows 3301, 3389, 3390 and the switch 3392. Fields 3393 to 3395 are not set
            ' here; they are left to CL3392, which must run after 3392 is shown so that it reads
            ' the current choice.
            Case 10 ' Dive - Tang and tang (with chamfer)
                SetHiddenStatus(3304, True) 'Center of new arc
                SetHiddenStatus(3301, False)
                SetHiddenStatus(3302, True)
                SetHiddenStatus(3303, True) 'Extend Length
                SetHiddenStatus(3381, True)
                SetHiddenStatus(3382, True)
                SetHiddenStatus(3383, True)
                SetHiddenStatus(3391, True)
                SetHiddenStatus(3384, True)
                SetHiddenStatus(3385, True)
                SetHiddenStatus(3386, True)
                SetHiddenStatus(3387, True)
                SetHiddenStatus(3388, True)
                SetHiddenStatus(3389, False)
                SetHiddenStatus(3390, False)
                SetHiddenStatus(3392, False)
                SetHiddenStatus(3446, True)
                CL3392()
                SetHiddenStatus(6600, True)
            ' Case 3 shows only 3304, and every other field in the set is hidden.
            Case 3 'Dive - Tang / Perp
                SetHiddenStatus(3304, False) 'Center of new arc
                SetHiddenStatus(3301, True)
                SetHiddenStatus(3302, True)
                SetHiddenStatus(3303, True) 'Extend Length
                SetHiddenStatus(3381, True)
                SetHiddenStatus(3382, True)
                SetHiddenStatus(3383, True)
                SetHiddenStatus(3391, True)
                SetHiddenStatus(3384, True)
                SetHiddenStatus(3385, True)
                SetHiddenStatus(3386, True)
                SetHiddenStatus(3387, True)
                SetHiddenStatus(3388, True)
                SetHiddenStatus(3389, True)
                SetHiddenStatus(3390, True)
                SetHiddenStatus(3392, True)
                SetHiddenStatus(3393, True)
                SetHiddenStatus(3394, True)
                SetHiddenStatus(3395, True)
                SetHiddenStatus(3446, True)
                SetHiddenStatus(6600, True)
            ' Case 2 shows only 3302 and 3303; case 13 gives exactly the same layout.
            Case 2 'Dive - Perp / Tang
                SetHiddenStatus(3304, True) 'Center of new arc
                SetHiddenStatus(3301, True)
                SetHiddenStatus(3302, False)
                SetHiddenStatus(3303, False) 'Extend Length
                SetHiddenStatus(3381, True)
                SetHiddenStatus(3382, True)
                SetHiddenStatus(3383, True)
                SetHiddenStatus(3391, True)
                SetHiddenStatus(3384, True)
                SetHiddenStatus(3385, True)
                SetHiddenStatus(3386, True)
                SetHiddenStatus(3387, True)
                SetHiddenStatus(3388, True)
                SetHiddenStatus(3389, True)
                SetHiddenStatus(3390, True)
                SetHiddenStatus(3392, True)
                SetHiddenStatus(3393, True)
                SetHiddenStatus(3394, True)
                SetHiddenStatus(3395, True)
                SetHiddenStatus(3446, True)
                SetHiddenStatus(6600, True)
            ' Case 5 is the only case that shows 3381, 3382 and 3383; all the other fields are
            ' hidden.
            Case 5 'Dive - Tang / Vect
                SetHiddenStatus(3304, True) 'Center of new arc
                SetHiddenStatus(3301, True)
                SetHiddenStatus(3302, True)
                SetHiddenStatus(3303, True) 'Extend Length
                SetHiddenStatus(3381, False)
                SetHiddenStatus(3382, False)
                SetHiddenStatus(3383, False)
                SetHiddenStatus(3391, True)
                SetHiddenStatus(3384, True)
                SetHiddenStatus(3385, True)
                SetHiddenStatus(3386, True)
                SetHiddenStatus(3387, True)
                SetHiddenStatus(3388, True)
                SetHiddenStatus(3389, True)
                SetHiddenStatus(3390, True)
                SetHiddenStatus(3392, True)
                SetHiddenStatus(3393, True)
                SetHiddenStatus(3394, True)
                SetHiddenStatus(3395, True)
                SetHiddenStatus(3446, True)
                SetHiddenStatus(6600, True)
            ' Case 1 shows only 3301; case 14 gives the same layout.
            Case 1 'Dive - Tangential
                SetHiddenStatus(3304, True) 'Center of new arc
                SetHiddenStatus(3301, False)
                SetHiddenStatus(3302, True)
                SetHiddenStatus(3303, True) 'Extend Length
                SetHiddenStatus(3381, True)
                SetHiddenStatus(3382, True)
                SetHiddenStatus(3383, True)
                SetHiddenStatus(3391, True)
                SetHiddenStatus(3384, True)
                SetHiddenStatus(3385, True)
                SetHiddenStatus(3386, True)
                SetHiddenStatus(3387, True)
                SetHiddenStatus(3388, True)
                SetHiddenStatus(3389, True)
                SetHiddenStatus(3390, True)
                SetHiddenStatus(3392, True)
                SetHiddenStatus(3393, True)
                SetHiddenStatus(3394, True)
                SetHiddenStatus(3395, True)
                SetHiddenStatus(3446, True)
                SetHiddenStatus(6600, True)
            ' Case 9 matches case 10 except that 3389 and 3390 stay hidden. It shows 3301 and
            ' 3392, then defers 3393 to 3395 to CL3392.
            Case 9 'Dive - Tangential with Chamfer
                SetHiddenStatus(3304, True) 'Center of new arc
                SetHiddenStatus(3301, False)
                SetHiddenStatus(3302, True)
                SetHiddenStatus(3303, True) 'Extend Length
                SetHiddenStatus(3381, True)
                SetHiddenStatus(3382, True)
                SetHiddenStatus(3383, True)
                SetHiddenStatus(3391, True)
                SetHiddenStatus(3384, True)
                SetHiddenStatus(3385, True)
                SetHiddenStatus(3386, True)
                SetHiddenStatus(3387, True)
                SetHiddenStatus(3388, True)
                SetHiddenStatus(3389, True)
                SetHiddenStatus(3390, True)
                SetHiddenStatus(3392, False)
                SetHiddenStatus(3446, True)
                CL3392()
                SetHiddenStatus(6600, True)
            ' Case 6 shows 3304, 3301, 3388 and the switch 3391. Fields 3384 to 3387 are not set
            ' here but by CL3391, so a true 3391 reveals them and a false one hides them.
            Case 6 'Dive - Vector
                SetHiddenStatus(3304, False) 'Center of new arc
                SetHiddenStatus(3301, False)
                SetHiddenStatus(3302, True)
                SetHiddenStatus(3303, True) 'Extend Length
                SetHiddenStatus(3381, True)
                SetHiddenStatus(3382, True)
                SetHiddenStatus(3383, True)
                SetHiddenStatus(3391, False)
                CL3391()
                SetHiddenStatus(3388, False)
                SetHiddenStatus(3389, True)
                SetHiddenStatus(3390, True)
                SetHiddenStatus(3392, True)
                SetHiddenStatus(3393, True)
                SetHiddenStatus(3394, True)
                SetHiddenStatus(3395, True)
                SetHiddenStatus(3446, True)
                SetHiddenStatus(6600, True)
            ' Case 4 shows 3301, 3302 and 3303, and it is the only case that shows 6600.
            Case 4 'Dive - None
                SetHiddenStatus(3304, True) 'Center of new arc
                SetHiddenStatus(3301, False)
                SetHiddenStatus(3302, False)
                SetHiddenStatus(3303, False) 'Extend Length
                SetHiddenStatus(3381, True)
                SetHiddenStatus(3382, True)
                SetHiddenStatus(3383, True)
                SetHiddenStatus(3391, True)
                SetHiddenStatus(3384, True)
                SetHiddenStatus(3385, True)
                SetHiddenStatus(3386, True)
                SetHiddenStatus(3387, True)
                SetHiddenStatus(3388, True)
                SetHiddenStatus(3389, True)
                SetHiddenStatus(3390, True)
                SetHiddenStatus(3392, True)
                SetHiddenStatus(3393, True)
                SetHiddenStatus(3394, True)
                SetHiddenStatus(3395, True)
                SetHiddenStatus(3446, True)
                SetHiddenStatus(6600, False)
            ' Case 7 is case 6 plus 3302. It again leaves 3384 to 3387 to CL3391, which is called
            ' right after 3391 is shown.
            Case 7 'Dive - Vect / Vect
                SetHiddenStatus(3304, False) 'Center of new arc
                SetHiddenStatus(3301, False)
                SetHiddenStatus(3302, False)
                SetHiddenStatus(3303, True) 'Extend Length
                SetHiddenStatus(3381, True)
                SetHiddenStatus(3382, True)
                SetHiddenStatus(3383, True)
                SetHiddenStatus(3391, False)
                CL3391()
                SetHiddenStatus(3388, False)
                SetHiddenStatus(3389, True)
                SetHiddenStatus(3390, True)
                SetHiddenStatus(3392, True)
                SetHiddenStatus(3393, True)
                SetHiddenStatus(3394, True)
                SetHiddenStatus(3395, True)
                SetHiddenStatus(3446, True)
                SetHiddenStatus(6600, True)
            ' Case 11 shows 3301, 3302, 3303 and 3446; case 12 produces the identical layout, and
            ' these two are the only cases that show 3446.
            Case 11 '= "Retract - Tang / Perp"
                SetHiddenStatus(3304, True) 'Center of new arc
                SetHiddenStatus(3301, False)
                SetHiddenStatus(3302, False)
                SetHiddenStatus(3303, False) 'Extend Length
                SetHiddenStatus(3381, True)
                SetHiddenStatus(3382, True)
                SetHiddenStatus(3383, True)
                SetHiddenStatus(3391, True)
                SetHiddenStatus(3384, True)
                SetHiddenStatus(3385, True)
                SetHiddenStatus(3386, True)
                SetHiddenStatus(3387, True)
                SetHiddenStatus(3388, True)
                SetHiddenStatus(3389, True)
                SetHiddenStatus(3390, True)
                SetHiddenStatus(3392, True)
                SetHiddenStatus(3393, True)
                SetHiddenStatus(3394, True)
                SetHiddenStatus(3395, True)
                SetHiddenStatus(3446, False)
                SetHiddenStatus(6600, True)

            ' This layout is identical to case 11.
            Case 12 '= "RetractPerp / Tang"
                SetHiddenStatus(3304, True) 'Center of new arc
                SetHiddenStatus(3301, False)
                SetHiddenStatus(3302, False)
                SetHiddenStatus(3303, False) 'Extend Length
                SetHiddenStatus(3381, True)
                SetHiddenStatus(3382, True)
                SetHiddenStatus(3383, True)
                SetHiddenStatus(3391, True)
                SetHiddenStatus(3384, True)
                SetHiddenStatus(3385, True)
                SetHiddenStatus(3386, True)
                SetHiddenStatus(3387, True)
                SetHiddenStatus(3388, True)
                SetHiddenStatus(3389, True)
                SetHiddenStatus(3390, True)
                SetHiddenStatus(3392, True)
                SetHiddenStatus(3393, True)
                SetHiddenStatus(3394, True)
                SetHiddenStatus(3395, True)
                SetHiddenStatus(3446, False)
                SetHiddenStatus(6600, True)

            ' This layout is identical to case 2, with only 3302 and 3303 shown.
            Case 13 '= "RetractTang / Vect"
                SetHiddenStatus(3304, True) 'Center of new arc
                SetHiddenStatus(3301, True)
                SetHiddenStatus(3302, False)
                SetHiddenStatus(3303, False) 'Extend Length
                SetHiddenStatus(3381, True)
                SetHiddenStatus(3382, True)
                SetHiddenStatus(3383, True)
                SetHiddenStatus(3391, True)
                SetHiddenStatus(3384, True)
                SetHiddenStatus(3385, True)
                SetHiddenStatus(3386, True)
                SetHiddenStatus(3387, True)
                SetHiddenStatus(3388, True)
                SetHiddenStatus(3389, True)
                SetHiddenStatus(3390, True)
                SetHiddenStatus(3392, True)
                SetHiddenStatus(3393, True)
                SetHiddenStatus(3394, True)
                SetHiddenStatus(3395, True)
                SetHiddenStatus(3446, True)
                SetHiddenStatus(6600, True)

            ' This layout is identical to case 1, with only 3301 shown.
            Case 14 '= "RetractTang / RetractTang"
                SetHiddenStatus(3304, True) 'Center of new arc
                SetHiddenStatus(3301, False)
                SetHiddenStatus(3302, True)
                SetHiddenStatus(3303, True) 'Extend Length
                SetHiddenStatus(3381, True)
                SetHiddenStatus(3382, True)
                SetHiddenStatus(3383, True)
                SetHiddenStatus(3391, True)
                SetHiddenStatus(3384, True)
                SetHiddenStatus(3385, True)
                SetHiddenStatus(3386, True)
                SetHiddenStatus(3387, True)
                SetHiddenStatus(3388, True)
                SetHiddenStatus(3389, True)
                SetHiddenStatus(3390, True)
                SetHiddenStatus(3392, True)
                SetHiddenStatus(3393, True)
                SetHiddenStatus(3394, True)
                SetHiddenStatus(3395, True)
                SetHiddenStatus(3446, True)
                SetHiddenStatus(6600, True)

            ' Case 15 shows 3301, 3302 and 3303, which is case 4 without 6600.
            Case 15 'Perp / Vector
                SetHiddenStatus(3304, True) 'Center of new arc
                SetHiddenStatus(3301, False)
                SetHiddenStatus(3302, False)
                SetHiddenStatus(3303, False) 'Extend Length
                SetHiddenStatus(3381, True)
                SetHiddenStatus(3382, True)
                SetHiddenStatus(3383, True)
                SetHiddenStatus(3391, True)
                SetHiddenStatus(3384, True)
                SetHiddenStatus(3385, True)
                SetHiddenStatus(3386, True)
                SetHiddenStatus(3387, True)
                SetHiddenStatus(3388, True)
                SetHiddenStatus(3389, True)
                SetHiddenStatus(3390, True)
                SetHiddenStatus(3392, True)
                SetHiddenStatus(3393, True)
                SetHiddenStatus(3394, True)
                SetHiddenStatus(3395, True)
                SetHiddenStatus(3446, True)
                SetHiddenStatus(6600, True)
        End Select
    End Sub

    Public Sub CL3392()

        ' A true value shows 3395 alone, and a false value shows 3393 and 3394 instead, so exactly
        ' one of the two groups is visible. CL3300 calls this only after making 3392 visible; in
        ' the other cases it hides all three itself.
        If GetValue(3392) Then 'Link ?
            SetHiddenStatus(3393, True)
            SetHiddenStatus(3394, True)
            SetHiddenStatus(3395, False)
        Else
            SetHiddenStatus(3393, False)
            SetHiddenStatus(3394, False)
            SetHiddenStatus(3395, True)
        End If
    End Sub

    Public Sub CL3391()

        ' A true value shows all four of 3384 to 3387 and a false value hides them. CL3300 relies
        ' on this in cases 6 and 7 instead of setting them itself.
        If GetValue(3391) Then 'Circular Arc ?
            SetHiddenStatus(3384, False)
            SetHiddenStatus(3385, False)
            SetHiddenStatus(3386, False)
            SetHiddenStatus(3387, False)
        Else
            SetHiddenStatus(3384, True)
            SetHiddenStatus(3385, True)
            SetHiddenStatus(3386, True)
            SetHiddenStatus(3387, True)
        End If
    End Sub
End Class
