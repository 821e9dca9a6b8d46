Imports ESPRIT.Constants
Imports ESPRIT.Features
Imports ESPRIT.Utility
Imports System.Windows.Forms

''' <summary>
''' Rule set for 4-axis wire EDM pockets. It has the same handlers as the 2-axis pocket, plus core,
''' slug, clearance and advanced strategy rules.
''' </summary>
Public Class espTechEDM_NorratoArionPocket4x_592
    Inherits BaseTech
    ''' <summary>
    ''' Cached state filled in by DoDefaults and read by every handler. Until then the flags are
    ''' False and the type is 0, which equals Contour2Axis.
    ''' </summary>
    Dim Only1Pass As Boolean
    Dim OperationType As Short
    ''' <summary>
    ''' These codes are compared with WireEDM.SetOperationType's result, so they must stay in step
    ''' with it.
    ''' </summary>
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6
    Dim IsLandAndTaper As Boolean

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
        ' Operation type comes first because the land-and-taper flag and Only1Pass both depend on
        ' it.
        OperationType = WireEDM.SetOperationType(Me)
        ' Only 2-axis contours read land and taper. Every other type forces it to False.
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        ' Only1Pass must be known before Initialization, which takes it as an argument.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Public Sub CL549()
        '"Off set corner blend"
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5227()
        '"Secondary stop"
        WireEDM.SecondaryStop(Me, OperationType)
    End Sub

    ''' <summary>
    ''' A contour type change also reapplies the cutoff strategy and rechecks the cut-off distance
    ''' through CL5245.
    ''' </summary>
    Public Sub CL594()
        '"Contour type"
        WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)
        'wc_change
        CL5245()

    End Sub

    Public Sub CL5224()
        '"Skim Cut-off"
        WireEDM.SkimCutOff(Me, OperationType)
        'wc_change
        CL5245()
        ' Only1Pass is recomputed after the skim cut-off and cutoff strategy are applied, so the
        ' show/hide step sees the new pass state.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    ''' <summary>
    ''' Only1Pass is refreshed first because both following calls take it.
    ''' </summary>
    Public Sub CL5243()
        '"All cuts in one direction"
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Same steps as CL5243. Keep the two in step.
    ''' </summary>
    Public Sub CL5242()
        '"All cuts in one direction"
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5236()
        '"Retract lenght after final cut"
        WireEDM.RetractFinalCut(Me, OperationType)
        ' Checks the after-final-cut length, parameter 5232, rather than this switch.
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub

    Public Sub CL5235()
        '"Retract lenght between cuts"
        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        ' Checks the between-cuts length, parameter 5231, rather than this switch.
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub

    Public Sub CL5231()
        '"Retract lenght between cuts"
        WireEDM.RetractLength(Me, OperationType)
        ' Runs after RetractLength, so the check sees the value it leaves.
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
        
    Public Sub CL5244()
        '"Data from feature"
        WireEDM.DataFromFeature(Me)
    End Sub

    ''' <summary>
    ''' Also called from CL594 and CL5224. The distance check runs after the strategy is set.
    ''' </summary>
    Public Sub CL5245()
        '"Cutoff strategy"
        WireEDM.SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub
    
    ''' <summary>
    ''' Pass number reruns the same secondary stop rule as CL5227 and then rechecks the cut-off
    ''' distance.
    ''' </summary>
    Public Sub CL90()
        '"Pass Number"
        WireEDM.SecondaryStop(Me, OperationType)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL5223()
        '"Cut Off Distance"
        WireEDMErrorChecking.CheckForCutOffDistance(Me)

    End Sub

    Public Sub CL5001()
        '"Primary Strategy"
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        ' Only1Pass is refreshed just before the strategy change uses it. Offsets are rerun
        ' afterwards.
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5335()
        'Radius cornerheck for corner rounding"
        WireEDM.InternalCornerRounding(Me, OperationType)
        ' The radius check runs after InternalCornerRounding has applied its rule.
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub
        
    Public Sub CL5336()
        'Radius cornerheck for corner rounding"
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    Public Sub CL228()
        '"Laser Angle"
        WireEDM.EntryMove(Me, OperationType)
    End Sub
        
    Public Sub CL227()
        '"Entry distance"
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)

        ' The entry error is checked on the value as entered, before EntryExitDistance applies its
        ' rule.
        WireEDM.EntryExitDistance(Me, OperationType)
    End Sub

    Public Sub CL226()

        '"Entry Radius"
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub

    Public Sub CL217()
        'This sub is used to check that the slug cut-off distance is not equal to Zero.
        WireEDMErrorChecking.CheckForZeroValue(Me, 217)
    End Sub

    ''' <summary>
    ''' Every plane and depth parameter runs the same PlanesValidation for the current operation
    ''' type.
    ''' </summary>
    Public Sub CL185()
        '"Safe cylinder outer radius"
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)

    End Sub

    Public Sub CL179()
        '"Final lower plane"
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)


    End Sub

    Public Sub CL297()
        '"Top Of Contour"
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)

    End Sub

    Public Sub CL178()
        '"Start depth"
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)

    End Sub

    Public Sub CL184()
        '"Top of contour"
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)

    End Sub

    Public Sub CL182()
        'This sub is used to check that the value of Expansion is not zero
        WireEDMErrorChecking.CheckForZeroValue(Me, 182)

    End Sub

    ''' <summary>
    ''' The core, slug and clearance rules take only the technology, not the cached operation type
    ''' or pass flag.
    ''' </summary>
    Public Sub CL5337()
        'This sub is used to define the details of Core in four axis milling
        WireEDM.Pocket4axisCoreStrategy(Me)
    End Sub

    Public Sub CL5338()
        'This sub is used to define the details of Slug in four axis milling
        WireEDM.Pocket4axisSlugStrategy(Me)
    End Sub

    Public Sub CL5341()
        'This sub is used to define the details of Clearance in four axis milling
        WireEDM.Pocket4axisClearanceStrategy(Me)
    End Sub

    ''' <summary>
    ''' Every offset parameter below, including the slug strategy offsets, only reruns
    ''' OffsetChanged.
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

    Public Sub CL5460()
        'This sub is used to show or hide following condition at the time of machining
        'Core strategy at the end,Core side deep spot error,Rough finish allowance 
        WireEDM.ShowHidePocket4axisAdvancedStrategy(Me)
    End Sub

End Class
