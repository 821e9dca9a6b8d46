''' <summary>
''' Keeps a parameter form consistent with the mode held in parameter 5025. Each mode from 0 to 11
''' shows or hides a fixed set of 26 parameters and the "COEMode Separator", then rebuilds a
''' one-line NC code string into parameter 3451 from the parameters that mode uses. DoDefaults
''' applies this state together with the visibility of 5021, which follows 5029, and the status of
''' the "CMD Settings" tab, which follows 700. The many short CL routines only rebuild the string,
''' so a change to any value it reads shows up in 3451. All state lives in the parameter store
''' reached through GetValue, SetValue and the status setters; the class declares no fields of its
''' own.
''' </summary>
Public Class espTechEDM_LorvalorMillenniumPartSetup_338
    Inherits BaseTech


    ''' <summary>
    ''' These three overrides, and DoAfterRebuild below, have empty bodies, so this class adds no
    ''' work at those points.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()


    End Sub

    Public Overrides Sub DoBeforeRebuild()


    End Sub


    Public Overrides Sub DoAfterRebuild()


    End Sub


    ''' <summary>
    ''' The three routines touch disjoint items (the 26 mode parameters, the separator and 3451;
    ''' then 5021; then the tab), so their order here does not change the final state.
    ''' </summary>
    Public Overrides Sub DoDefaults()

        CL5025()
        CL5029()
        CL700()

    End Sub

    ''' <summary>
    ''' Passes False to SetTabStatus when parameter 700 converts to True, and True otherwise; any
    ''' nonzero number converts to True under CBool.
    ''' </summary>
    Sub CL700()
        If CBool(GetValue(700)) Then
            SetTabStatus(False, "CMD Settings")
        Else
            SetTabStatus(True, "CMD Settings")
        End If
    End Sub

    ''' <summary>
    ''' Only the exact value 1 in 5029 passes False for 5021; every other value, including 0 and 2,
    ''' passes True. CInt rounds first, so 1.4 counts as 1.
    ''' </summary>
    Sub CL5029()
        If CInt(GetValue(5029)) = 1 Then
            SetHiddenStatus(5021, False)
        Else
            SetHiddenStatus(5021, True)
        End If
    End Sub


    ''' <summary>
    ''' Each branch writes the hidden flag of the same 26 IDs, so switching modes never leaves a
    ''' parameter from the previous mode visible. Parameters 5331 and 5332 and the separator get
    ''' False in every mode except 0.
    ''' </summary>
    Sub CL5025()
        ' A value outside 0 to 11 matches no branch, so visibility stays as it was, and the string
        ' rebuild below also leaves 3451 untouched for that value.
        Select Case CInt(GetValue(5025))
            ' Mode 0 hides all 26 parameters and passes True for the separator; the matching
            ' branch of GenerateNCCODEString hides 3451.
            Case 0
                SetHiddenStatus(5013, True)
                SetHiddenStatus(5014, True)
                SetHiddenStatus(3423, True)
                SetHiddenStatus(3421, True)
                SetHiddenStatus(3439, True)
                SetHiddenStatus(3438, True)
                SetHiddenStatus(3437, True)
                SetHiddenStatus(3436, True)
                SetHiddenStatus(3435, True)
                SetHiddenStatus(3434, True)
                SetHiddenStatus(3432, True)
                SetHiddenStatus(3431, True)
                SetHiddenStatus(3430, True)
                SetHiddenStatus(3429, True)
                SetHiddenStatus(3433, True)
                SetHiddenStatus(3428, True)
                SetHiddenStatus(3426, True)
                SetHiddenStatus(3425, True)
                SetHiddenStatus(3424, True)
                SetHiddenStatus(3441, True)
                SetHiddenStatus(3440, True)
                SetHiddenStatus(3444, True)
                SetHiddenStatus(3443, True)
                SetHiddenStatus(3442, True)
                SetHiddenStatus(5332, True)
                SetHiddenStatus(5331, True)
                SetSeperatorStatus(True, "COEMode Separator")
            ' Modes 1, 2 and 3 pass False for the same set: 3423, 3424, 3425 and 3429, the four
            ' values read by the G70, G71 and G72 strings. Only the G number differs between these
            ' modes.
            Case 1
                SetHiddenStatus(5013, True)
                SetHiddenStatus(5014, True)
                SetHiddenStatus(3423, False)
                SetHiddenStatus(3421, True)
                SetHiddenStatus(3439, True)
                SetHiddenStatus(3438, True)
                SetHiddenStatus(3437, True)
                SetHiddenStatus(3436, True)
                SetHiddenStatus(3435, True)
                SetHiddenStatus(3434, True)
                SetHiddenStatus(3432, True)
                SetHiddenStatus(3431, True)
                SetHiddenStatus(3430, True)
                SetHiddenStatus(3429, False)
                SetHiddenStatus(3433, True)
                SetHiddenStatus(3428, True)
                SetHiddenStatus(3426, True)
                SetHiddenStatus(3425, False)
                SetHiddenStatus(3424, False)
                SetHiddenStatus(3441, True)
                SetHiddenStatus(3440, True)
                SetHiddenStatus(3444, True)
                SetHiddenStatus(3443, True)
                SetHiddenStatus(3442, True)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")
            Case 2
                SetHiddenStatus(5013, True)
                SetHiddenStatus(5014, True)
                SetHiddenStatus(3423, False)
                SetHiddenStatus(3421, True)
                SetHiddenStatus(3439, True)
                SetHiddenStatus(3438, True)
                SetHiddenStatus(3437, True)
                SetHiddenStatus(3436, True)
                SetHiddenStatus(3435, True)
                SetHiddenStatus(3434, True)
                SetHiddenStatus(3432, True)
                SetHiddenStatus(3431, True)
                SetHiddenStatus(3430, True)
                SetHiddenStatus(3429, False)
                SetHiddenStatus(3433, True)
                SetHiddenStatus(3428, True)
                SetHiddenStatus(3426, True)
                SetHiddenStatus(3425, False)
                SetHiddenStatus(3424, False)
                SetHiddenStatus(3441, True)
                SetHiddenStatus(3440, True)
                SetHiddenStatus(3444, True)
                SetHiddenStatus(3443, True)
                SetHiddenStatus(3442, True)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")
            Case 3
                SetHiddenStatus(5013, True)
                SetHiddenStatus(5014, True)
                SetHiddenStatus(3423, False)
                SetHiddenStatus(3421, True)
                SetHiddenStatus(3439, True)
                SetHiddenStatus(3438, True)
                SetHiddenStatus(3437, True)
                SetHiddenStatus(3436, True)
                SetHiddenStatus(3435, True)
                SetHiddenStatus(3434, True)
                SetHiddenStatus(3432, True)
                SetHiddenStatus(3431, True)
                SetHiddenStatus(3430, True)
                SetHiddenStatus(3429, False)
                SetHiddenStatus(3433, True)
                SetHiddenStatus(3428, True)
                SetHiddenStatus(3426, True)
                SetHiddenStatus(3425, False)
                SetHiddenStatus(3424, False)
                SetHiddenStatus(3441, True)
                SetHiddenStatus(3440, True)
                SetHiddenStatus(3444, True)
                SetHiddenStatus(3443, True)
                SetHiddenStatus(3442, True)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")
            ' Mode 4 passes False only for 5013 and 5014 (plus 5331 and 5332), the two values the
            ' G78 string reads.
            Case 4
                SetHiddenStatus(5013, False)
                SetHiddenStatus(5014, False)
                SetHiddenStatus(3423, True)
                SetHiddenStatus(3421, True)
                SetHiddenStatus(3439, True)
                SetHiddenStatus(3438, True)
                SetHiddenStatus(3437, True)
                SetHiddenStatus(3436, True)
                SetHiddenStatus(3435, True)
                SetHiddenStatus(3434, True)
                SetHiddenStatus(3432, True)
                SetHiddenStatus(3431, True)
                SetHiddenStatus(3430, True)
                SetHiddenStatus(3429, True)
                SetHiddenStatus(3433, True)
                SetHiddenStatus(3428, True)
                SetHiddenStatus(3426, True)
                SetHiddenStatus(3425, True)
                SetHiddenStatus(3424, True)
                SetHiddenStatus(3441, True)
                SetHiddenStatus(3440, True)
                SetHiddenStatus(3444, True)
                SetHiddenStatus(3443, True)
                SetHiddenStatus(3442, True)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")
            ' Mode 5 passes False for 3431, which picks the Q angle, and 3426, which supplies the
            ' B value of the G79 Q string.
            Case 5
                SetHiddenStatus(5013, True)
                SetHiddenStatus(5014, True)
                SetHiddenStatus(3423, True)
                SetHiddenStatus(3421, True)
                SetHiddenStatus(3439, True)
                SetHiddenStatus(3438, True)
                SetHiddenStatus(3437, True)
                SetHiddenStatus(3436, True)
                SetHiddenStatus(3435, True)
                SetHiddenStatus(3434, True)
                SetHiddenStatus(3432, True)
                SetHiddenStatus(3431, False)
                SetHiddenStatus(3430, True)
                SetHiddenStatus(3429, True)
                SetHiddenStatus(3433, True)
                SetHiddenStatus(3428, True)
                SetHiddenStatus(3426, False)
                SetHiddenStatus(3425, True)
                SetHiddenStatus(3424, True)
                SetHiddenStatus(3441, True)
                SetHiddenStatus(3440, True)
                SetHiddenStatus(3444, True)
                SetHiddenStatus(3443, True)
                SetHiddenStatus(3442, True)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")
            ' Mode 6 passes False for 5013, 5014, 3423, 3428 and 3444, the five values read by the
            ' G79 P string.
            Case 6
                SetHiddenStatus(5013, False)
                SetHiddenStatus(5014, False)
                SetHiddenStatus(3423, False)
                SetHiddenStatus(3421, True)
                SetHiddenStatus(3439, True)
                SetHiddenStatus(3438, True)
                SetHiddenStatus(3437, True)
                SetHiddenStatus(3436, True)
                SetHiddenStatus(3435, True)
                SetHiddenStatus(3434, True)
                SetHiddenStatus(3432, True)
                SetHiddenStatus(3431, True)
                SetHiddenStatus(3430, True)
                SetHiddenStatus(3429, True)
                SetHiddenStatus(3433, True)
                SetHiddenStatus(3428, False)
                SetHiddenStatus(3426, True)
                SetHiddenStatus(3425, True)
                SetHiddenStatus(3424, True)
                SetHiddenStatus(3441, True)
                SetHiddenStatus(3440, True)
                SetHiddenStatus(3444, False)
                SetHiddenStatus(3443, True)
                SetHiddenStatus(3442, True)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")
            ' Mode 7 passes False for 5013, 5014, 3421, 3434, 3432, 3430 and 3444. 3430 is a
            ' flyout whose caption, not its number, goes into the W field.
            Case 7
                SetHiddenStatus(5013, False)
                SetHiddenStatus(5014, False)
                SetHiddenStatus(3423, True)
                SetHiddenStatus(3421, False)
                SetHiddenStatus(3439, True)
                SetHiddenStatus(3438, True)
                SetHiddenStatus(3437, True)
                SetHiddenStatus(3436, True)
                SetHiddenStatus(3435, True)
                SetHiddenStatus(3434, False)
                SetHiddenStatus(3432, False)
                SetHiddenStatus(3431, True)
                SetHiddenStatus(3430, False)
                SetHiddenStatus(3429, True)
                SetHiddenStatus(3433, True)
                SetHiddenStatus(3428, True)
                SetHiddenStatus(3426, True)
                SetHiddenStatus(3425, True)
                SetHiddenStatus(3424, True)
                SetHiddenStatus(3441, True)
                SetHiddenStatus(3440, True)
                SetHiddenStatus(3444, False)
                SetHiddenStatus(3443, True)
                SetHiddenStatus(3442, True)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")
            ' Mode 8 passes False for 3421, 3438 and 3441, the D, angle-index and S sources of the
            ' G941 string.
            Case 8
                SetHiddenStatus(5013, True)
                SetHiddenStatus(5014, True)
                SetHiddenStatus(3423, True)
                SetHiddenStatus(3421, False)
                SetHiddenStatus(3439, True)
                SetHiddenStatus(3438, False)
                SetHiddenStatus(3437, True)
                SetHiddenStatus(3436, True)
                SetHiddenStatus(3435, True)
                SetHiddenStatus(3434, True)
                SetHiddenStatus(3432, True)
                SetHiddenStatus(3431, True)
                SetHiddenStatus(3430, True)
                SetHiddenStatus(3429, True)
                SetHiddenStatus(3433, True)
                SetHiddenStatus(3428, True)
                SetHiddenStatus(3426, True)
                SetHiddenStatus(3425, True)
                SetHiddenStatus(3424, True)
                SetHiddenStatus(3441, False)
                SetHiddenStatus(3440, True)
                SetHiddenStatus(3444, True)
                SetHiddenStatus(3443, True)
                SetHiddenStatus(3442, True)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")
            ' Mode 9 passes False for 3421, 3439, 3436 and 3443, read as the D, T, A and M fields
            ' of the G942 string.
            Case 9
                SetHiddenStatus(5013, True)
                SetHiddenStatus(5014, True)
                SetHiddenStatus(3423, True)
                SetHiddenStatus(3421, False)
                SetHiddenStatus(3439, False)
                SetHiddenStatus(3438, True)
                SetHiddenStatus(3437, True)
                SetHiddenStatus(3436, False)
                SetHiddenStatus(3435, True)
                SetHiddenStatus(3434, True)
                SetHiddenStatus(3432, True)
                SetHiddenStatus(3431, True)
                SetHiddenStatus(3430, True)
                SetHiddenStatus(3429, True)
                SetHiddenStatus(3433, True)
                SetHiddenStatus(3428, True)
                SetHiddenStatus(3426, True)
                SetHiddenStatus(3425, True)
                SetHiddenStatus(3424, True)
                SetHiddenStatus(3441, True)
                SetHiddenStatus(3440, True)
                SetHiddenStatus(3444, True)
                SetHiddenStatus(3443, False)
                SetHiddenStatus(3442, True)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")
            ' Mode 10 passes False only for 3435 and 3433, the R and Q fields of the G943 string.
            Case 10
                SetHiddenStatus(5013, True)
                SetHiddenStatus(5014, True)
                SetHiddenStatus(3423, True)
                SetHiddenStatus(3421, True)
                SetHiddenStatus(3439, True)
                SetHiddenStatus(3438, True)
                SetHiddenStatus(3437, True)
                SetHiddenStatus(3436, True)
                SetHiddenStatus(3435, False)
                SetHiddenStatus(3434, True)
                SetHiddenStatus(3432, True)
                SetHiddenStatus(3431, True)
                SetHiddenStatus(3430, True)
                SetHiddenStatus(3429, True)
                SetHiddenStatus(3433, False)
                SetHiddenStatus(3428, True)
                SetHiddenStatus(3426, True)
                SetHiddenStatus(3425, True)
                SetHiddenStatus(3424, True)
                SetHiddenStatus(3441, True)
                SetHiddenStatus(3440, True)
                SetHiddenStatus(3444, True)
                SetHiddenStatus(3443, True)
                SetHiddenStatus(3442, True)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")
            ' Mode 11 passes False for 3421, 3438, 3437, 3440 and 3442.
            Case 11
                SetHiddenStatus(5013, True)
                SetHiddenStatus(5014, True)
                SetHiddenStatus(3423, True)
                SetHiddenStatus(3421, False)
                SetHiddenStatus(3439, True)
                SetHiddenStatus(3438, False)
                SetHiddenStatus(3437, False)
                SetHiddenStatus(3436, True)
                SetHiddenStatus(3435, True)
                SetHiddenStatus(3434, True)
                SetHiddenStatus(3432, True)
                SetHiddenStatus(3431, True)
                SetHiddenStatus(3430, True)
                SetHiddenStatus(3429, True)
                SetHiddenStatus(3433, True)
                SetHiddenStatus(3428, True)
                SetHiddenStatus(3426, True)
                SetHiddenStatus(3425, True)
                SetHiddenStatus(3424, True)
                SetHiddenStatus(3441, True)
                SetHiddenStatus(3440, False)
                SetHiddenStatus(3444, True)
                SetHiddenStatus(3443, True)
                SetHiddenStatus(3442, False)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")
        End Select

        ' The rebuild runs after the visibility changes for every mode value, so 3451 always
        ' reflects the mode that was just applied.
        GenerateNCCODEString()

    End Sub

    ''' <summary>
    ''' Builds the text for 3451 by reading the mode from 5025 and concatenating its fields. Each
    ''' number goes through CInt, which rounds to the nearest integer with halves going to even, so
    ''' 12.7 becomes 13 and 2.5 becomes 2. CInt throws if a value cannot be converted.
    ''' </summary>
    Sub GenerateNCCODEString()




        Select Case CInt(GetValue(5025))
            ' 3451 is only hidden here; its stored text is not cleared, so the string from the
            ' previous mode stays in the value.
            Case 0
                SetHiddenStatus(3451, True)
            Case 1
                Dim sz As String = ""
                ' Index 0, 1 or 2 in 3424 selects the letter B, X or Y. Any other index leaves sz
                ' empty, so the number follows the space directly, as in "G70 P2 5 L3".
                Select Case CInt(GetValue(3424))
                    Case 0
                        sz = "B"
                    Case 1
                        sz = "X"
                    Case 2
                        sz = "Y"
                End Select
                SetHiddenStatus(3451, False)
                ' Example: 3423=2, 3424=1, 3425=5 and 3429=3 give "G70 P2 X5 L3".
                SetValue(3451, "G70 P" & CInt(GetValue(3423)) & " " & sz & CInt(GetValue(3425)) & " L" & CInt(GetValue(3429)))
            ' Modes 2 and 3 repeat the mode 1 logic and emit G71 or G72 in place of G70.
            Case 2
                Dim sz As String = ""
                Select Case CInt(GetValue(3424))
                    Case 0
                        sz = "B"
                    Case 1
                        sz = "X"
                    Case 2
                        sz = "Y"
                End Select
                SetHiddenStatus(3451, False)
                SetValue(3451, "G71 P" & CInt(GetValue(3423)) & " " & sz & CInt(GetValue(3425)) & " L" & CInt(GetValue(3429)))
            Case 3
                Dim sz As String = ""
                Select Case CInt(GetValue(3424))
                    Case 0
                        sz = "B"
                    Case 1
                        sz = "X"
                    Case 2
                        sz = "Y"
                End Select
                SetHiddenStatus(3451, False)
                SetValue(3451, "G72 P" & CInt(GetValue(3423)) & " " & sz & CInt(GetValue(3425)) & " L" & CInt(GetValue(3429)))
            Case 4
                SetHiddenStatus(3451, False)

                ' Example: 5013=10 and 5014=20 give "G78 X10 Y20".
                SetValue(3451, "G78 X" & CInt(GetValue(5013)) & " Y" & CInt(GetValue(5014)))
            Case 5
                SetHiddenStatus(3451, False)

                ' angle starts at the Integer default 0, so a 3431 value other than 1 or 2 gives
                ' Q0, the same as choice 1. Example: 3431=2 and 3426=4 give "G79 Q90 B4".
                Dim angle As Integer
                Select Case CInt(GetValue(3431))
                    Case 1
                        angle = 0
                    Case 2
                        angle = 90
                End Select

                SetValue(3451, "G79 Q" & angle & " B" & CInt(GetValue(3426)))

            Case 6
                SetHiddenStatus(3451, False)

                ' Example: 3423=1, 3444=2, 5013=10, 5014=20 and 3428=5 give "G79 P1 B2 X10 Y20
                ' L5".
                SetValue(3451, "G79 P" & CInt(GetValue(3423)) & " B" & CInt(GetValue(3444)) & " X" & CInt(GetValue(5013)) & " Y" & CInt(GetValue(5014)) & " L" & CInt(GetValue(3428)))
            Case 7

                SetHiddenStatus(3451, False)

                Dim angle As Integer
                ' Indices 0 to 3 map to quarter turns of 0, 90, 180 and 270; any other index keeps
                ' the default 0. For example, 3434=3 gives R270.
                Select Case CInt(GetValue(3434))
                    Case 0
                        angle = 0
                    Case 1
                        angle = 90
                    Case 2
                        angle = 180
                    Case 3
                        angle = 270
                End Select

                Dim tfly As ValvaFen.Flyout = Nothing
                Dim flyColl() As ValvaFen.FLYOUTITEM
                ' Starting from an empty array gives flyColl a defined value even if the lookup
                ' below fails before assigning it.
                flyColl = {}
                Dim flytext As String = ""
                Try
                    ' Any exception in the lookup, including GetValues returning Nothing and the
                    ' Length access then throwing, is caught with no action, so flytext stays
                    ' empty and the string is written with a bare "W".
                    tfly = Technology

                    flyColl = tfly.GetValues(3430)



                    ' Compares each item's Value with the current number in 3430 and takes the
                    ' Caption of the first match; on duplicate values the earliest item wins, and
                    ' with no match flytext stays empty.
                    For i As Integer = 0 To flyColl.Length - 1

                        If CInt(flyColl(i).Value) = CInt(GetValue(3430)) Then
                            flytext = flyColl(i).Caption
                            Exit For
                        End If
                    Next

                Catch ex As Exception

                End Try

                ' The string is written even when the caption lookup failed, so 3451 is still
                ' updated in that case.
                SetValue(3451, "G940 X" & CInt(GetValue(5013)) & " Y" & CInt(GetValue(5014)) & " D" & CInt(GetValue(3421)) & " R" & angle & " W" & flytext & " Q" & CInt(GetValue(3432)))
            Case 8
                SetHiddenStatus(3451, False)

                Dim angle As Integer
                ' Uses the same 0/90/180/270 mapping as mode 7, but reads the index from 3438; for
                ' example, 3438=1 and 3441=4 with 3421=2 give "G941 D2 A90 S4".
                Select Case CInt(GetValue(3438))
                    Case 0
                        angle = 0
                    Case 1
                        angle = 90
                    Case 2
                        angle = 180
                    Case 3
                        angle = 270
                End Select

                SetValue(3451, "G941 D" & CInt(GetValue(3421)) & " A" & angle & " S" & CInt(GetValue(3441)))
            Case 9
                SetHiddenStatus(3451, False)

                ' The fields come out in the order A, D, M, T; for example, 3436=1, 3421=2, 3443=3
                ' and 3439=4 give "G942 A1 D2 M3 T4".
                SetValue(3451, "G942 A" & CInt(GetValue(3436)) & " D" & CInt(GetValue(3421)) & " M" & CInt(GetValue(3443)) & " T" & CInt(GetValue(3439)))
            Case 10
                SetHiddenStatus(3451, False)
                ' Example: 3435=5 and 3433=2 give "G943 R5 Q2".
                SetValue(3451, "G943 R" & CInt(GetValue(3435)) & " Q" & CInt(GetValue(3433)))
            Case 11
                SetHiddenStatus(3451, False)
                ' Here 3438 is written as its raw integer, not mapped to an angle as in mode 8, so
                ' 3438=1 gives S1 instead of A90.
                SetValue(3451, "G945 D" & CInt(GetValue(3421)) & " A" & CInt(GetValue(3437)) & " S" & CInt(GetValue(3438)) & " M" & CInt(GetValue(3440)))
        End Select

    End Sub

    Sub CL3451()


    End Sub

    ''' <summary>
    ''' Each routine from here through CL3443 only reruns GenerateNCCODEString. If the current mode
    ''' does not read the parameter in the routine's name, 3451 is rewritten with the same text.
    ''' </summary>
    Sub CL3423()
        GenerateNCCODEString()
    End Sub

    Sub CL3424()
        GenerateNCCODEString()
    End Sub

    Sub CL3425()
        GenerateNCCODEString()
    End Sub

    Sub CL5013()
        GenerateNCCODEString()
    End Sub

    Sub CL5014()
        GenerateNCCODEString()
    End Sub

    Sub CL3422()
        GenerateNCCODEString()
    End Sub

    Sub CL3421()
        GenerateNCCODEString()
    End Sub

    Sub CL3420()
        GenerateNCCODEString()
    End Sub

    Sub CL3439()
        GenerateNCCODEString()
    End Sub

    Sub CL3438()
        GenerateNCCODEString()
    End Sub

    Sub CL3437()
        GenerateNCCODEString()
    End Sub

    Sub CL3436()
        GenerateNCCODEString()
    End Sub

    Sub CL3435()
        GenerateNCCODEString()
    End Sub

    Sub CL3434()
        GenerateNCCODEString()
    End Sub

    Sub CL3433()
        GenerateNCCODEString()
    End Sub

    Sub CL3432()
        GenerateNCCODEString()
    End Sub

    Sub CL3431()
        GenerateNCCODEString()
    End Sub

    Sub CL3430()
        GenerateNCCODEString()
    End Sub

    Sub CL3429()
        GenerateNCCODEString()
    End Sub

    Sub CL3428()
        GenerateNCCODEString()
    End Sub

    Sub CL3427()
        GenerateNCCODEString()
    End Sub

    Sub CL3426()
        GenerateNCCODEString()
    End Sub

    Sub CL3441()
        GenerateNCCODEString()
    End Sub

    Sub CL3440()
        GenerateNCCODEString()
    End Sub
    Sub CL3444()
        GenerateNCCODEString()
    End Sub

    Sub CL3442()
        GenerateNCCODEString()
    End Sub

    Sub CL3443()
        GenerateNCCODEString()
    End Sub

    ''' <summary>
    ''' Passes this instance, typed as BaseTech, with the ID 604 to the shared check, so the check
    ''' reads the value through the same instance the form uses.
    ''' </summary>
    Sub CL604()

        Dim b As BaseTech = Me
        WireEDMErrorChecking.CheckFileNameValidity(b, 604)

    End Sub

End Class
