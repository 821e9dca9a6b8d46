' Drives the settings page of a part-setup technology: DoDefaults runs three handlers that toggle
' a tab, set which fields are hidden, and build a command string in field 3451. Field 5301 selects
' a mode from 0 to 7. CL5301 sets the visible parameter fields for that mode, then calls
' GenerateNCCODEString, which reads the mode again and joins the parameters with their letter
' prefixes. Each other handler whose number matches a field the generator reads just reruns it, so
' the string is always rebuilt whole, never patched.
Imports ESPRIT.WEDM

Public Class espTechEDM_LorvalorOrangePartSetup_472
    Inherits BaseTech

    Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Overrides Sub DoBeforeRebuild()

    End Sub

    Overrides Sub DoAfterRebuild()

    End Sub

    ''' <summary>
    ''' Because CL5301 ends by calling GenerateNCCODEString, field 3451 is filled here as well as
    ''' whenever the mode changes.
    ''' </summary>
    Overrides Sub DoDefaults()

        CL700()

        CL5301()

        CL5029()

    End Sub

#Region "User Command Phrases"

    ''' <summary>
    ''' Passes False to SetTabStatus for "CMD Settings" when field 700 is truthy and True otherwise,
    ''' so the tab status is the inverse of that flag.
    ''' </summary>
    Sub CL700()
        If GetValue(700) Then
            SetTabStatus(False, "CMD Settings")

        Else
            SetTabStatus(True, "CMD Settings")
        End If
    End Sub

    ''' <summary>
    ''' Only a value of exactly 1 in 5029 clears the hidden status of 5021; 0, 2 or any other
    ''' integer sets it.
    ''' </summary>
    Sub CL5029()

        If CInt(GetValue(5029)) = 1 Then
            SetHiddenStatus(5021, False)

        Else
            SetHiddenStatus(5021, True)

        End If

    End Sub

    ''' <summary>
    ''' Every case sets the hidden flag of the same fourteen fields plus the separator, so a mode
    ''' switch never leaves the previous mode's visibility behind. A 5301 value outside 0 to 7
    ''' matches no case and leaves visibility as it was. 5302 and 5303 are shown in every mode but 0
    ''' because every generated string ends with their WS and WB values.
    ''' </summary>
    Sub CL5301()

        Select Case CInt(GetValue(5301))
            ' Mode 0 hides every parameter and the separator; GenerateNCCODEString also hides 3451
            ' for this mode.
            Case 0 'NONE
                SetHiddenStatus(5013, True)
                SetHiddenStatus(5014, True)
                SetHiddenStatus(5309, True)
                SetHiddenStatus(5044, True)
                SetHiddenStatus(5045, True)
                SetHiddenStatus(5308, True)
                SetHiddenStatus(5307, True)
                SetHiddenStatus(5306, True)
                SetHiddenStatus(5305, True)
                SetHiddenStatus(5304, True)
                SetHiddenStatus(5303, True)
                SetHiddenStatus(5302, True)
                SetHiddenStatus(5332, True)
                SetHiddenStatus(5331, True)
                SetSeperatorStatus(True, "COEMode Separator")

            ' CAL and CEN show the same fields: 5013, 5014, 5306, 5304, 5302 and 5303, which are
            ' exactly the ones their strings read.
            Case 1 'CAL
                SetHiddenStatus(5013, False)
                SetHiddenStatus(5014, False)
                SetHiddenStatus(5309, True)
                SetHiddenStatus(5044, True)
                SetHiddenStatus(5045, True)
                SetHiddenStatus(5308, True)
                SetHiddenStatus(5307, True)
                SetHiddenStatus(5306, False)
                SetHiddenStatus(5305, True)
                SetHiddenStatus(5304, False)
                SetHiddenStatus(5303, False)
                SetHiddenStatus(5302, False)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")

            Case 2 'CEN
                SetHiddenStatus(5013, False)
                SetHiddenStatus(5014, False)
                SetHiddenStatus(5309, True)
                SetHiddenStatus(5044, True)
                SetHiddenStatus(5045, True)
                SetHiddenStatus(5308, True)
                SetHiddenStatus(5307, True)
                SetHiddenStatus(5306, False)
                SetHiddenStatus(5305, True)
                SetHiddenStatus(5304, False)
                SetHiddenStatus(5303, False)
                SetHiddenStatus(5302, False)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")

            ' CLH hides the X and Y sources 5013 and 5014 and shows 5305 and 5307, which its
            ' string reads as D and DM.
            Case 3 'CLH
                SetHiddenStatus(5013, True)
                SetHiddenStatus(5014, True)
                SetHiddenStatus(5309, True)
                SetHiddenStatus(5044, True)
                SetHiddenStatus(5045, True)
                SetHiddenStatus(5308, True)
                SetHiddenStatus(5307, False)
                SetHiddenStatus(5306, True)
                SetHiddenStatus(5305, False)
                SetHiddenStatus(5304, True)
                SetHiddenStatus(5303, False)
                SetHiddenStatus(5302, False)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")

            ' CRN is the only mode that shows 5044 and 5045, which its string reads as DX and DY.
            Case 4 'CRN
                SetHiddenStatus(5013, False)
                SetHiddenStatus(5014, False)
                SetHiddenStatus(5309, False)
                SetHiddenStatus(5044, False)
                SetHiddenStatus(5045, False)
                SetHiddenStatus(5308, True)
                SetHiddenStatus(5307, True)
                SetHiddenStatus(5306, True)
                SetHiddenStatus(5305, False)
                SetHiddenStatus(5304, False)
                SetHiddenStatus(5303, False)
                SetHiddenStatus(5302, False)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")

            ' EDG is the only mode that shows 5308, the selector that GenerateNCCODEString turns
            ' into a direction token.
            Case 5 'EDG
                SetHiddenStatus(5013, False)
                SetHiddenStatus(5014, False)
                SetHiddenStatus(5309, True)
                SetHiddenStatus(5044, True)
                SetHiddenStatus(5045, True)
                SetHiddenStatus(5308, False)
                SetHiddenStatus(5307, True)
                SetHiddenStatus(5306, True)
                SetHiddenStatus(5305, False)
                SetHiddenStatus(5304, False)
                SetHiddenStatus(5303, False)
                SetHiddenStatus(5302, False)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")

            ' EXC differs from EXM only in showing 5309, which the EXC string appends as C.
            Case 6 'EXC
                SetHiddenStatus(5013, False)
                SetHiddenStatus(5014, False)
                SetHiddenStatus(5309, False)
                SetHiddenStatus(5044, True)
                SetHiddenStatus(5045, True)
                SetHiddenStatus(5308, True)
                SetHiddenStatus(5307, True)
                SetHiddenStatus(5306, False)
                SetHiddenStatus(5305, False)
                SetHiddenStatus(5304, False)
                SetHiddenStatus(5303, False)
                SetHiddenStatus(5302, False)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")

            Case 7 'EXM
                SetHiddenStatus(5013, False)
                SetHiddenStatus(5014, False)
                SetHiddenStatus(5309, True)
                SetHiddenStatus(5044, True)
                SetHiddenStatus(5045, True)
                SetHiddenStatus(5308, True)
                SetHiddenStatus(5307, True)
                SetHiddenStatus(5306, False)
                SetHiddenStatus(5305, False)
                SetHiddenStatus(5304, False)
                SetHiddenStatus(5303, False)
                SetHiddenStatus(5302, False)
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetSeperatorStatus(False, "COEMode Separator")

        End Select

        ' Rebuilds 3451 after the visibility change so the string matches the newly chosen mode.
        GenerateNCCODEString()

    End Sub

