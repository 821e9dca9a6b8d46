' Drives the part setup form: it toggles the CMD Settings tab from 700, shows or hides the input
' fields that belong to the mode chosen in 5025, and builds a comma-separated code string in 3451
' from those fields. DoDefaults runs the three visibility handlers once; CL5025 then calls
' GenerateNCCODEString, and each handler for a field that enters the string calls it again, so
' 3451 follows every edit. Both Select Case blocks key on the same value of 5025, so a new mode
' needs a case in each. Values outside 0 to 8 change no visibility and leave 3451 untouched.
Option Strict Off
Option Explicit On
Imports System
Imports Microsoft.VisualBasic
Imports EspritConstants
Imports ValvaFen
Imports System.Math
Imports EspritGeometry
Imports EspritTools
Imports Esprit
Imports BRIVORIO.Brasalio.WedmCommon
Imports BRIVORIO.Brasalio.WireEDM
Imports BRIVORIO.Brasalio.WireEDMErrorChecking

Public Class espTechEDM_LorvalorPartSetup_362
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
        CL700()
        'This sub has been added to group certain criteria select parameters as either being hidden/visible
        'Its impact has to be considered only when a part is created.
        CL5025()
        ' Touches only 5021, which CL5025 never sets, so these two calls could run in either
        ' order.
        CL5029()
    End Sub
    ''' <summary>
    ''' A true 700 passes False to SetTabStatus for the CMD Settings tab and any other value passes
    ''' True; the sub only toggles the tab and writes no parameter.
    ''' </summary>
    Sub CL700()
        If GetValue(700) Then
            SetTabStatus(False, "CMD Settings")
        Else
            SetTabStatus(True, "CMD Settings")
        End If
    End Sub
    ''' <summary>
    ''' Only the value 1 in 5029 passes False for 5021; every other value, including 0, passes True.
    ''' </summary>
    Sub CL5029()
        ' Settings Mode values
        Select Case GetValue(5029)
            Case 1
                SetHiddenStatus(5021, False)
            Case Else
                SetHiddenStatus(5021, True)
        End Select
    End Sub

    ''' <summary>
    ''' Each case sets the same twelve fields and the separator, so switching between modes 0 to 8
    ''' never leaves a field in its state from the previous mode. The fields a case passes False for
    ''' are the ones GenerateNCCODEString reads for that mode, except that 5331 and 5332 are passed
    ''' False in every case but 0 although no string reads them, and 5345 is passed False only for
    ''' CRN.
    ''' </summary>
    Sub CL5025()
        Select Case GetValue(5025)
            ' Mode 0 passes True for all twelve fields and is the only case that passes True to
            ' the separator.
            Case 0
                '                ESS
                ' cutter
                SetHiddenStatus(5044, True) 'dx
                SetHiddenStatus(5045, True) 'dy
                SetHiddenStatus(5304, True) 'g
                ' caliberation
                SetHiddenStatus(5013, True) 'x
                SetHiddenStatus(5014, True) 'y
                ' Edge deburring
                SetHiddenStatus(5308, True) '  Type
                ' Excursion
                SetHiddenStatus(3422, True) '  offset
                ' External corner
                SetHiddenStatus(3420, True) '  radius
                SetHiddenStatus(3421, True) ' outerdistance
                ' Internal position
                SetHiddenStatus(5332, True) ' y
                SetHiddenStatus(5331, True) ' x
                SetHiddenStatus(5345, True) ' Clearance Z

                SetSeperatorStatus(True, "COEMode Separator")

            ' Cases 1, 2 and 7 set identical visibility, showing 5013, 5014, 3420, 5331 and 5332;
            ' only their strings differ.
            Case 1
                '   CAL
                ' cutter
                SetHiddenStatus(5044, True)
                SetHiddenStatus(5045, True)
                SetHiddenStatus(5304, True)
                ' caliberation
                SetHiddenStatus(5013, False)
                SetHiddenStatus(5014, False)
                ' Edge deburring
                SetHiddenStatus(5308, True)
                ' Excursion
                SetHiddenStatus(3422, True)
                ' External corner
                SetHiddenStatus(3420, False)
                SetHiddenStatus(3421, True)
                ' Internal position
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetHiddenStatus(5345, True)
                SetSeperatorStatus(False, "COEMode Separator")

            Case 2
                ' CEN
                ' cutter
                SetHiddenStatus(5044, True)
                SetHiddenStatus(5045, True)
                SetHiddenStatus(5304, True)
                ' caliberation
                SetHiddenStatus(5013, False)
                SetHiddenStatus(5014, False)
                ' Edge deburring
                SetHiddenStatus(5308, True)
                ' Excursion
                SetHiddenStatus(3422, True)
                ' External corner
                SetHiddenStatus(3420, False)
                SetHiddenStatus(3421, True)
                ' Internal position
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetHiddenStatus(5345, True)
                SetSeperatorStatus(False, "COEMode Separator")

            ' The only case that shows 5044, 5045, 5304 and 5345.
            Case 3
                ' CRN
                ' cutter
                SetHiddenStatus(5044, False)  ' dx
                SetHiddenStatus(5045, False)  'dy
                SetHiddenStatus(5304, False)  'g
                ' caliberation
                SetHiddenStatus(5013, False)
                SetHiddenStatus(5014, False)
                ' Edge deburring
                SetHiddenStatus(5308, True)
                ' Excursion
                SetHiddenStatus(3422, True)
                ' External corner
                SetHiddenStatus(3420, True)
                SetHiddenStatus(3421, True)
                ' Internal position
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetHiddenStatus(5345, False)
                SetSeperatorStatus(False, "COEMode Separator")

            ' Shows 5308 and 3422, which only this mode's string reads, and hides calibration X
            ' and Y.
            Case 4
                ' EDG
                ' cutter
                SetHiddenStatus(5044, True)
                SetHiddenStatus(5045, True)
                SetHiddenStatus(5304, True)
                ' caliberation
                SetHiddenStatus(5013, True)
                SetHiddenStatus(5014, True)
                ' Edge deburring
                SetHiddenStatus(5308, False)
                ' Excursion
                SetHiddenStatus(3422, False)
                ' External corner
                SetHiddenStatus(3420, True)
                SetHiddenStatus(3421, True)
                ' Internal position
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetHiddenStatus(5345, True)
                SetSeperatorStatus(False, "COEMode Separator")
            Case 5
                '    EXC
                ' cutter
                SetHiddenStatus(5044, True)
                SetHiddenStatus(5045, True)
                SetHiddenStatus(5304, True)
                ' caliberation
                SetHiddenStatus(5013, False)
                SetHiddenStatus(5014, False)
                ' Edge deburring
                SetHiddenStatus(5308, True)
                ' Excursion
                SetHiddenStatus(3422, True)
                ' External corner
                SetHiddenStatus(3420, False)
                SetHiddenStatus(3421, False)
                ' Internal position
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetHiddenStatus(5345, True)
                SetSeperatorStatus(False, "COEMode Separator")
            ' Cases 6 and 8 share visibility: 3420 and 3421 are shown, and calibration X and Y are
            ' hidden.
            Case 6
                'EXM
                ' cutter
                SetHiddenStatus(5044, True)
                SetHiddenStatus(5045, True)
                SetHiddenStatus(5304, True)
                ' caliberation
                SetHiddenStatus(5013, True)
                SetHiddenStatus(5014, True)
                ' Edge deburring
                SetHiddenStatus(5308, True)
                ' Excursion
                SetHiddenStatus(3422, True)
                ' External corner
                SetHiddenStatus(3420, False)
                SetHiddenStatus(3421, False)
                ' Internal position
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetHiddenStatus(5345, True)
                SetSeperatorStatus(False, "COEMode Separator")
            Case 7
                ' MID
                ' cutter
                SetHiddenStatus(5044, True)
                SetHiddenStatus(5045, True)
                SetHiddenStatus(5304, True)
                ' caliberation
                SetHiddenStatus(5013, False)
                SetHiddenStatus(5014, False)
                ' Edge deburring
                SetHiddenStatus(5308, True)
                ' Excursion
                SetHiddenStatus(3422, True)
                ' External corner
                SetHiddenStatus(3420, False)
                SetHiddenStatus(3421, True)
                ' Internal position
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetHiddenStatus(5345, True)
                SetSeperatorStatus(False, "COEMode Separator")

            Case 8
                ' PAL
                ' cutter
                SetHiddenStatus(5044, True)
                SetHiddenStatus(5045, True)
                SetHiddenStatus(5304, True)
                ' caliberation
                SetHiddenStatus(5013, True)
                SetHiddenStatus(5014, True)
                ' Edge deburring
                SetHiddenStatus(5308, True)
                ' Excursion
                SetHiddenStatus(3422, True)
                ' External corner
                SetHiddenStatus(3420, False)
                SetHiddenStatus(3421, False)
                ' Internal position
                SetHiddenStatus(5332, False)
                SetHiddenStatus(5331, False)
                SetHiddenStatus(5345, True)
                SetSeperatorStatus(False, "COEMode Separator")
        End Select
        ' Called after the visibility is settled, so a mode change also rewrites or hides 3451 in
        ' the same handler.
        GenerateNCCODEString()
    End Sub
    ''' <summary>
    ''' Builds 3451 from the mode in 5025 and the current field values; each numeric value goes
    ''' through CDbl and is then concatenated, so it appears as the current culture's default Double
    ''' text, for example 10 rather than 10.0.
    ''' </summary>
    Sub GenerateNCCODEString()
        Select Case GetValue(5025)
            ' Mode 0 hides 3451 but leaves whatever text it already held.
            Case 0
                ' ESS
                SetHiddenStatus(3451, True)
            Case 1
                SetHiddenStatus(3451, False)
                ' With X 10, Y 5 and R 0.2 this writes CAL,X10,Y5,R0.2; case 2 builds the same
                ' layout with CEN.
                SetValue(3451, "CAL" & ",X" & CDbl(GetValue(5013)) & ",Y" & CDbl(GetValue(5014)) & ",R" & CDbl(GetValue(3420)))
            Case 2
                SetHiddenStatus(3451, False)
                SetValue(3451, "CEN" & ",X" & CDbl(GetValue(5013)) & ",Y" & CDbl(GetValue(5014)) & ",R" & CDbl(GetValue(3420)))
            Case 3
                '    CRN
                SetHiddenStatus(3451, False)
                ' With DX 1, DY 2, G 3, X 4 and Y 5 this gives CRN,DX1,DY2,G3,X4,Y5; unlike most
                ' other modes it reads 5044, 5045 and 5304 and does not read 3420.
                SetValue(3451, "CRN" & ",DX" & CDbl(GetValue(5044)) & ",DY" & CDbl(GetValue(5045)) & "," & "G" & CDbl(GetValue(5304)) & ",X" & CDbl(GetValue(5013)) & ",Y" & CDbl(GetValue(5014)))
            Case 4
                ' EDG
                SetHiddenStatus(3451, False)
                ' temp and temp1 start empty, so a 5308 value outside 1 to 4 leaves both blank,
                ' and the string becomes EDG,, followed by the 3422 value.
                Dim temp As String = "" ' orient
                Dim temp1 As String = "" ' +/-
                ' Types 1 and 3 add a minus sign; types 1 and 2 use X, and types 3 and 4 use Y.
                Select Case GetValue(5308)
                    Case 1
                        temp = "X"
                        temp1 = "-"
                    Case 2
                        temp = "X"
                        temp1 = ""
                    Case 3
                        temp = "Y"
                        temp1 = "-"
                    Case 4
                        temp = "Y"
                        temp1 = ""
                End Select
                ' For type 3 with 3422 at 0.5 this gives EDG,-Y,Y0.5, so the axis letter appears
                ' twice: once signed and once before the value.
                SetValue(3451, "EDG" & "," & temp1 & temp & "," & temp & CDbl(GetValue(3422)))
            Case 5
                'EXC
                SetHiddenStatus(3451, False)
                ' Only EXC combines 3420, 3421 and the calibration point; with R 0.2, D 1, X 10
                ' and Y 5 it writes EXC,R0.2,D1,X10,Y5.
                SetValue(3451, "EXC" & ",R" & CDbl(GetValue(3420)) & ",D" & CDbl(GetValue(3421)) & ",X" & CDbl(GetValue(5013)) & ",Y" & CDbl(GetValue(5014)))
            Case 6
                'EXM
                SetHiddenStatus(3451, False)
                ' EXM and PAL in case 8 write the same R and D layout with different prefixes, for
                ' example EXM,R0.2,D1.
                SetValue(3451, "EXM" & ",R" & CDbl(GetValue(3420)) & ",D" & CDbl(GetValue(3421)))
            Case 7
                ' MID
                SetHiddenStatus(3451, False)
                SetValue(3451, "MID" & ",R" & CDbl(GetValue(3420)) & ",X" & CDbl(GetValue(5013)) & ",Y" & CDbl(GetValue(5014)))
            Case 8
                ' PAL
                SetHiddenStatus(3451, False)
                SetValue(3451, "PAL" & ",R" & CDbl(GetValue(3420)) & ",D" & CDbl(GetValue(3421)))
        End Select
    End Sub
    ''' <summary>
    ''' Each field handler rebuilds the whole string from every field of the current mode, whichever
    ''' field changed; for modes 1 to 8, an edit to a field that the mode does not read rewrites
    ''' 3451 with the same text.
    ''' </summary>
    Sub CL5308()
        ' Edge Deburring:-Type
        GenerateNCCODEString()
    End Sub
    ''' <summary>
    ''' The string reads 5013 and 5014 in the CAL, CEN, CRN, EXC and MID modes.
    ''' </summary>
    Sub CL5013()
        'Calibration:-X(CEN/EDG/EXC/MID)
        GenerateNCCODEString()
    End Sub
    Sub CL5014()
        'Calibration:-Y(CEN/EDG/EXC/MID)
        GenerateNCCODEString()
    End Sub
    Sub CL5044()
        ' Compensation:-Dx(CRN)
        GenerateNCCODEString()
    End Sub
    Sub CL5045()
        'Compensation:-Dy(CRN)
        GenerateNCCODEString()
    End Sub
    Sub CL5304()
        '   Compensation:-G(CRN)
        GenerateNCCODEString()
    End Sub
    Sub CL3422()
        'Excursion:-D{EDG}
        GenerateNCCODEString()
    End Sub
    Sub CL3421()
        'External corner:-D(EXC/MID/EXM/PAL)
        GenerateNCCODEString()
    End Sub
    ''' <summary>
    ''' 3420 enters the string in the CAL, CEN, EXC, EXM, MID and PAL modes.
    ''' </summary>
    Sub CL3420()
        ' External corner:-R(CAL/CEN/CRN/EDG/EXC/MID/EXM)
        GenerateNCCODEString()
    End Sub
    ''' <summary>
    ''' This handler only validates the file name in 604; it does not rebuild 3451.
    ''' </summary>
    Sub CL604()
        ' Technology file
        CheckFileNameValidity(Me, 604)
    End Sub
End Class
