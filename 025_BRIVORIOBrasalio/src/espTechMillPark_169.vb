' Drives the visibility, locking and allowed choices of a technology form's fields. The three mode
' enums 6503, 6504 and 6505 each force their paired value (425, 426, 427) to 0 and lock it when
' set to 0 or 1, and each change rebuilds the option list of 428 from all three modes together.
' 6502 decides which options the three mode enums offer and whether 498 or 792 is hidden.
' DoDefaults sets heads, spindles and turrets from fixed codes, then runs each handler once so
' locks, lists and visibility match the stored values.
Imports Esprit

Public Class espTechMillPark_169 : Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    Public Overrides Sub DoDefaults()
        Call UnLockAll(Me)
        Call SetHeads(Me, 797)
        Call SetSpindles(Me, 793)
        Call SetTurrets(Me, 792)
        Call CL2512()
        ' CL6502 runs after the three mode handlers, so the mode enums' option lists are set only
        ' once each handler has already read its stored value.
        Call CL2513() : Call CL6503() : Call CL6504() : Call CL6505() : Call CL6502()
    End Sub

    Public Sub CL7()
    End Sub
    Public Sub CL2513() 'after retract, Z clearence.
        SetHiddenStatus(768, Not CBool(GetValue(2513)))
    End Sub
    Public Sub CL2512() 'Retract tolerance
        SetHiddenStatus(215, Not CBool(GetValue(2512)))
    End Sub
    Public Sub CL613()
    End Sub
    Public Sub CL428()
    End Sub
    Public Sub CL427()
        ' Editing 427 re-runs CL6505, which puts 427 back to 0 and keeps it locked while 6505 is 0
        ' or 1.
        Call CL6505()
    End Sub
    Public Sub CL426()
        Call CL6504()
    End Sub
    Public Sub CL425()
        Call CL6503()
    End Sub
    Public Sub CL213()
    End Sub
    Public Sub CL215()
    End Sub
    Public Sub CL498()
    End Sub
    Public Sub CL768()
    End Sub

    Public Sub CL6502()
        'TouchOff
        SetHiddenStatus(498, Not CBool(GetValue(6502)))
        ' True hides 792 and shows 498, false does the reverse; the mode option lists are then
        ' rebuilt.
        SetHiddenStatus(792, CBool(GetValue(6502)))
        Call ParkModeEnum()
    End Sub
    Public Sub CL6503()
        'After AUXCally movement
        SetEnumReturnMode()
        Select Case CInt(GetValue(6503))
            ' 0 and 1 force 425 to 0 and lock it; any other value unlocks it but keeps its current
            ' value, including a 0 forced earlier.
            Case 0, 1
                SetValue(425, 0) : SetLockedStatus(425, True)
            Case Else
                SetLockedStatus(425, False)
        End Select
    End Sub
    Public Sub CL6504()
        'After Pal_Pallet change movement
        SetEnumReturnMode()
        Select Case CInt(GetValue(6504))
            Case 0, 1
                SetValue(426, 0) : SetLockedStatus(426, True)
            Case Else
                SetLockedStatus(426, False)
        End Select
    End Sub
    Public Sub CL6505()
        'After Tool change Kin movement
        SetEnumReturnMode()
        Select Case CInt(GetValue(6505))
            Case 0, 1
                SetValue(427, 0) : SetLockedStatus(427, True)
            Case Else
                SetLockedStatus(427, False)
        End Select
    End Sub

    ''' <summary>
    ''' Builds the option list of 428 from the three mode values. At least two zeros hide 428;
    ''' exactly one zero picks a list by whether the other two are equal; no zeros picks by which
    ''' modes match. For example, 0, 2, 2 gives {0, 2, 3}, and 1, 1, 3 gives {3, 4, 5, 6, 7, 8, 9}.
    ''' </summary>
    Private Sub SetEnumReturnMode()
        Dim BasedOn3Or4 As Integer() = {0, 1, 2, 3, 4, 5, 6, 7, 8, 9}

        Dim BasedOn0Or2Or3 As Integer() = {0, 2, 3}

        Dim Basedon2Or3 As Integer() = {2, 3}

        Dim BasedOn0Or1Or3 As Integer() = {0, 1, 3}

        Dim basedOn1Or3 As Integer() = {1, 3}

        Dim BasedOn0Or1Or2 As Integer() = {0, 1, 2}

        Dim BasedOn1Or2 As Integer() = {1, 2}

        Dim BasedOnOtherValue As Integer() = {4, 5, 6, 7, 8, 9}
        Dim BasedOnoption2 As Integer() = {1, 4, 5, 6, 7, 8, 9}

        Dim BasedomOption2or3 As Integer() = {2, 4, 5, 6, 7, 8, 9}

        Dim BasedonOption1Or3 As Integer() = {3, 4, 5, 6, 7, 8, 9}

        ' The full 0 to 9 list is set first, so a hidden 428 is left holding the full list.
        Call SetEnumeration(428, BasedOn3Or4)

        Dim AfterAuxCall As Integer = CInt(GetValue(6503)) 'After AUXCally movement
        Dim AfterPalletChange As Integer = CInt(GetValue(6504)) 'After Pal_Pallet change movement
        Dim AfterToolChange As Integer = CInt(GetValue(6505)) 'After Tool change Kin movement
        ' For example, modes 0, 0, 3 hide 428 and exit here.
        If (AfterAuxCall = 0 And AfterPalletChange = 0) _
            Or (AfterAuxCall = 0 And AfterToolChange = 0) _
            Or (AfterPalletChange = 0 And AfterToolChange = 0) Then
            SetHiddenStatus(428, True) : Exit Sub
        Else
            SetHiddenStatus(428, False)
        End If

        If AfterAuxCall = 0 Or AfterPalletChange = 0 Or AfterToolChange = 0 Then
            If AfterAuxCall = 0 Then
                If AfterPalletChange = AfterToolChange Then
                    Call SetEnumeration(428, BasedOn0Or2Or3) : Exit Sub
                Else
                    Call SetEnumeration(428, Basedon2Or3) : Exit Sub
                End If
            End If
            If AfterPalletChange = 0 Then
                If AfterAuxCall = AfterToolChange Then
                    Call SetEnumeration(428, BasedOn0Or1Or3) : Exit Sub
                Else
                    Call SetEnumeration(428, basedOn1Or3) : Exit Sub
                End If
            End If
            If AfterToolChange = 0 Then
                If AfterAuxCall = AfterPalletChange Then
                    Call SetEnumeration(428, BasedOn0Or1Or2) : Exit Sub
                Else
                    Call SetEnumeration(428, BasedOn1Or2) : Exit Sub
                End If
            End If
        Else
            ' With no zeros, all three equal keeps the full list; otherwise the first matching
            ' pair, checked as aux/pallet, aux/tool, pallet/tool, picks the list, and three
            ' distinct values give {4, 5, 6, 7, 8, 9}.
            If AfterAuxCall = AfterPalletChange And AfterPalletChange = AfterToolChange Then
                Call SetEnumeration(428, BasedOn3Or4) : Exit Sub
            Else
                If AfterAuxCall = AfterPalletChange Then 'and rest
                    Call SetEnumeration(428, BasedonOption1Or3) : Exit Sub
                End If
                If AfterAuxCall = AfterToolChange Then
                    Call SetEnumeration(428, BasedomOption2or3) : Exit Sub
                End If
                If AfterPalletChange = AfterToolChange Then
                    Call SetEnumeration(428, BasedOnoption2) : Exit Sub
                Else
                    Call SetEnumeration(428, BasedOnOtherValue) : Exit Sub
                End If
            End If
        End If
    End Sub

    Private Sub ParkModeEnum()
        ' Both lists share 0, 1 and 3; only when 6502 is true is 2 also allowed, appended after 3.
        Dim ParkEx As Integer() = {0, 1, 3}
        Dim BasedOnKin As Integer() = {0, 1, 3, 2}
        If CBool(GetValue(6502)) Then 'kin
            SetEnumeration(6503, BasedOnKin)
            SetEnumeration(6504, BasedOnKin)
            SetEnumeration(6505, BasedOnKin)
        Else 'Ex
            SetEnumeration(6503, ParkEx)
            SetEnumeration(6504, ParkEx)
            SetEnumeration(6505, ParkEx)
        End If
    End Sub
End Class
