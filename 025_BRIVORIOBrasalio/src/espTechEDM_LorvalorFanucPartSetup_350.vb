' Controls which part setup fields are shown for the CMD operation mode chosen in 5025, and builds
' an NC code string into 3451 from those fields. DoDefaults applies three visibility rules. CL5025
' switches the visible field set and then calls GenerateNCCODEString, which reads the same mode
' and writes a G-code line into 3451. Each field that appears in that string has a rule that only
' rebuilds the string, so editing one field refreshes 3451 without rerunning the visibility
' switch. CL604 hands a file name check to WireEDMErrorChecking.
Imports System.Math
Imports ValvaFen
Imports EspritConstants
Imports System.Runtime.InteropServices

Public Class espTechEDM_LorvalorFanucPartSetup_350
    Inherits BaseTech
#Region "WirecutMachinebbCustomppLorvalorFanucPartSetup.new.19.09.2014"

    'Common Variables.
#Region "Global Variables"

#End Region

#Region "All Events"


    'This event occurs right after the software has created the technology and before it starts processing the operation rules.
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    'This Sub occurs after a rebuild is started, but before it starts processing the operations.
    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub
#End Region


    ''' <summary>
    ''' On defaults, 3451 is filled only because CL5025 calls GenerateNCCODEString. The three rules
    ''' touch different ids, so their relative order does not change the result.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        CL700()
        CL5025()
        CL5029()
    End Sub

#Region "All Rules"
    Public Sub CL700()
        ' The tab status is the inverse of 700: True gives SetTabStatus(False), and False gives
        ' True.
        If CBool(GetValue(700)) = True Then
            SetTabStatus(False, "CMD Settings")
        Else
            SetTabStatus(True, "CMD Settings")
        End If
    End Sub

    Public Sub CL5029()
        ' 5021's hidden status is False only when 5029 is exactly 1. Every other value, including
        ' 0 and 2, sets it True.
        If CInt(GetValue(5029)) = 1 Then
            SetHiddenStatus(5021, False)
        Else
            SetHiddenStatus(5021, True)
        End If
    End Sub

    Public Sub CL5025()
        ' Each case sets the hidden status of the same thirteen ids plus the separator. A value
        ' outside 0 to 6 matches no case, so every status keeps its previous setting.
        Select Case CInt(GetValue(5025))
            Case 0  'compatible with the current operation Types in CMD
                SetHiddenStatus(5013, True)
                SetHiddenStatus(5014, True)
                SetHiddenStatus(3423, True)
                SetHiddenStatus(3431, True)
                SetHiddenStatus(3429, True)
                SetHiddenStatus(3428, True)
                SetHiddenStatus(3427, True)
                SetHiddenStatus(3426, True)
                SetHiddenStatus(3425, True)
                SetHiddenStatus(3424, True)
                SetHiddenStatus(3444, True)
                SetHiddenStatus(5332, True) 'Front or back
                SetHiddenStatus(5331, True) 'Face Cut
                SetSeperatorStatus(True, "COEMode Separator")

            ' Cases 1, 2 and 3 set identical statuses; they differ only in the G code that
            ' GenerateNCCODEString writes.
            Case 1  'compatible with the CMD operation Type G70

                SetHiddenStatus(5013, True)
                SetHiddenStatus(5014, True)
                SetHiddenStatus(3423, False)
                SetHiddenStatus(3431, True)
                SetHiddenStatus(3429, False)
                SetHiddenStatus(3428, True)
                SetHiddenStatus(3427, True)
                SetHiddenStatus(3426, True)
                SetHiddenStatus(3425, False)
                SetHiddenStatus(3424, False)
                SetHiddenStatus(3444, True)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")

            Case 2  'compatible with the CMD operation Type G71

                SetHiddenStatus(5013, True)
                SetHiddenStatus(5014, True)
                SetHiddenStatus(3423, False)
                SetHiddenStatus(3431, True)
                SetHiddenStatus(3429, False)
                SetHiddenStatus(3428, True)
                SetHiddenStatus(3427, True)
                SetHiddenStatus(3426, True)
                SetHiddenStatus(3425, False)
                SetHiddenStatus(3424, False)
                SetHiddenStatus(3444, True)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")

            Case 3  'compatible with the CMD operation Type G72

                SetHiddenStatus(5013, True)
                SetHiddenStatus(5014, True)
                SetHiddenStatus(3423, False)
                SetHiddenStatus(3431, True)
                SetHiddenStatus(3429, False)
                SetHiddenStatus(3428, True)
                SetHiddenStatus(3427, True)
                SetHiddenStatus(3426, True)
                SetHiddenStatus(3425, False)
                SetHiddenStatus(3424, False)
                SetHiddenStatus(3444, True)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")

            ' Of the first eleven ids, mode 4 shows only 5013 and 5014, the two values its G78
            ' line reads.
            Case 4  'compatible with the CMD operation Type G78

                SetHiddenStatus(5013, False)
                SetHiddenStatus(5014, False)
                SetHiddenStatus(3423, True)
                SetHiddenStatus(3431, True)
                SetHiddenStatus(3429, True)
                SetHiddenStatus(3428, True)
                SetHiddenStatus(3427, True)
                SetHiddenStatus(3426, True)
                SetHiddenStatus(3425, True)
                SetHiddenStatus(3424, True)
                SetHiddenStatus(3444, True)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")

            ' Mode 5 shows 3431 and 3426, the two values the drilling G79 line reads.
            Case 5  'compatible with the current operation Type G79 for drilling

                SetHiddenStatus(5013, True)
                SetHiddenStatus(5014, True)
                SetHiddenStatus(3423, True)
                SetHiddenStatus(3431, False)
                SetHiddenStatus(3429, True)
                SetHiddenStatus(3428, True)
                SetHiddenStatus(3427, True)
                SetHiddenStatus(3426, False)
                SetHiddenStatus(3425, True)
                SetHiddenStatus(3424, True)
                SetHiddenStatus(3444, True)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")

            ' Mode 6 shows 5013, 5014, 3423, 3428 and 3444, the five values its G79 line reads.
            Case 6  'compatible with the current operation Type G79

                SetHiddenStatus(5013, False)
                SetHiddenStatus(5014, False)
                SetHiddenStatus(3423, False)
                SetHiddenStatus(3431, True)
                SetHiddenStatus(3429, True)
                SetHiddenStatus(3428, False)
                SetHiddenStatus(3427, True)
                SetHiddenStatus(3426, True)
                SetHiddenStatus(3425, True)
                SetHiddenStatus(3424, True)
                SetHiddenStatus(3444, False)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetHiddenStatus(3444, False)
                SetSeperatorStatus(False, "COEMode Separator")

        End Select
        ' Runs after the switch so the string in 3451 matches the newly selected mode.
        GenerateNCCODEString()
    End Sub

    Public Sub GenerateNCCODEString()
        ' Every number read here goes through CInt, which rounds halves to the even neighbour, so
        ' 2.5 is written as 2 and 3.5 as 4.
        Select Case CInt(GetValue(5025))
            Case 0  'compatible with the current operation Types in CMD

                ' Only hides 3451; its previous text is left in place.
                SetHiddenStatus(3451, True)

            Case 1  'compatible with the CMD operation Type G70

                Dim strG70Letter As String = ""
                ' 3424 picks the axis letter: 0 gives B, 1 gives X, 2 gives Y. Any other value
                ' leaves the letter empty, so the number follows the space directly.
                Select Case CInt(GetValue(3424))
                    Case 0
                        strG70Letter = "B"
                    Case 1
                        strG70Letter = "X"
                    Case 2
                        strG70Letter = "Y"
                End Select
                SetHiddenStatus(3451, False)
                ' Example: 3423 = 5, 3424 = 1, 3425 = 10 and 3429 = 2 produce G70 P5 X10 L2.
                SetValue(3451, "G70 P" & CInt(GetValue(3423)) & " " & strG70Letter & CInt(GetValue(3425)) & " L" & CInt(GetValue(3429)))

            Case 2  'compatible with the CMD operation Type G71

                Dim strG71Letter As String = ""
                Select Case CInt(GetValue(3424))
                    Case 0
                        strG71Letter = "B"
                    Case 1
                        strG71Letter = "X"
                    Case 2
                        strG71Letter = "Y"
                End Select
                SetHiddenStatus(3451, False)
                SetValue(3451, "G71 P" & CInt(GetValue(3423)) & " " & strG71Letter & CInt(GetValue(3425)) & " L" & CInt(GetValue(3429)))

            Case 3  'compatible with the CMD operation Type G72

                Dim strG72Letter As String = ""
                Select Case CInt(GetValue(3424))
                    Case 0
                        strG72Letter = "B"
                    Case 1
                        strG72Letter = "X"
                    Case 2
                        strG72Letter = "Y"
                End Select
                SetHiddenStatus(3451, False)
                SetValue(3451, "G72 P" & CInt(GetValue(3423)) & " " & strG72Letter & CInt(GetValue(3425)) & " L" & CInt(GetValue(3429)))

            Case 4  'compatible with the CMD operation Type G78

                SetHiddenStatus(3451, False)
                ' Example: 5013 = 12 and 5014 = 7 give G78 X12 Y7.
                SetValue(3451, "G78 X" & CInt(GetValue(5013)) & " Y" & CInt(GetValue(5014)))

            Case 5  'compatible with the current operation Type G79 for drilling

                SetHiddenStatus(3451, False)
                Dim intReferenceAxis As Integer
                ' 3431 = 1 maps to Q0 and 2 to Q90. Any other value leaves intReferenceAxis at its
                ' default 0, so it also writes Q0.
                Select Case CInt(GetValue(3431))
                    Case 1
                        intReferenceAxis = 0
                    Case 2
                        intReferenceAxis = 90
                End Select
                ' Example: 3431 = 2 and 3426 = 45 give G79 Q90 B45.
                SetValue(3451, "G79 Q" & intReferenceAxis & " B" & CInt(GetValue(3426)))

            Case 6  'compatible with the current operation Type G79

                SetHiddenStatus(3451, False)
                ' Example: 3423 = 1, 3444 = 30, 5013 = 4, 5014 = 6 and 3428 = 3 give G79 P1 B30 X4
                ' Y6 L3.
                SetValue(3451, "G79 P" & CInt(GetValue(3423)) & " B" & CInt(GetValue(3444)) & " X" & CInt(GetValue(5013)) & " Y" & CInt(GetValue(5014)) & " L" & CInt(GetValue(3428)))

        End Select
    End Sub

    Public Sub CL3451()

    End Sub

    ''' <summary>
    ''' This rule and the ones below it rebuild only the string; visibility still comes from CL5025.
    ''' </summary>
    Public Sub CL5013()
        GenerateNCCODEString()
    End Sub

    Public Sub CL5014()
        GenerateNCCODEString()
    End Sub

    Public Sub CL3423()
        GenerateNCCODEString()
    End Sub

    Public Sub CL3431()
        GenerateNCCODEString()
    End Sub

    Public Sub CL3429()
        GenerateNCCODEString()
    End Sub

    Public Sub CL3428()
        GenerateNCCODEString()
    End Sub

    Public Sub CL3427()
        GenerateNCCODEString()
    End Sub

    Public Sub CL3426()
        GenerateNCCODEString()
    End Sub

    Public Sub CL3425()
        GenerateNCCODEString()
    End Sub

    Public Sub CL3424()
        GenerateNCCODEString()
    End Sub

    Public Sub CL3444()
        GenerateNCCODEString()
    End Sub

    Public Sub CL604()
        ' Passes its own id, 604, to the shared file name check.
        WireEDMErrorChecking.CheckFileNameValidity(Me, 604)
    End Sub
#End Region
#End Region
End Class
