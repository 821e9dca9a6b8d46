' Holds three cached values (operation type, land-and-taper flag, single-pass flag) and hands them
' to the shared WireEDM and WireEDMErrorChecking routines. DoDefaults computes the values in a
' fixed order and passes them to WireEDM.Initialization. Each CL handler then forwards Me and the
' cached values to one or more of those routines. Several handlers refresh Only1Pass, and the
' plane handlers also refresh IsLandAndTaper, before using them. Many handlers end by calling
' CL5245, which reapplies the cutoff strategy and re-checks the cutoff distance.
Imports BRIVORIO.Brasalio.WireEDM
Public Class espTechEDM_NorratoPrimaContour2x_463
    Inherits BRIVORIO.Brasalio.BaseTech

    ''' <summary>
    ''' Only1Pass is recomputed by SetOnly1Pass in several handlers. Handlers that do not refresh it
    ''' pass whatever value was stored by the last refresh or by DoDefaults.
    ''' </summary>
    Dim Only1Pass As Boolean
    ''' <summary>
    ''' OperationType is assigned only in DoDefaults. Until then it holds the Short default of 0,
    ''' which compares equal to Contour2Axis.
    ''' </summary>
    Dim OperationType As Short
    ''' <summary>
    ''' These are the codes OperationType can be compared against. Only Contour2Axis is tested in
    ''' this class.
    ''' </summary>
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6
    ''' <summary>
    ''' Set in DoDefaults, but only for Contour2Axis. CL297, CL178 and CL179 re-read it
    ''' unconditionally.
    ''' </summary>
    Dim IsLandAndTaper As Boolean

    REM //---------------------------------------------------------------------------------
    REM // BEGIN USER INCLUDE AREA
    REM // Do not modify any line above, if you want to modify the technology manually
    REM // do it below this line.
    REM //---------------------------------------------------------------------------------
    REM // END USER INCLUDE AREA
    REM //---------------------------------------------------------------------------------

    Public Sub New()
        REM //---------------------------------------------------------------------------------
        REM // BEGIN USER INIT AREA
        REM // Do not modify any line above, if you want to modify the technology manually
        REM // do it below this line.
        REM //---------------------------------------------------------------------------------
        REM // END USER INIT AREA
        REM //------------------------------------------------------------------------------*/

    End Sub

    Public Overrides Sub DoBeforeProcessOperationRules()
        REM //---------------------------------------------------------------------------------
        REM // BEGIN USER USER_BEFORE_PROCCESS_OPERATION_RULES
        REM //---------------------------------------------------------------------------------
        REM // END USER USER_BEFORE_PROCCESS_OPERATION_RULES
        REM //------------------------------------------------------------------------------*/
    End Sub

    Public Overrides Sub DoBeforeRebuild()
        REM //---------------------------------------------------------------------------------
        REM // BEGIN USER INIT REBUILD AREA
        REM // Do not modify any line above, if you want to modify the technology manually
        REM // do it below this line.
        REM //---------------------------------------------------------------------------------
        REM // END USER INIT REBUILD AREA
        REM //------------------------------------------------------------------------------*/

    End Sub
    Public Overrides Sub DoAfterRebuild()
        REM //---------------------------------------------------------------------------------
        REM // BEGIN USER POSTBUILD REBUILD AREA
        REM // Do not modify any line above, if you want to modify the technology manually
        REM // do it below this line.
        REM //---------------------------------------------------------------------------------
        REM // END USER INIT POSTBUILD AREA
        REM //------------------------------------------------------------------------------*/

    End Sub
    ''' <summary>
    ''' The order matters. OperationType decides whether IsLandAndTaper is read, and both values
    ''' feed SetOnly1Pass before all three reach Initialization.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        REM //---------------------------------------------------------------------------------
        REM // BEGIN USER END AREA
        REM // Do not modify any line above, if you want to modify the technology manually
        REM // do it below this line.
        REM //---------------------------------------------------------------------------------
        OperationType = WireEDM.SetOperationType(Me)
        ' For any other operation type the flag is forced to False. SetOnly1Pass,
        ' SetCutoffStrategy and the later routines therefore never see a land-and-taper setting
        ' outside Contour2Axis.
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        ' This must run after IsLandAndTaper is set, because the flag is passed into SetOnly1Pass.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Public Sub CL549()
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    ''' <summary>
    ''' PlaneChange receives the freshly read IsLandAndTaper but the Only1Pass cached before this
    ''' call. Only1Pass is recomputed afterwards, so AllCutInOneDirection sees the updated pair.
    ''' </summary>
    Public Sub CL297()
        IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        ' CL5245 runs last so the cutoff strategy and distance check use the IsLandAndTaper value
        ' just read.
        CL5245()
    End Sub


    Public Sub CL5227()
        WireEDM.SecondaryStop(Me, OperationType)
    End Sub

    ''' <summary>
    ''' After the contour type changes, CL5245 reapplies the cutoff strategy and re-validates the
    ''' cutoff distance.
    ''' </summary>
    Public Sub CL594()
        WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)
        CL5245()
    End Sub

    ''' <summary>
    ''' SkimCutOff and the cutoff strategy run first. Only1Pass is then refreshed, so
    ''' ShowHideRetractBetweenCuts reflects the new skim setting.
    ''' </summary>
    Public Sub CL5224()
        WireEDM.SkimCutOff(Me, OperationType)
        CL5245()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    ''' <summary>
    ''' Same body as CL5242. Both refresh Only1Pass before the direction, retract-visibility and
    ''' offset routines that take it.
    ''' </summary>
    Public Sub CL5243()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5242()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    ''' <summary>
    ''' The final-cut retract is zero-checked against 5232, the same id CL5232 validates for retract
    ''' length.
    ''' </summary>
    Public Sub CL5236()
        WireEDM.RetractFinalCut(Me, OperationType)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub

    ''' <summary>
    ''' The between-cuts retract is zero-checked against 5231, the id CL5231 validates after
    ''' RetractLength.
    ''' </summary>
    Public Sub CL5235()
        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub

    Public Sub CL5231()
        WireEDM.RetractLength(Me, OperationType)
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub

    Public Sub CL5232()
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    Public Sub CL5237()
        WireEDM.ExitMove(Me, OperationType)
    End Sub

    ''' <summary>
    ''' CL5238 and CL5239 run the identical exit check with the cached OperationType.
    ''' </summary>
    Public Sub CL5238()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    Public Sub CL5239()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    Public Sub CL5244()
        WireEDM.DataFromFeature(Me)
    End Sub

    ''' <summary>
    ''' This is the shared step for many handlers. The strategy is set before the distance check so
    ''' the check sees the strategy just applied from the current OperationType and IsLandAndTaper.
    ''' </summary>
    Public Sub CL5245()
        WireEDM.SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL90()
        WireEDM.SecondaryStop(Me, OperationType)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL5223()
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    ''' <summary>
    ''' This mirrors CL5011 but calls LandStrategyChange instead of PrimaryStrategyChange. Both
    ''' refresh Only1Pass first and finish with the cutoff strategy and an offset update.
    ''' </summary>
    Public Sub CL5001()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.LandStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        CL5245()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5011()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        CL5245()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5335()
        WireEDM.InternalCornerRounding(Me, OperationType)
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    Public Sub CL5336()
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    ''' <summary>
    ''' This has the same sequence as CL297 and CL178: re-read the land-and-taper flag, apply the
    ''' plane change, refresh Only1Pass, then reapply the cutoff strategy.
    ''' </summary>
    Public Sub CL179()
        IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        CL5245()
    End Sub

    Public Sub CL178()
        IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        CL5245()
    End Sub

    ''' <summary>
    ''' Unlike CL178, CL179 and CL297, CL184 and CL185 pass the cached flags to PlaneChange without
    ''' refreshing either one.
    ''' </summary>
    Public Sub CL185()
        WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Public Sub CL184()
        WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Public Sub CL228()
        WireEDM.EntryMove(Me, OperationType)
    End Sub

    Public Sub CL227()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitDistance(Me, OperationType)
    End Sub

    ''' <summary>
    ''' The entry check runs before EntryExitRadius, as it does before EntryExitDistance in CL227.
    ''' </summary>
    Public Sub CL226()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub

    ''' <summary>
    ''' CL5148 through CL5157 and CL5093 through CL5102 each do nothing but call OffsetChanged with
    ''' the cached OperationType.
    ''' </summary>
    Public Sub CL5148()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5149()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5150()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5151()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5152()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5153()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5154()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5155()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5156()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5157()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5093()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5094()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5095()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5096()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5097()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5098()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5099()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5100()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5101()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5102()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    ''' <summary>
    ''' FeatureExtension receives only Me, so none of the cached fields affect it.
    ''' </summary>
    Public Sub CL5344()
        WireEDM.FeatureExtension(Me)
    End Sub

    REM //------------------------------------------------------------------------------
    REM // END USER CODE AREA
    REM //------------------------------------------------------------------------------
End Class