#End Region

#Region "Generate NCCODE string"

    ''' <summary>
    ''' Writes into 3451 a comma-separated string: the mode code, then each parameter as a prefix
    ''' followed by CDbl of its field. Example: mode 1 with 5013=10, 5014=5, 5306=2, 5304=3, 5302=1
    ''' and 5303=0 gives "CAL,X10,Y5,R2,G3,WS1,WB0". CDbl raises an exception for text it cannot
    ''' convert. A mode outside 0 to 7 leaves 3451 unchanged.
    ''' </summary>
    Sub GenerateNCCODEString()

        Select Case CInt(GetValue(5301))
            Case 0 'NONE
                ' Mode 0 only hides 3451; any text already stored there is left in place.
                SetHiddenStatus(3451, True)

            Case 1 'CAL
                SetHiddenStatus(3451, False)
                Dim DragSide As String = GetValue(5304)
                SetValue(3451, "CAL,X" & CDbl(GetValue(5013)) & ",Y" & CDbl(GetValue(5014)) & ",R" & CDbl(GetValue(5306)) & ",G" & CDbl(GetValue(5304)) & _
                         ",WS" & CDbl(GetValue(5302)) & ",WB" & CDbl(GetValue(5303)))

            Case 2 'CEN
                SetHiddenStatus(3451, False)
                SetValue(3451, "CEN,X" & CDbl(GetValue(5013)) & ",Y" & CDbl(GetValue(5014)) & ",R" & CDbl(GetValue(5306)) & ",G" & CDbl(GetValue(5304)) & _
                         ",WS" & CDbl(GetValue(5302)) & ",WB" & CDbl(GetValue(5303)))

            Case 3 'CLH
                SetHiddenStatus(3451, False)
                SetValue(3451, "CLH,D" & CDbl(GetValue(5305)) & ",DM" & CDbl(GetValue(5307)) & _
                         ",WS" & CDbl(GetValue(5302)) & ",WB" & CDbl(GetValue(5303)))

            Case 4 'CRN
                SetHiddenStatus(3451, False)
                ' CRN orders its parameters DX, DY, C, D, G, X, Y before the shared WS and WB
                ' tail.
                SetValue(3451, "CRN,DX" & CDbl(GetValue(5044)) & ",DY" & CDbl(GetValue(5045)) & ",C" & CDbl(GetValue(5309)) & ",D" & CDbl(GetValue(5305)) & ",G" & CDbl(GetValue(5304)) & _
                         ",X" & CDbl(GetValue(5013)) & ",Y" & CDbl(GetValue(5014)) & ",WS" & CDbl(GetValue(5302)) & ",WB" & CDbl(GetValue(5303)))

            Case 5 'EDG
                SetHiddenStatus(3451, False)
                ' edgDir starts empty, so a 5308 value other than 1 to 4 yields "EDG,,X..." with
                ' an empty direction slot.
                Dim edgDir As String = ""
                Select Case CInt(GetValue(5308))
                    Case 1
                        edgDir = "-X"

                    Case 2
                        edgDir = "X"

                    Case 3
                        edgDir = "-Y"

                    Case 4
                        edgDir = "Y"

                End Select
                ' Example: 5308=3, 5013=4, 5014=2, 5305=1, 5304=3, 5302=1 and 5303=0 give
                ' "EDG,-Y,X4,Y2,D1,G3,WS1,WB0".
                SetValue(3451, "EDG," & edgDir & ",X" & CDbl(GetValue(5013)) & ",Y" & CDbl(GetValue(5014)) & ",D" & CDbl(GetValue(5305)) & ",G" & CDbl(GetValue(5304)) & _
                         ",WS" & CDbl(GetValue(5302)) & ",WB" & CDbl(GetValue(5303)))

            Case 6 'EXC
                SetHiddenStatus(3451, False)
                SetValue(3451, "EXC,D" & CDbl(GetValue(5305)) & ",X" & CDbl(GetValue(5013)) & ",Y" & CDbl(GetValue(5014)) & ",R" & CDbl(GetValue(5306)) & ",C" & CDbl(GetValue(5309)) & _
                         ",G" & CDbl(GetValue(5304)) & ",WS" & CDbl(GetValue(5302)) & ",WB" & CDbl(GetValue(5303)))

            Case 7 'EXM
                SetHiddenStatus(3451, False)
                SetValue(3451, "EXM,D" & CDbl(GetValue(5305)) & ",X" & CDbl(GetValue(5013)) & ",Y" & CDbl(GetValue(5014)) & ",R" & CDbl(GetValue(5306)) & _
                         ",G" & CDbl(GetValue(5304)) & ",WS" & CDbl(GetValue(5302)) & ",WB" & CDbl(GetValue(5303)))

        End Select

    End Sub

