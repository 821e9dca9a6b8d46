''' <summary>
''' Sets which link fields are visible and editable for the feed link operation. Visibility depends
''' only on the link type in 3310. For link type 13 the diameter and height pairs are made equal.
''' </summary>
Public Class espTechMoldFeedLink_515
    Inherits BaseTech


    ''' <summary>
    ''' Overrides with an empty body and no MyBase call, so nothing from BaseTech runs at this point
    ''' for this operation. The same holds for the two empty overrides below.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()
        '_______________________________________________________________________
    End Sub

    Public Overrides Sub DoBeforeRebuild()
        '_______________________________________________________________________
    End Sub

    Public Overrides Sub DoAfterRebuild()
        '_______________________________________________________________________
    End Sub

    ''' <summary>
    ''' UnLockAll runs before CL3310, so the locks that CL3310 puts on 3397 and 3399 are the ones
    ''' left in force after defaults.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        UnLockAll(Me)


        '3310  : Link type
        CL3310()

    End Sub

    ''' <summary>
    ''' Each case sets the hidden state of every link field, so the result does not depend on which
    ''' link type was chosen before. A new case must list all of them, or fields from the previous
    ''' type stay visible.
    ''' </summary>
    Sub CL3310()

        ' A link type with no matching case changes nothing, so the fields keep the visibility of
        ' the previous type.
        Select Case CInt(GetValue(3310))

            ' Only Pt. A is shown. Cases 12, 15 and 18 give the same visibility. Cases 1 to 9 and
            ' 12 do not set the locks on 3397 and 3399, and they keep them hidden. Every case that
            ' shows those two fields also sets their lock, so a new case that shows them must do
            ' the same.
            Case 3
                SetHiddenStatus(3311, False)  'Pt. A
                SetHiddenStatus(3318, True)  'Pt. B

                SetHiddenStatus(3313, True)  'Min
                SetHiddenStatus(3314, True)  'Base
                SetHiddenStatus(3315, True)  'Max
                SetHiddenStatus(3316, True)  'Step

                SetHiddenStatus(3381, True)  'Center Point
                SetHiddenStatus(3304, True)  'Diameter

                SetHiddenStatus(3383, True)  'Center Direction
                SetHiddenStatus(3396, True)  'Diameter
                SetHiddenStatus(3397, True)  'Diameter
                SetHiddenStatus(3398, True)  'Height
                SetHiddenStatus(3399, True)  'Height
                SetHiddenStatus(3400, True)  'Min Step
                SetHiddenStatus(3401, True)  'Min Step
                SetHiddenStatus(3402, True)  'Radial Step
                SetHiddenStatus(3403, True)  'Radial Step
                SetHiddenStatus(3404, True)  'Angular Step

                SetHiddenStatus(3406, True)  'Distribution tangency
                SetHiddenStatus(3407, True)  'Distribution Auto Close

            ' Both points are shown and every other field is hidden.
            Case 2

                SetHiddenStatus(3311, False)  'Pt. A
                SetHiddenStatus(3318, False)  'Pt. B

                SetHiddenStatus(3313, True)  'Min
                SetHiddenStatus(3314, True)  'Base
                SetHiddenStatus(3315, True)  'Max
                SetHiddenStatus(3316, True)  'Step

                SetHiddenStatus(3381, True)  'Center Point
                SetHiddenStatus(3304, True)  'Diameter

                SetHiddenStatus(3383, True)  'Center Direction
                SetHiddenStatus(3396, True)  'Diameter
                SetHiddenStatus(3397, True)  'Diameter
                SetHiddenStatus(3398, True)  'Height
                SetHiddenStatus(3399, True)  'Height
                SetHiddenStatus(3400, True)  'Min Step
                SetHiddenStatus(3401, True)  'Min Step
                SetHiddenStatus(3402, True)  'Radial Step
                SetHiddenStatus(3403, True)  'Radial Step
                SetHiddenStatus(3404, True)  'Angular Step

                SetHiddenStatus(3406, True)  'Distribution tangency
                SetHiddenStatus(3407, True)  'Distribution Auto Close

            ' Same visibility as case 3, without touching the locks on 3397 and 3399.
            Case 12

                SetHiddenStatus(3311, False)  'Pt. A
                SetHiddenStatus(3318, True)  'Pt. B

                SetHiddenStatus(3313, True)  'Min
                SetHiddenStatus(3314, True)  'Base
                SetHiddenStatus(3315, True)  'Max
                SetHiddenStatus(3316, True)  'Step

                SetHiddenStatus(3381, True)  'Center Point
                SetHiddenStatus(3304, True)  'Diameter

                SetHiddenStatus(3383, True)  'Center Direction
                SetHiddenStatus(3396, True)  'Diameter
                SetHiddenStatus(3397, True)  'Diameter
                SetHiddenStatus(3398, True)  'Height
                SetHiddenStatus(3399, True)  'Height
                SetHiddenStatus(3400, True)  'Min Step
                SetHiddenStatus(3401, True)  'Min Step
                SetHiddenStatus(3402, True)  'Radial Step
                SetHiddenStatus(3403, True)  'Radial Step
                SetHiddenStatus(3404, True)  'Angular Step

                SetHiddenStatus(3406, True)  'Distribution tangency
                SetHiddenStatus(3407, True)  'Distribution Auto Close

            ' Pt. A and the center point are shown. Case 4 gives the same visibility.
            Case 6

                SetHiddenStatus(3311, False)  'Pt. A
                SetHiddenStatus(3318, True)  'Pt. B

                SetHiddenStatus(3313, True)  'Min
                SetHiddenStatus(3314, True)  'Base
                SetHiddenStatus(3315, True)  'Max
                SetHiddenStatus(3316, True)  'Step

                SetHiddenStatus(3381, False)  'Center Point
                SetHiddenStatus(3304, True)  'Diameter

                SetHiddenStatus(3383, True)  'Center Direction
                SetHiddenStatus(3396, True)  'Diameter
                SetHiddenStatus(3397, True)  'Diameter
                SetHiddenStatus(3398, True)  'Height
                SetHiddenStatus(3399, True)  'Height
                SetHiddenStatus(3400, True)  'Min Step
                SetHiddenStatus(3401, True)  'Min Step
                SetHiddenStatus(3402, True)  'Radial Step
                SetHiddenStatus(3403, True)  'Radial Step
                SetHiddenStatus(3404, True)  'Angular Step

                SetHiddenStatus(3406, True)  'Distribution tangency
                SetHiddenStatus(3407, True)  'Distribution Auto Close

            ' Pt. A, the center point and the 3304 diameter are shown. Case 5 gives the same
            ' visibility.
            Case 7

                SetHiddenStatus(3311, False)  'Pt. A
                SetHiddenStatus(3318, True)  'Pt. B

                SetHiddenStatus(3313, True)  'Min
                SetHiddenStatus(3314, True)  'Base
                SetHiddenStatus(3315, True)  'Max
                SetHiddenStatus(3316, True)  'Step

                SetHiddenStatus(3381, False)  'Center Point
                SetHiddenStatus(3304, False)  'Diameter

                SetHiddenStatus(3383, True)  'Center Direction
                SetHiddenStatus(3396, True)  'Diameter
                SetHiddenStatus(3397, True)  'Diameter
                SetHiddenStatus(3398, True)  'Height
                SetHiddenStatus(3399, True)  'Height
                SetHiddenStatus(3400, True)  'Min Step
                SetHiddenStatus(3401, True)  'Min Step
                SetHiddenStatus(3402, True)  'Radial Step
                SetHiddenStatus(3403, True)  'Radial Step
                SetHiddenStatus(3404, True)  'Angular Step

                SetHiddenStatus(3406, True)  'Distribution tangency
                SetHiddenStatus(3407, True)  'Distribution Auto Close

            ' Pt. A, the center point and the center direction 3383 are shown. Case 9 gives the
            ' same visibility.
            Case 8

                SetHiddenStatus(3311, False)  'Pt. A
                SetHiddenStatus(3318, True)  'Pt. B

                SetHiddenStatus(3313, True)  'Min
                SetHiddenStatus(3314, True)  'Base
                SetHiddenStatus(3315, True)  'Max
                SetHiddenStatus(3316, True)  'Step

                SetHiddenStatus(3381, False)  'Center Point
                SetHiddenStatus(3304, True)  'Diameter

                SetHiddenStatus(3383, False)  'Center Direction
                SetHiddenStatus(3396, True)  'Diameter
                SetHiddenStatus(3397, True)  'Diameter
                SetHiddenStatus(3398, True)  'Height
                SetHiddenStatus(3399, True)  'Height
                SetHiddenStatus(3400, True)  'Min Step
                SetHiddenStatus(3401, True)  'Min Step
                SetHiddenStatus(3402, True)  'Radial Step
                SetHiddenStatus(3403, True)  'Radial Step
                SetHiddenStatus(3404, True)  'Angular Step

                SetHiddenStatus(3406, True)  'Distribution tangency
                SetHiddenStatus(3407, True)  'Distribution Auto Close

            ' Same visibility as case 8.
            Case 9

                SetHiddenStatus(3311, False)  'Pt. A
                SetHiddenStatus(3318, True)  'Pt. B

                SetHiddenStatus(3313, True)  'Min
                SetHiddenStatus(3314, True)  'Base
                SetHiddenStatus(3315, True)  'Max
                SetHiddenStatus(3316, True)  'Step

                SetHiddenStatus(3381, False)  'Center Point
                SetHiddenStatus(3304, True)  'Diameter

                SetHiddenStatus(3383, False)  'Center Direction
                SetHiddenStatus(3396, True)  'Diameter
                SetHiddenStatus(3397, True)  'Diameter
                SetHiddenStatus(3398, True)  'Height
                SetHiddenStatus(3399, True)  'Height
                SetHiddenStatus(3400, True)  'Min Step
                SetHiddenStatus(3401, True)  'Min Step
                SetHiddenStatus(3402, True)  'Radial Step
                SetHiddenStatus(3403, True)  'Radial Step
                SetHiddenStatus(3404, True)  'Angular Step

                SetHiddenStatus(3406, True)  'Distribution tangency
                SetHiddenStatus(3407, True)  'Distribution Auto Close

            ' Pt. A is shown with Min, Base, Max and Step. Case 19 shows the same four fields
            ' without Pt. A.
            Case 1

                SetHiddenStatus(3311, False)  'Pt. A
                SetHiddenStatus(3318, True)  'Pt. B

                SetHiddenStatus(3313, False)  'Min
                SetHiddenStatus(3314, False)  'Base
                SetHiddenStatus(3315, False)  'Max
                SetHiddenStatus(3316, False)  'Step

                SetHiddenStatus(3381, True)  'Center Point
                SetHiddenStatus(3304, True)  'Diameter

                SetHiddenStatus(3383, True)  'Center Direction
                SetHiddenStatus(3396, True)  'Diameter
                SetHiddenStatus(3397, True)  'Diameter
                SetHiddenStatus(3398, True)  'Height
                SetHiddenStatus(3399, True)  'Height
                SetHiddenStatus(3400, True)  'Min Step
                SetHiddenStatus(3401, True)  'Min Step
                SetHiddenStatus(3402, True)  'Radial Step
                SetHiddenStatus(3403, True)  'Radial Step
                SetHiddenStatus(3404, True)  'Angular Step

                SetHiddenStatus(3406, True)  'Distribution tangency
                SetHiddenStatus(3407, True)  'Distribution Auto Close

            ' Same visibility as case 6.
            Case 4

                SetHiddenStatus(3311, False)  'Pt. A
                SetHiddenStatus(3318, True)  'Pt. B

                SetHiddenStatus(3313, True)  'Min
                SetHiddenStatus(3314, True)  'Base
                SetHiddenStatus(3315, True)  'Max
                SetHiddenStatus(3316, True)  'Step

                SetHiddenStatus(3381, False)  'Center Point
                SetHiddenStatus(3304, True)  'Diameter

                SetHiddenStatus(3383, True)  'Center Direction
                SetHiddenStatus(3396, True)  'Diameter
                SetHiddenStatus(3397, True)  'Diameter
                SetHiddenStatus(3398, True)  'Height
                SetHiddenStatus(3399, True)  'Height
                SetHiddenStatus(3400, True)  'Min Step
                SetHiddenStatus(3401, True)  'Min Step
                SetHiddenStatus(3402, True)  'Radial Step
                SetHiddenStatus(3403, True)  'Radial Step
                SetHiddenStatus(3404, True)  'Angular Step

                SetHiddenStatus(3406, True)  'Distribution tangency
                SetHiddenStatus(3407, True)  'Distribution Auto Close

            ' Same visibility as case 7.
            Case 5

                SetHiddenStatus(3311, False)  'Pt. A
                SetHiddenStatus(3318, True)  'Pt. B

                SetHiddenStatus(3313, True)  'Min
                SetHiddenStatus(3314, True)  'Base
                SetHiddenStatus(3315, True)  'Max
                SetHiddenStatus(3316, True)  'Step

                SetHiddenStatus(3381, False)  'Center Point
                SetHiddenStatus(3304, False)  'Diameter

                SetHiddenStatus(3383, True)  'Center Direction
                SetHiddenStatus(3396, True)  'Diameter
                SetHiddenStatus(3397, True)  'Diameter
                SetHiddenStatus(3398, True)  'Height
                SetHiddenStatus(3399, True)  'Height
                SetHiddenStatus(3400, True)  'Min Step
                SetHiddenStatus(3401, True)  'Min Step
                SetHiddenStatus(3402, True)  'Radial Step
                SetHiddenStatus(3403, True)  'Radial Step
                SetHiddenStatus(3404, True)  'Angular Step

                SetHiddenStatus(3406, True)  'Distribution tangency
                SetHiddenStatus(3407, True)  'Distribution Auto Close

            ' Pt. B is shown with both diameter and height pairs, the min and radial steps and
            ' both distribution options. Angular step stays hidden. Case 10 differs by hiding Pt.
            ' B and distribution and showing angular step.
            Case 11

                SetHiddenStatus(3311, True)  'Pt. A
                SetHiddenStatus(3318, False)  'Pt. B

                SetHiddenStatus(3313, True)  'Min
                SetHiddenStatus(3314, True)  'Base
                SetHiddenStatus(3315, True)  'Max
                SetHiddenStatus(3316, True)  'Step

                SetHiddenStatus(3381, True)  'Center Point
                SetHiddenStatus(3304, True)  'Diameter

                SetHiddenStatus(3383, True)  'Center Direction
                SetHiddenStatus(3396, False)  'Diameter
                SetHiddenStatus(3397, False)  'Diameter
                ' 3397 and 3399 are unlocked so they can be set apart from 3396 and 3398. CL3396
                ' and CL3398 make them equal only for link type 13.
                SetLockedStatus(3397, False)
                SetHiddenStatus(3398, False)  'Height
                SetHiddenStatus(3399, False)  'Height
                SetLockedStatus(3399, False)
                SetHiddenStatus(3400, False)  'Min Step
                SetHiddenStatus(3401, False)  'Min Step
                SetHiddenStatus(3402, False)  'Radial Step
                SetHiddenStatus(3403, False)  'Radial Step
                SetHiddenStatus(3404, True)  'Angular Step

                SetHiddenStatus(3406, False)  'Distribution tangency
                SetHiddenStatus(3407, False)  'Distribution Auto Close

            ' No point is shown. The diameters, heights and all three step kinds are shown, and
            ' distribution is hidden.
            Case 10

                SetHiddenStatus(3311, True)  'Pt. A
                SetHiddenStatus(3318, True)  'Pt. B

                SetHiddenStatus(3313, True)  'Min
                SetHiddenStatus(3314, True)  'Base
                SetHiddenStatus(3315, True)  'Max
                SetHiddenStatus(3316, True)  'Step

                SetHiddenStatus(3381, True)  'Center Point
                SetHiddenStatus(3304, True)  'Diameter

                SetHiddenStatus(3383, True)  'Center Direction
                SetHiddenStatus(3396, False)  'Diameter
                SetHiddenStatus(3397, False)  'Diameter
                SetLockedStatus(3397, False)
                SetHiddenStatus(3398, False)  'Height
                SetHiddenStatus(3399, False)  'Height
                SetLockedStatus(3399, False)
                SetHiddenStatus(3400, False)  'Min Step
                SetHiddenStatus(3401, False)  'Min Step
                SetHiddenStatus(3402, False)  'Radial Step
                SetHiddenStatus(3403, False)  'Radial Step
                SetHiddenStatus(3404, False)  'Angular Step

                SetHiddenStatus(3406, True)  'Distribution tangency
                SetHiddenStatus(3407, True)  'Distribution Auto Close

            ' Only the diameter and height pairs are shown.
            Case 13

                SetHiddenStatus(3311, True)  'Pt. A
                SetHiddenStatus(3318, True)  'Pt. B

                SetHiddenStatus(3313, True)  'Min
                SetHiddenStatus(3314, True)  'Base
                SetHiddenStatus(3315, True)  'Max
                SetHiddenStatus(3316, True)  'Step

                SetHiddenStatus(3381, True)  'Center Point
                SetHiddenStatus(3304, True)  'Diameter

                SetHiddenStatus(3383, True)  'Center Direction
                SetHiddenStatus(3396, False)  'Diameter
                SetHiddenStatus(3397, False)  'Diameter
                ' 3397 and 3399 are shown but locked, because for this type CL3396 and CL3398 make
                ' them equal to 3396 and 3398.
                SetLockedStatus(3397, True)
                SetHiddenStatus(3398, False)  'Height
                SetHiddenStatus(3399, False)  'Height
                SetLockedStatus(3399, True)
                SetHiddenStatus(3400, True)  'Min Step
                SetHiddenStatus(3401, True)  'Min Step
                SetHiddenStatus(3402, True)  'Radial Step
                SetHiddenStatus(3403, True)  'Radial Step
                SetHiddenStatus(3404, True)  'Angular Step

                SetHiddenStatus(3406, True)  'Distribution tangency
                SetHiddenStatus(3407, True)  'Distribution Auto Close

            ' Both points and Distribution Auto Close are shown. This is the only case that shows
            ' 3407 without 3406.
            Case 14

                SetHiddenStatus(3311, False)  'Pt. A
                SetHiddenStatus(3318, False)  'Pt. B

                SetHiddenStatus(3313, True)  'Min
                SetHiddenStatus(3314, True)  'Base
                SetHiddenStatus(3315, True)  'Max
                SetHiddenStatus(3316, True)  'Step

                SetHiddenStatus(3381, True)  'Center Point
                SetHiddenStatus(3304, True)  'Diameter

                SetHiddenStatus(3383, True)  'Center Direction
                SetHiddenStatus(3396, True)  'Diameter
                SetHiddenStatus(3397, True)  'Diameter
                ' Cases 14 to 19 lock 3397 and 3399 while hiding them. Cases 10 and 11 unlock them
                ' again when showing them.
                SetLockedStatus(3397, True)
                SetHiddenStatus(3398, True)  'Height
                SetHiddenStatus(3399, True)  'Height
                SetLockedStatus(3399, True)
                SetHiddenStatus(3400, True)  'Min Step
                SetHiddenStatus(3401, True)  'Min Step
                SetHiddenStatus(3402, True)  'Radial Step
                SetHiddenStatus(3403, True)  'Radial Step
                SetHiddenStatus(3404, True)  'Angular Step

                SetHiddenStatus(3406, True)  'Distribution tangency
                SetHiddenStatus(3407, False)  'Distribution Auto Close

            ' Same visibility as case 3.
            Case 15

                SetHiddenStatus(3311, False)  'Pt. A
                SetHiddenStatus(3318, True)  'Pt. B

                SetHiddenStatus(3313, True)  'Min
                SetHiddenStatus(3314, True)  'Base
                SetHiddenStatus(3315, True)  'Max
                SetHiddenStatus(3316, True)  'Step

                SetHiddenStatus(3381, True)  'Center Point
                SetHiddenStatus(3304, True)  'Diameter

                SetHiddenStatus(3383, True)  'Center Direction
                SetHiddenStatus(3396, True)  'Diameter
                SetHiddenStatus(3397, True)  'Diameter
                SetLockedStatus(3397, True)
                SetHiddenStatus(3398, True)  'Height
                SetHiddenStatus(3399, True)  'Height
                SetLockedStatus(3399, True)
                SetHiddenStatus(3400, True)  'Min Step
                SetHiddenStatus(3401, True)  'Min Step
                SetHiddenStatus(3402, True)  'Radial Step
                SetHiddenStatus(3403, True)  'Radial Step
                SetHiddenStatus(3404, True)  'Angular Step

                SetHiddenStatus(3406, True)  'Distribution tangency
                SetHiddenStatus(3407, True)  'Distribution Auto Close

            ' Pt. A is shown with the min and radial steps, and angular step is hidden. Case 17
            ' gives the same visibility.
            Case 16

                SetHiddenStatus(3311, False)  'Pt. A
                SetHiddenStatus(3318, True)  'Pt. B

                SetHiddenStatus(3313, True)  'Min
                SetHiddenStatus(3314, True)  'Base
                SetHiddenStatus(3315, True)  'Max
                SetHiddenStatus(3316, True)  'Step

                SetHiddenStatus(3381, True)  'Center Point
                SetHiddenStatus(3304, True)  'Diameter

                SetHiddenStatus(3383, True)  'Center Direction
                SetHiddenStatus(3396, True)  'Diameter
                SetHiddenStatus(3397, True)  'Diameter
                SetLockedStatus(3397, True)
                SetHiddenStatus(3398, True)  'Height
                SetHiddenStatus(3399, True)  'Height
                SetLockedStatus(3399, True)
                SetHiddenStatus(3400, False)  'Min Step
                SetHiddenStatus(3401, False)  'Min Step
                SetHiddenStatus(3402, False)  'Radial Step
                SetHiddenStatus(3403, False)  'Radial Step
                SetHiddenStatus(3404, True)  'Angular Step

                SetHiddenStatus(3406, True)  'Distribution tangency
                SetHiddenStatus(3407, True)  'Distribution Auto Close

            ' Same visibility as case 16.
            Case 17

                SetHiddenStatus(3311, False)  'Pt. A
                SetHiddenStatus(3318, True)  'Pt. B

                SetHiddenStatus(3313, True)  'Min
                SetHiddenStatus(3314, True)  'Base
                SetHiddenStatus(3315, True)  'Max
                SetHiddenStatus(3316, True)  'Step

                SetHiddenStatus(3381, True)  'Center Point
                SetHiddenStatus(3304, True)  'Diameter

                SetHiddenStatus(3383, True)  'Center Direction
                SetHiddenStatus(3396, True)  'Diameter
                SetHiddenStatus(3397, True)  'Diameter
                SetLockedStatus(3397, True)
                SetHiddenStatus(3398, True)  'Height
                SetHiddenStatus(3399, True)  'Height
                SetLockedStatus(3399, True)
                SetHiddenStatus(3400, False)  'Min Step
                SetHiddenStatus(3401, False)  'Min Step
                SetHiddenStatus(3402, False)  'Radial Step
                SetHiddenStatus(3403, False)  'Radial Step
                SetHiddenStatus(3404, True)  'Angular Step

                SetHiddenStatus(3406, True)  'Distribution tangency
                SetHiddenStatus(3407, True)  'Distribution Auto Close

            ' Same visibility as cases 3 and 15.
            Case 18

                SetHiddenStatus(3311, False)  'Pt. A
                SetHiddenStatus(3318, True)  'Pt. B

                SetHiddenStatus(3313, True)  'Min
                SetHiddenStatus(3314, True)  'Base
                SetHiddenStatus(3315, True)  'Max
                SetHiddenStatus(3316, True)  'Step

                SetHiddenStatus(3381, True)  'Center Point
                SetHiddenStatus(3304, True)  'Diameter

                SetHiddenStatus(3383, True)  'Center Direction
                SetHiddenStatus(3396, True)  'Diameter
                SetHiddenStatus(3397, True)  'Diameter
                SetLockedStatus(3397, True)
                SetHiddenStatus(3398, True)  'Height
                SetHiddenStatus(3399, True)  'Height
                SetLockedStatus(3399, True)
                SetHiddenStatus(3400, True)  'Min Step
                SetHiddenStatus(3401, True)  'Min Step
                SetHiddenStatus(3402, True)  'Radial Step
                SetHiddenStatus(3403, True)  'Radial Step
                SetHiddenStatus(3404, True)  'Angular Step

                SetHiddenStatus(3406, True)  'Distribution tangency
                SetHiddenStatus(3407, True)  'Distribution Auto Close

            ' Only Min, Base, Max and Step are shown, and both points are hidden.
            Case 19

                SetHiddenStatus(3311, True)  'Pt. A
                SetHiddenStatus(3318, True)  'Pt. B

                SetHiddenStatus(3313, False)  'Min
                SetHiddenStatus(3314, False)  'Base
                SetHiddenStatus(3315, False)  'Max
                SetHiddenStatus(3316, False)  'Step

                SetHiddenStatus(3381, True)  'Center Point
                SetHiddenStatus(3304, True)  'Diameter

                SetHiddenStatus(3383, True)  'Center Direction
                SetHiddenStatus(3396, True)  'Diameter
                SetHiddenStatus(3397, True)  'Diameter
                SetLockedStatus(3397, True)
                SetHiddenStatus(3398, True)  'Height
                SetHiddenStatus(3399, True)  'Height
                SetLockedStatus(3399, True)
                SetHiddenStatus(3400, True)  'Min Step
                SetHiddenStatus(3401, True)  'Min Step
                SetHiddenStatus(3402, True)  'Radial Step
                SetHiddenStatus(3403, True)  'Radial Step
                SetHiddenStatus(3404, True)  'Angular Step

                SetHiddenStatus(3406, True)  'Distribution tangency
                SetHiddenStatus(3407, True)  'Distribution Auto Close

        End Select

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL3396()

        ' 3397 and 3396 are made equal only for link type 13. Other types let 3397 keep its own
        ' value. CL3310 does not call this, so choosing type 13 does not by itself make the pair
        ' equal.
        If CInt(GetValue(3310)) = 13 Then
            SetValuesEqual(3397, 3396)
        End If

    End Sub

    ' ----------------------------------------------------------------------
    Sub CL3398()

        ' Same rule for the height pair 3399 and 3398, which is also only applied for link type
        ' 13.
        If CInt(GetValue(3310)) = 13 Then
            SetValuesEqual(3399, 3398)
        End If

    End Sub

End Class
