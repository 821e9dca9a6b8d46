' Configures the turn-while-burn wire EDM operation form and reacts to parameter edits. DoDefaults
' derives the operation type, the land-and-taper flag and the single-pass flag into the class
' fields, passes them to Initialization, applies the auto corner rule and sets the visibility of
' the JOB File group. Every CL handler forwards Me and the cached OperationType, plus Only1Pass or
' IsLandAndTaper where needed, to helpers in the imported modules, so the handlers rely on
' DoDefaults having filled those fields first. Four plane handlers share PlanesValidation, and
' CL237 and CL557 share the corner rounding check.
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
Imports BRIVORIO.Brasalio.WireEDM
Imports BRIVORIO.Brasalio.WireEDMErrorChecking
Imports BRIVORIO.Brasalio.WireEDMTwoAxis
Imports BRIVORIO.Brasalio.WedmCommon

Public Class espTechEDM_LorvalorOrangeTurnWhileBurn_570
    Inherits BaseTech

    Private Only1Pass As Boolean
    Private OperationType As Short
    ''' <summary>
    ''' Codes compared with the Short that SetOperationType returns; this class tests only
    ''' Contour2Axis directly and otherwise passes OperationType through to the shared helpers.
    ''' </summary>
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6
    Private IsLandAndTaper As Boolean

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
        OperationType = SetOperationType(Me)
        ' Settig up of flags with respect to application
        If OperationType = Contour2Axis Then
            ' Land-and-taper is evaluated only for the 2-axis contour type; any other type forces
            ' it False, and SetOnly1Pass below receives that result.
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        ' Set the operation context for datamodel
        Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
        CL237()

        ' JOB File
        If ProcessCMDFileCTOrange(Me) Then
            SetGroupStatus(False, "JOB File")
            ' Sequential GOP mode for multiple passes or Wire-burn+Multi-cut
            If SequentialGOPModeCTOrange(Me) Then
                ' 5027 is shown only when both the CMD file check and the sequential GOP check
                ' return True; when the JOB File group itself is hidden, the visibility of 5027 is
                ' left as it was.
                SetHiddenStatus(5027, False)
            Else
                SetHiddenStatus(5027, True)
            End If
        Else
            SetGroupStatus(True, "JOB File")
        End If

    End Sub
    Sub CL594()
        ContourTypeChangeTurnWhileBurn(Me, OperationType, Only1Pass)
    End Sub

    Sub CL5236()
        'Final cut retact length
        RetractFinalCut(Me, OperationType)
        CheckForZeroValue(Me, 5232)
    End Sub

    Sub CL5235()
        'INterim cut retact length
        RetractBetweenCuts(Me, OperationType, True)
        CheckForZeroValue(Me, 5231)
    End Sub

    Sub CL5231()
        RetractLength(Me, OperationType)
        CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub

    Sub CL5232()
        CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    Sub CL5237()
        ExitMove(Me, OperationType)
    End Sub

    Sub CL5239()
        CheckForExitError(Me, OperationType)
    End Sub
    Sub CL5001()
        ' Only1Pass is recomputed before the strategy call, so PrimaryStrategyChange and later
        ' handlers get the flag for the current strategy, not the one cached at defaults.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub
    Sub CL228()
        EntryMove(Me, OperationType)
    End Sub

    Sub CL226()
        CheckForEntryError(Me, OperationType)
        EntryExitRadius(Me, OperationType)
    End Sub
    Sub CL237()
        ' Auto corner rounding
        If GetValue(237) Then
            SetHiddenStatus(557, True) 'Auto corner angle
        Else
            SetHiddenStatus(557, False) 'Auto corner angle
        End If
        CheckForLorvalorAutoCornerRounding(Me)
    End Sub
    Sub CL557()
        ' Auto corner angle
        CheckForLorvalorAutoCornerRounding(Me)
    End Sub


    Sub CL185()
        PlanesValidation(Me, OperationType)
    End Sub
    Sub CL179()
        PlanesValidation(Me, OperationType)
    End Sub

    Sub CL297()
        PlanesValidation(Me, OperationType)
    End Sub

    Sub CL184()
        PlanesValidation(Me, OperationType)
    End Sub

    Sub CL182()
        CheckForZeroValue(Me, 182)
    End Sub
    Sub CL3418()
        TWBOrientationProfilesSynchronization(Me)
    End Sub
    Sub CL3254()
        TWBOrientationAngleLimitation(Me)
    End Sub
    Sub CL5344()
        FeatureExtension(Me)
    End Sub
End Class
