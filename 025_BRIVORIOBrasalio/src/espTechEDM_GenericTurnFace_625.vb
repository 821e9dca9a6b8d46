' Sets up and maintains a turn-face wire EDM technology on top of BaseTech. DoDefaults derives
' OperationType, IsLandAndTaper and Only1Pass, stores them and passes them to Initialization. It
' then fills the CUT20 technology file list or hides parameters 601 and 602. The numbered CL
' routines forward to shared WireEDM helpers with the stored fields, and several refresh Only1Pass
' before passing it on. CL5245 is a shared cutoff step that CL594 and CL5224 call after their own
' work.
Imports System


Imports BRIVORIO.Brasalio.WireEDM




Partial Public Class espTechEDM_GenericTurnFace_625
    Inherits BaseTech


    ''' <summary>
    ''' Single-pass flag, recomputed in DoDefaults, CL5224, CL5001, CL5401 and CL5402 right before
    ''' they use it; the other routines pass the stored value.
    ''' </summary>
    Private Only1Pass As Boolean

    ''' <summary>
    ''' Cached by DoDefaults; before that it holds 0, which equals Contour2Axis.
    ''' </summary>
    Private OperationType As Short
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6

    ''' <summary>
    ''' Forced to False unless OperationType is Contour2Axis.
    ''' </summary>
    Private IsLandAndTaper As Boolean

    Const ClosedFeature As Short = 1
    Const OpenFeature As Short = 2


    ''' <summary>
    ''' Hook overrides with empty bodies, so nothing extra runs at these points.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    ''' <summary>
    ''' IsLandAndTaper needs OperationType, Only1Pass needs both, and Initialization takes all
    ''' three, so this order must be kept. With OperationType 6 (TurnFace), SetIsLandAndTaper is
    ''' skipped and SetOnly1Pass gets (Me, 6, False).
    ''' </summary>
    Public Overrides Sub DoDefaults()

        OperationType = BRIVORIO.Brasalio.WireEDM.SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = BRIVORIO.Brasalio.WireEDM.SetIsLandAndTaper(Me)
        Else : IsLandAndTaper = False
        End If
        Only1Pass = BRIVORIO.Brasalio.WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        BRIVORIO.Brasalio.WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
        If BRIVORIO.Brasalio.WireEDM.CheckIfCUT20(Me) Then
            BRIVORIO.Brasalio.WireEDM.SetTechnologyFileListCUT20(Me)
        Else
            ' Unlike the contour and turn-while-burn classes, this class hides both 601 and 602
            ' when CheckIfCUT20 returns False.
            SetHiddenStatus(601, True)
            SetHiddenStatus(602, True)
        End If

    End Sub

    Public Sub CL549() 'Corner Blend On/Off
        BRIVORIO.Brasalio.WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        BRIVORIO.Brasalio.WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL297()
        PlanesValidation(Me, OperationType)
    End Sub

    ''' <summary>
    ''' CL90 runs the same SecondaryStop helper and then the cutoff distance check.
    ''' </summary>
    Public Sub CL5227() ' Secondary stop
        BRIVORIO.Brasalio.WireEDM.SecondaryStop(Me, OperationType)
    End Sub

    ''' <summary>
    ''' After the contour type change, the cutoff strategy and distance check are redone through
    ''' CL5245.
    ''' </summary>
    Public Sub CL594() '@'Contour Type Change
        ContourTypeChange(Me, OperationType, Only1Pass)
        CL5245()
    End Sub

    ''' <summary>
    ''' Order: SkimCutOff, then the cutoff strategy and check through CL5245, then a fresh
    ''' Only1Pass, which ShowHideRetractBetweenCuts takes together with IsLandAndTaper.
    ''' </summary>
    Public Sub CL5224() 'Skim cuts  'Face turning parameter 
        BRIVORIO.Brasalio.WireEDM.SkimCutOff(Me, OperationType)
        CL5245()
        Only1Pass = BRIVORIO.Brasalio.WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        BRIVORIO.Brasalio.WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    ''' <summary>
    ''' The zero check on 5232 runs after RetractFinalCut.
    ''' </summary>
    Public Sub CL5236() ' Retract Final Cut
        BRIVORIO.Brasalio.WireEDM.RetractFinalCut(Me, OperationType)
        CheckForZeroValue(Me, 5232)
    End Sub

    ''' <summary>
    ''' Zero check on 5231 after RetractBetweenCuts, which is always given True here.
    ''' </summary>
    Public Sub CL5235() 'Retract Between cuts

        BRIVORIO.Brasalio.WireEDM.RetractBetweenCuts(Me, OperationType, True)
        CheckForZeroValue(Me, 5231)
    End Sub

    Public Sub CL5231() ' Retract Length
        BRIVORIO.Brasalio.WireEDM.RetractLength(Me, OperationType)
        CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub

    Public Sub CL5232() ' Retract length final cut
        CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    Public Sub CL5237() 'Exit Location
        BRIVORIO.Brasalio.WireEDM.ExitMove(Me, OperationType)

    End Sub

    Public Sub CL5238() ' Exit location-x
        CheckForExitError(Me, OperationType)
    End Sub

    Public Sub CL5239() ' Exit Location-z
        CheckForExitError(Me, OperationType)
    End Sub

    ''' <summary>
    ''' SetCutoffStrategy, given IsLandAndTaper, runs before the distance check; CL594 and CL5224
    ''' call this routine as their cutoff step.
    ''' </summary>
    Public Sub CL5245() 'Cutoff Distance
        BRIVORIO.Brasalio.WireEDM.SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL90() ' Cut Off Radius 
        BRIVORIO.Brasalio.WireEDM.SecondaryStop(Me, OperationType)
        CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL5223() ' Cut Off Distance
        CheckForCutOffDistance(Me)
    End Sub

    ''' <summary>
    ''' Only1Pass is recomputed before PrimaryStrategyChange uses it, and OffsetChanged follows.
    ''' </summary>
    Public Sub CL5001() 'Skim Strategy Change
        Only1Pass = BRIVORIO.Brasalio.WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        BRIVORIO.Brasalio.WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        BRIVORIO.Brasalio.WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5335() 'Internal Corner Rounding On/Off
        BRIVORIO.Brasalio.WireEDM.InternalCornerRounding(Me, OperationType)
        CheckForInternalCornerRounding(Me)
    End Sub

    Public Sub CL5336() 'Internal Corner Rounding Radius
        CheckForInternalCornerRounding(Me)
    End Sub

    Public Sub CL179() 'ISO Plane-XY
        PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL178() 'ISO Plane-U
        PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL185() 'ISO Plane-UV
        PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL184() 'ISO Plane-V
        PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL228() 'Entry Location
        BRIVORIO.Brasalio.WireEDM.EntryMove(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Entry X and Z share CheckForEntryError, then go to EntryExitDistance and EntryExitRadius
    ''' respectively.
    ''' </summary>
    Public Sub CL227() 'Entry Location-X
        CheckForEntryError(Me, OperationType)
        BRIVORIO.Brasalio.WireEDM.EntryExitDistance(Me, OperationType)
    End Sub

    Public Sub CL226() 'Entry Location-Z
        CheckForEntryError(Me, OperationType)
        BRIVORIO.Brasalio.WireEDM.EntryExitRadius(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Imports from the path in parameter 601, then reruns CL5001 so Only1Pass, the strategy and
    ''' the offsets follow the imported state.
    ''' </summary>
    Public Sub CL601() 'Tec file name
        Dim sPath As String = GetValue(601)
        ImportDataFromCUT20Tec(Me, sPath, 601)


        CL5001()
    End Sub
    ''' <summary>
    ''' Calls TurnFaceGetNumberOfOperation, refreshes Only1Pass, then passes it to
    ''' AllCutInOneDirection; CL5402 does the same after TurnFaceGetIndexAngle.
    ''' </summary>
    Public Sub CL5401() ' All Turn Face
        BRIVORIO.Brasalio.WireEDM.TurnFaceGetNumberOfOperation(Me)
        Only1Pass = BRIVORIO.Brasalio.WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        BRIVORIO.Brasalio.WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
    End Sub
    Public Sub CL5402() ' All Turn Face
        BRIVORIO.Brasalio.WireEDM.TurnFaceGetIndexAngle(Me)
        Only1Pass = BRIVORIO.Brasalio.WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        BRIVORIO.Brasalio.WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
    End Sub
    ''' <summary>
    ''' These shift routines only call OffsetChanged with OperationType.
    ''' </summary>
    Public Sub CL5148() 'Profile Shift X
        BRIVORIO.Brasalio.WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5149() ' 'Profile Shift Y
        BRIVORIO.Brasalio.WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5150() ' 'Profile Shift H
        BRIVORIO.Brasalio.WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5151() ' 'Profile Shift HU
        BRIVORIO.Brasalio.WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5152() ' 'Profile Shift HV
        BRIVORIO.Brasalio.WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5153() ' 'Profile Shift V
        BRIVORIO.Brasalio.WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5154() ' 'Profile Shift XY
        BRIVORIO.Brasalio.WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5155() ' 'Profile Shift XZ
        BRIVORIO.Brasalio.WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5156() ' 'Profile Shift YZ
        BRIVORIO.Brasalio.WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5157() ' 'Profile Shift Line 
        BRIVORIO.Brasalio.WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5093() ' 'Profile Shift Z
        BRIVORIO.Brasalio.WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5094() ' 'Roughing Shift X
        BRIVORIO.Brasalio.WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5095() ' 'Roughing Shift Y
        BRIVORIO.Brasalio.WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5096() ' 'Roughing Shift H
        BRIVORIO.Brasalio.WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5097() ' 'Roughing Shift HU
        BRIVORIO.Brasalio.WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5098() ' 'Roughing Shift HV
        BRIVORIO.Brasalio.WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5099() ' 'Roughing Shift V
        BRIVORIO.Brasalio.WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5100() ' 'Roughing Shift XY
        BRIVORIO.Brasalio.WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5101() ' 'Roughing Shift XZ
        BRIVORIO.Brasalio.WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5102() ' 'Roughing Shift YZ
        BRIVORIO.Brasalio.WireEDM.OffsetChanged(Me, OperationType)
    End Sub


    ''' <summary>
    ''' FeatureExtension gets only Me.
    ''' </summary>
    Public Sub CL5344()
        FeatureExtension(Me)
    End Sub

End Class