#End Region

    ''' <summary>
    ''' Empty: 3451 holds the generated output, so nothing is recomputed from it.
    ''' </summary>
    Sub CL3451()
    End Sub

    ''' <summary>
    ''' This and each handler below carry the number of a field GenerateNCCODEString reads and only
    ''' rerun it. Any edit therefore regenerates the whole string for the current mode, even when
    ''' the current mode does not use that field.
    ''' </summary>
    Sub CL5302()
        GenerateNCCODEString()
    End Sub

    Sub CL5303()
        GenerateNCCODEString()
    End Sub

    Sub CL5013()
        GenerateNCCODEString()
    End Sub

    Sub CL5014()
        GenerateNCCODEString()
    End Sub

    Sub CL5304()
        GenerateNCCODEString()
    End Sub

    Sub CL5305()
        GenerateNCCODEString()
    End Sub

    Sub CL5306()
        GenerateNCCODEString()
    End Sub

    Sub CL5307()
        GenerateNCCODEString()
    End Sub

    Sub CL5308()
        GenerateNCCODEString()
    End Sub

    Sub CL5044()
        GenerateNCCODEString()
    End Sub

    Sub CL5045()
        GenerateNCCODEString()
    End Sub

    Sub CL5309()
        GenerateNCCODEString()
    End Sub

End Class
