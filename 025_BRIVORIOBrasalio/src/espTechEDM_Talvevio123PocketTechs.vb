''' <summary>
''' Each numbered CL handler works on the value with the same number, passing it on to the shared
''' WireEDM routines or to WireEDMErrorChecking. Both classes here have nearly the same body; the
''' second adds handlers for 4-axis strategies and leaves CL403 empty. DoDefaults has to run first,
''' because it sets OperationType, IsLandAndTaper and Only1Pass, and most handlers pass those stored
''' values on. CL5001 recomputes only Only1Pass. CL280 and CL550 set the hidden status of dependent
''' values from 5001 and from their own value, and both DoDefaults and CL5001 call them again so
''' visibility follows those values.
''' </summary>
Public Class espTechEDM_Talvevio123Pocket2x_525
	Inherits BaseTech

    ''' <summary>
    ''' Set in DoDefaults and recomputed in CL5001 from the stored OperationType and IsLandAndTaper.
    ''' It is passed to the corner blend, strategy and initialization calls.
    ''' </summary>
    Private Only1Pass As Boolean
    ''' <summary>
    ''' Filled once by WireEDM.SetOperationType in DoDefaults. Until then it holds the Short default
    ''' 0, which equals Contour2Axis, so a handler that runs earlier passes the 2-axis contour code.
    ''' </summary>
    Private OperationType As Short
    ''' <summary>
    ''' These are the codes OperationType is compared with. In this class only Contour2Axis is
    ''' tested, and it decides whether the land-and-taper value is queried at all.
    ''' </summary>
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6
    ''' <summary>
    ''' True only when OperationType is Contour2Axis and SetIsLandAndTaper returns True. For every
    ''' other code, DoDefaults forces it to False.
    ''' </summary>
    Private IsLandAndTaper As Boolean

    ''' <summary>
    ''' All three of these overrides have empty bodies, so nothing extra happens before operation
    ''' rules or around a rebuild.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    ''' <summary>
    ''' The order matters. OperationType decides whether the land-and-taper query runs, SetOnly1Pass
    ''' needs both earlier results, and Initialization receives all three. CL280 and CL550 run last,
    ''' so hidden status is set from the values present after Initialization.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        OperationType = WireEDM.SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Call WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
        Call CL280()
        Call CL550()
    End Sub

     ''' <summary>
     ''' OffsetCornerBlend runs first with the stored Only1Pass. The same OffsetChanged call used by
     ''' the offset handlers below then runs after the blend change.
     ''' </summary>
     Public Sub CL549() 'Corner Blend 1=ON, 0=OFF
		Call WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
		Call WireEDM.OffsetChanged(Me, OperationType)
	End Sub
     ''' <summary>
     ''' 5236 and 5235 each zero-check a number other than their own: 5236 runs RetractFinalCut and
     ''' then checks 5232, while 5235 runs RetractBetweenCuts and then checks 5231.
     ''' </summary>
     Public Sub CL5236()
		Call WireEDM.RetractFinalCut(Me, OperationType)
		Call WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
	End Sub
     Public Sub CL5235()
		' The third argument is the fixed literal True; no handler in this class passes False.
		Call WireEDM.RetractBetweenCuts(Me, OperationType, True)
		Call WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
	End Sub
     ''' <summary>
     ''' RetractLength runs before the validity check, so the check sees whatever 5231 holds after
     ''' that call. CL5232 only checks, with no WireEDM call first.
     ''' </summary>
     Public Sub CL5231()
		Call WireEDM.RetractLength(Me, OperationType)
		Call WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)
	End Sub
     Public Sub CL5232()
		Call WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5232, OperationType)
	End Sub

     Public Sub CL5237() 'ExitMove
		Call WireEDM.ExitMove(Me, OperationType)
	End Sub
     ''' <summary>
     ''' 5238 and 5239 run the identical exit check with OperationType, so a change to either one
     ''' repeats the same test.
     ''' </summary>
     Public Sub CL5238()
		Call WireEDMErrorChecking.CheckForExitError(Me, OperationType)
	End Sub
     Public Sub CL5239()
		Call WireEDMErrorChecking.CheckForExitError(Me, OperationType)
	End Sub

    ''' <summary>
    ''' Only1Pass is recomputed, but OperationType and IsLandAndTaper keep their DoDefaults values.
    ''' After PrimaryStrategyChange, CL280 and CL550 read 5001 again, so a strategy value of 0 hides
    ''' both dependent groups; OffsetChanged runs last.
    ''' </summary>
    Public Sub CL5001() 'Primary Strategy Pocket2x_525
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Call WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Call CL280()
        Call CL550()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
     ''' <summary>
     ''' PocketStrategy takes Only1Pass before OperationType, the reverse of the order in the other
     ''' WireEDM calls here.
     ''' </summary>
     Public Sub CL403()
		Call WireEDM.PocketStrategy(Me, Only1Pass, OperationType)
	End Sub

    ''' <summary>
    ''' InternalCornerRounding runs before the check, so the check sees its result. CL5336 runs the
    ''' same check with no update first.
    ''' </summary>
    Public Sub CL5335() 'Internal Corner Rounding
        Call WireEDM.InternalCornerRounding(Me, OperationType)
        Call WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub
    Public Sub CL5336()
        Call WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub
    Public Sub CL228()
        Call WireEDM.EntryMove(Me, OperationType)
    End Sub
    ''' <summary>
    ''' In both CL227 and CL226, the entry error check runs before the distance or radius update,
    ''' using the same OperationType.
    ''' </summary>
    Public Sub CL227()
        Call WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        Call WireEDM.EntryExitDistance(Me, OperationType)
    End Sub
    Public Sub CL226() 
		Call WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
		Call WireEDM.EntryExitRadius(Me, OperationType)
	End Sub

    ''' <summary>
    ''' Sets visibility for 280 and its dependents 458, 460 and 531. CInt rounds 5001, so 0.4 counts
    ''' as 0 and hides all four regardless of 280. With 5001 = 2, 280 is shown and its dependents
    ''' follow CBool(280): 0 hides them, and any non-zero number shows them. A value that CInt or
    ''' CBool cannot convert raises InvalidCastException.
    ''' </summary>
    Public Sub CL280() 'Corner Core
        If CInt(Me.GetValue(5001)) = 0 then
            Me.SetHiddenStatus(280, True)
            Me.SetHiddenStatus(458, True)
            Me.SetHiddenStatus(460, True)
            Me.SetHiddenStatus(531, True)
        else
            Me.SetHiddenStatus(280, False)
            If not CBool(Me.GetValue(280)) then
                  Me.SetHiddenStatus(458, True)
                  Me.SetHiddenStatus(460, True)
                  Me.SetHiddenStatus(531, True)
              else
                  Me.SetHiddenStatus(458, False)
                  Me.SetHiddenStatus(460, False)
                  Me.SetHiddenStatus(531, False)
              End If
        End If
    End Sub
    ''' <summary>
    ''' Follows the CL280 pattern for 550 and its dependents 210, 224 and 551. If 5001 is 0, all
    ''' four are hidden; otherwise 550 is shown and the other three follow CBool of 550.
    ''' </summary>
    Public Sub CL550()
        If CInt(Me.GetValue(5001)) = 0 Then
            Me.SetHiddenStatus(550, True)
            Me.SetHiddenStatus(210, True)
            Me.SetHiddenStatus(224, True)
            Me.SetHiddenStatus(551, True)
        Else
            Me.SetHiddenStatus(550, False)
            If Not CBool(Me.GetValue(550)) Then
                Me.SetHiddenStatus(210, True)
                Me.SetHiddenStatus(224, True)
                Me.SetHiddenStatus(551, True)
            Else
                Me.SetHiddenStatus(210, False)
                Me.SetHiddenStatus(224, False)
                Me.SetHiddenStatus(551, False)
            End If
        End If
    End Sub

    #Region "Error Checking"

    ''' <summary>
    ''' 217 and 182 each run only the zero-value check on their own number.
    ''' </summary>
    Public Sub CL217()
        Call WireEDMErrorChecking.CheckForZeroValue(Me, 217)
    End Sub
    ''' <summary>
    ''' 178, 179, 184, 185 and 297 all call PlanesValidation with OperationType, so editing any of
    ''' these five repeats the same validation.
    ''' </summary>
    Public Sub CL185()
        Call WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL179()
        Call WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL297()
		Call WireEDMErrorChecking.PlanesValidation(Me, OperationType)
	End Sub
    Public Sub CL178()
        Call WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL184()
    	Call WireEDMErrorChecking.PlanesValidation(Me, OperationType)
	End Sub
    Public Sub CL182()
        Call WireEDMErrorChecking.CheckForZeroValue(Me, 182)
    End Sub

    ''' <summary>
    ''' Fields 458 and 210 each pass their own field number to UpdateSRegisterTalvevio123.
    ''' </summary>
    Public Sub CL458()
        Call WireEDM.UpdateSRegisterTalvevio123(Me, 458)
    End Sub
    Public Sub CL210()
        Call WireEDM.UpdateSRegisterTalvevio123(Me, 210)
    End Sub

    #End Region

    ''' <summary>
    ''' Twenty handlers, 5148 to 5157 and 5093 to 5102, each make only the OffsetChanged call with
    ''' OperationType.
    ''' </summary>
    Public Sub CL5148()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5149()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5150()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5151()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5152()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5153()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5154()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5155()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5156()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5157()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5093()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5094()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5095()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5096()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5097()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5098()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5099()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5100()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5101()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5102()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
End Class

''' <summary>
''' Has the same stored values, DoDefaults order and shared handlers as the class above, plus
''' handlers that take only Me for the 4-axis strategies. CL403 here has an empty body, so this
''' class never calls PocketStrategy.
''' </summary>
Public Class espTechEDM_Talvevio123Pocket4x_586
    Inherits BaseTech

    Private Only1Pass As Boolean
    Private OperationType As Short
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6
    Private IsLandAndTaper As Boolean

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    Public Overrides Sub DoDefaults()
        OperationType = WireEDM.SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Call WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
        Call CL280()
        Call CL550()
    End Sub

    Public Sub CL549() 'Corner Blend 1=ON, 0=OFF
        Call WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5236()
        Call WireEDM.RetractFinalCut(Me, OperationType)
        Call WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub
    Public Sub CL5235()
        Call WireEDM.RetractBetweenCuts(Me, OperationType, True)
        Call WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub
    Public Sub CL5231()
        Call WireEDM.RetractLength(Me, OperationType)
        Call WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub
    Public Sub CL5232()
        Call WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    Public Sub CL5237() 'ExitMove
        Call WireEDM.ExitMove(Me, OperationType)
    End Sub
    Public Sub CL5238()
        Call WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub
    Public Sub CL5239()
        Call WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Follows the flow of the CL5001 above: Only1Pass is refreshed, while OperationType and
    ''' IsLandAndTaper keep their DoDefaults values.
    ''' </summary>
    Public Sub CL5001() 'Primary Strategy
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Call WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Call CL280()
        Call CL550()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
		
     Public Sub CL403()
	End Sub

    Public Sub CL5335() 'Internal Corner Rounding
        Call WireEDM.InternalCornerRounding(Me, OperationType)
        Call WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub
    Public Sub CL5336()
        Call WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

     Public Sub CL228()
		Call WireEDM.EntryMove(Me, OperationType)
	End Sub
     Public Sub CL227()
		Call WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
		Call WireEDM.EntryExitDistance(Me, OperationType)
	End Sub
     Public Sub CL226()
		Call WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
		Call WireEDM.EntryExitRadius(Me, OperationType)
	End Sub

    ''' <summary>
    ''' Uses the same rule as CL280 above: 5001 = 0 hides 280, 458, 460 and 531 together, whatever
    ''' 280 holds.
    ''' </summary>
    Public Sub CL280() 'Corner Core
        If CInt(Me.GetValue(5001)) = 0 Then
            Me.SetHiddenStatus(280, True)
            Me.SetHiddenStatus(458, True)
            Me.SetHiddenStatus(460, True)
            Me.SetHiddenStatus(531, True)
        Else
            Me.SetHiddenStatus(280, False)
            If Not CBool(Me.GetValue(280)) Then
                Me.SetHiddenStatus(458, True)
                Me.SetHiddenStatus(460, True)
                Me.SetHiddenStatus(531, True)
            Else
                Me.SetHiddenStatus(458, False)
                Me.SetHiddenStatus(460, False)
                Me.SetHiddenStatus(531, False)
            End If
        End If
    End Sub
    Public Sub CL550()
        If CInt(Me.GetValue(5001)) = 0 Then
            Me.SetHiddenStatus(550, True)
            Me.SetHiddenStatus(210, True)
            Me.SetHiddenStatus(224, True)
            Me.SetHiddenStatus(551, True)
        Else
            Me.SetHiddenStatus(550, False)
            If Not CBool(Me.GetValue(550)) Then
                Me.SetHiddenStatus(210, True)
                Me.SetHiddenStatus(224, True)
                Me.SetHiddenStatus(551, True)
            Else
                Me.SetHiddenStatus(210, False)
                Me.SetHiddenStatus(224, False)
                Me.SetHiddenStatus(551, False)
            End If
        End If
    End Sub

    #Region "Error Checking"

    Public Sub CL217()
        Call WireEDMErrorChecking.CheckForZeroValue(Me, 217)
    End Sub
    Public Sub CL185()
        Call WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL179()
        Call WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
     Public Sub CL297()
		Call WireEDMErrorChecking.PlanesValidation(Me, OperationType)
	End Sub
    Public Sub CL178()
        Call WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL184()
        Call WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL182()
        Call WireEDMErrorChecking.CheckForZeroValue(Me, 182)
    End Sub

    Public Sub CL458() 
		Call WireEDM.UpdateSRegisterTalvevio123(Me, 458)
	End Sub
    Public Sub CL210()
        Call WireEDM.UpdateSRegisterTalvevio123(Me, 210)
    End Sub
    ''' <summary>
    ''' 5337, 5338 and 5341 pass only Me, not OperationType or Only1Pass, so these calls do not
    ''' depend on DoDefaults having run.
    ''' </summary>
    Public Sub CL5337() 'Pocket 4Axis Core Strategy
        Call WireEDM.Pocket4axisCoreStrategy(Me)
    End Sub
    Public Sub CL5338() 'Pocket 4Axis Slug Strategy
        Call WireEDM.Pocket4axisSlugStrategy(Me)
    End Sub
     Public Sub CL5341()
		Call WireEDM.Pocket4axisClearanceStrategy(Me)
	End Sub

    #End Region

    Public Sub CL5148()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5149()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5150()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5151()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5152()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5153()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5154()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5155()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5156()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5157()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5093()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5094()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5095()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5096()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5097()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5098()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5099()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5100()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5101()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5102()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    ''' <summary>
    ''' Passes only Me to ShowHidePocket4axisAdvancedStrategy, so it does not use the values stored
    ''' by DoDefaults.
    ''' </summary>
    Public Sub CL5460() 'Advanced Strategy
        Call WireEDM.ShowHidePocket4axisAdvancedStrategy(Me)
    End Sub

End Class
