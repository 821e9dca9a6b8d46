' Keeps the wire EDM turn-contour settings in step by handing each setting handler to the shared
' WireEDM and WireEDMErrorChecking modules. DoDefaults fills OperationType, IsLandAndTaper and
' Only1Pass, and later handlers pass these stored values on, so DoDefaults has to run first. Most
' handlers either update a value and then check it, or only check it. The many offset handlers all
' end in the same OffsetChanged call.
Imports ESPRIT.Constants
Imports ESPRIT.Features
Imports ESPRIT.Utility
Imports System.Windows.Forms

Public Class espTechEDM_NorratoArionTurnContour_605
    Inherits BaseTech
    ''' <summary>
    ''' Set by WireEDM.SetOnly1Pass in DoDefaults and again only in CL5001; CL549 and CL594 read the
    ''' stored value.
    ''' </summary>
    Dim Only1Pass As Boolean
    ''' <summary>
    ''' Until DoDefaults runs, this holds the Short default 0, the same value as Contour2Axis.
    ''' </summary>
    Dim OperationType As Short
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6
    ''' <summary>
    ''' Can only be True when OperationType is Contour2Axis, because DoDefaults forces False for
    ''' every other kind.
    ''' </summary>
    Dim IsLandAndTaper As Boolean

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
        OperationType = WireEDM.SetOperationType(Me)
        ' Land-and-taper is asked for only on a 2-axis contour: if SetOperationType returns 5
        ' (TurnContour), this test fails and IsLandAndTaper becomes False without calling
        ' SetIsLandAndTaper.
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        ' Only1Pass takes both values above, so it is computed after them, and Initialization,
        ' which takes all three, comes last.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Public Sub CL549()
        '"Off set corner blend"
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        ' The offset update follows the corner blend call, the same closing step CL5001 and the
        ' offset handlers use.
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL297()
        '"Top Of Contour"
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL594()
        '"Contour type"
        WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)

    End Sub

    Public Sub CL5236()
        '"Retract lenght after final cut"
        WireEDM.RetractFinalCut(Me, OperationType)
        ' Checks id 5232, the after-final-cut retract length that CL5232 validates, not this
        ' handler's own number.
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub

    Public Sub CL5235()
        '"Retract lenght between cuts"
        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        ' Likewise checks 5231, the between-cuts retract length that CL5231 validates.
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub

    Public Sub CL5231()
        '"Retract lenght between cuts"
        WireEDM.RetractLength(Me, OperationType)
        ' The validity check runs after RetractLength so it sees the state that call leaves.
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub

    Public Sub CL5232()
        '"Retract lenght after final cut"
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    Public Sub CL5237()
        '"Exit move definition"
        WireEDM.ExitMove(Me, OperationType)
    End Sub

    Public Sub CL5238()
        '"Exit move angle"
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub
            
    Public Sub CL5239()
        '"Exit move distance"
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    Public Sub CL5223()
        '"Cut Off Distance"
        WireEDMErrorChecking.CheckForCutOffDistance(Me)

    End Sub

    Public Sub CL5001()
        '"Primary Strategy"
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        ' Only1Pass is refreshed on the line above so the strategy change gets the value for the
        ' current settings, not the one stored at DoDefaults.
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5335()
        'Radius cornerheck for corner rounding"
        WireEDM.InternalCornerRounding(Me, OperationType)
        ' The rounding check follows the rounding update; CL5336 runs the same check on its own.
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub
        
    Public Sub CL5336()
        'Radius cornerheck for corner rounding"
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    ''' <summary>
    ''' CL179, CL178, CL185, CL184 and CL297 all run the same PlanesValidation with OperationType,
    ''' so any of these changes leads to one identical check.
    ''' </summary>
    Public Sub CL179()
        '"Final lower plane"
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)


    End Sub

    Public Sub CL178()
        '"Start depth"
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)

    End Sub


    Public Sub CL185()
        '"Safe cylinder outer radius"
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)

    End Sub

    Public Sub CL184()
        '"Top of contour"
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)

    End Sub

    Public Sub CL228()
        '"Laser Angle"
        WireEDM.EntryMove(Me, OperationType)
    End Sub
        
    ''' <summary>
    ''' Here and in CL226 the entry check runs before the update call, the reverse of the
    ''' update-then-check order in CL5231 and CL5335.
    ''' </summary>
    Public Sub CL227()
        '"Entry distance"
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitDistance(Me, OperationType)
    End Sub

    Public Sub CL226()

        '"Entry Radius"
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub

    ''' <summary>
    ''' CL5148 to CL5157 and CL5093 to CL5102 each call only OffsetChanged with OperationType, so
    ''' their behavior is changed in WireEDM.OffsetChanged, not here.
    ''' </summary>
    Public Sub CL5148()
        '"Offset #1 none"
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5149()
        '"Offset #1 one-half + comp"
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    '@MappingName OffsetPercent7Pass
    Public Sub CL5150()
        '"Offset #7"
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5151()
        '"Offset #1 27/64ths"
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5152()
        '"Offset#1 7/16ths"
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5153()
        '"Offset#1 29/64ths"
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5154()
        '"Offset #1 15/32ths"
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5155()
        '"Offset #1 31/64ths"
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5156()
        '"Offset #1 one-half base"
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5157()
        '"Offset #1 33/64ths"
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5093()
        'Offset #1 Slug Strategy
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5094()
        'Offset #2 Slug Strategy
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5095()
        'Offset #3 Slug Strategy
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5096()
        'Offset #4 Slug Strategy
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5097()
        'Offset #5 Slug Strategy
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5098()
        'Offset #6 Slug Strategy
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5099()
        'Offset #7 Slug Strategy
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5100()
        'Offset #8 Slug Strategy
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5101()
        'Offset #9 Slug Strategy
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5102()
        'Offset #10 Slug Strategy
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    ''' <summary>
    ''' FeatureExtension receives only the technology object and none of the stored fields.
    ''' </summary>
    Public Sub CL5344()
        'Feature Extension
        WireEDM.FeatureExtension(Me)
    End Sub

End Class
