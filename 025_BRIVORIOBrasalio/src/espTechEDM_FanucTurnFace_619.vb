' Drives the parameter rules of a turn-face technology page built on BaseTech. DoDefaults works
' out three values once and caches them in fields: the operation type, the land-and-taper flag and
' the single-pass flag. Every CL handler then passes those cached values, together with Me, to
' shared setter and check helpers. A handler usually runs a setter and then a check on the same
' parameter number or a paired one. OperationType is assigned only in DoDefaults, so the handlers
' depend on it having run; until then the field is 0, which is the Contour2Axis value. Some
' handlers refresh Only1Pass before passing it on, while others pass the value already stored.
#Region " Imports "


Imports ESPRIT.Constants
Imports ESPRIT.Esprit
Imports BRIVORIO.Brasalio.WireEDM
Imports BRIVORIO.Brasalio.BaseTech
Imports BRIVORIO.Brasalio.WireEDMErrorChecking
Imports ValvaFen

#End Region

Public Class espTechEDM_FanucTurnFace_619
      Inherits BaseTech


#Region " Class Global Variables "

      ''' <summary>
      ''' Cached result of SetOnly1Pass, which takes OperationType and IsLandAndTaper. It is
      ''' refreshed only in DoDefaults, CL5224, CL5001, CL5401 and CL5402; every other handler
      ''' passes the last stored value.
      ''' </summary>
      Private Only1Pass     As Boolean

      ''' <summary>
      ''' Assigned once in DoDefaults from SetOperationType and then handed unchanged to every
      ''' helper. A Short field starts at 0, so it reads as Contour2Axis until DoDefaults runs.
      ''' </summary>
      Private OperationType As Short  ' Operation Type
                                      '   0 = Cotour2D
                                      '   1 = Contour4D
                                      '   2 = Pocket2D
                                      '   3 = Pocket4D
                                      '   4 = TurnWhileBurn 
                                      '   5= TurnContour
                                      '   6= TurnFace
      Private Const Contour2Axis  As Short = 0
      Private Const Contour4Axis  As Short = 1
      Private Const Pocket2Axis   As Short = 2
      Private Const Pocket4Axis   As Short = 3
      Private Const TurnWhileBurn As Short = 4
      Private Const TurnContour   As Short = 5
      Private Const TurnFace      As Short = 6

      ''' <summary>
      ''' Written only in DoDefaults in this class, so it stays False for every operation type other
      ''' than Contour2Axis.
      ''' </summary>
      Private IsLandAndTaper As Boolean

#End Region

#Region " User Defined Functions "

      '*******************************************************************************
#End Region

#Region " Esprit Defined Functions "


            ''' <summary>
            ''' This override and the next two are empty and do not call MyBase, so these hooks add
            ''' no behaviour for this page.
            ''' </summary>
            Public Overrides Sub DoBeforeProcessOperationRules()

            End Sub

            Public Overrides Sub DoBeforeRebuild()

            End Sub

            Public Overrides Sub DoAfterRebuild()

            End Sub

            ''' <summary>
            ''' Each step feeds the next, so the order must stay as it is. If SetOperationType
            ''' returns 0 (Contour2Axis), SetIsLandAndTaper decides the flag; any other type forces
            ''' False. Both values then choose Only1Pass, and Initialization receives all three.
            ''' </summary>
            Public Overrides Sub DoDefaults()

                '** Set Operation Type

                Me.OperationType = SetOperationType(Me)

                If OperationType = Contour2Axis Then
                  Me.IsLandAndTaper = SetIsLandAndTaper(Me)
                Else
                  Me.IsLandAndTaper = False
                End If

                '** Set Only 1 Pass / Multi Pass

                Me.Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)

                '** Initialization

                Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

                ' Runs after Initialization, so the hidden state of 5273 matches whatever value
                ' 237 holds once the defaults are in place.
                CL237()
                
            End Sub

            ''' <summary>
            ''' Passes the cached Only1Pass without refreshing it, then runs the same OffsetChanged
            ''' update as the offset handlers further down.
            ''' </summary>
            Public Sub CL549()

                '** Do corner blend
            
                OffsetCornerBlend(Me, OperationType, Only1Pass)

                '** Set  CleanupPass  radio button UNSELECTED (UnViolentClear function)

            
                OffsetChanged(Me, OperationType)

            End Sub

            ''' <summary>
            ''' CL297, CL179, CL178, CL185 and CL184 each run only PlanesValidation with the cached
            ''' type.
            ''' </summary>
            Public Sub CL297()

                '** Check Planes
            
                PlanesValidation(Me, OperationType)

            End Sub

            Public Sub CL5227()

                '** Set / Verify Secondary Stop

                SecondaryStop(Me, OperationType)

            End Sub

            ''' <summary>
            ''' Calls CL5245 after the contour type change, so the cutoff strategy and its distance
            ''' check are worked out again.
            ''' </summary>
            Public Sub CL594()

                '** Set Contour Type

                ContourTypeChange(Me, OperationType, Only1Pass)

                CL5245()

            End Sub

            ''' <summary>
            ''' Order: the skim cutoff is set first, then CL5245 redoes the cutoff strategy, then
            ''' the pass mode is refreshed before the retract-between-cuts visibility is decided.
            ''' </summary>
            Public Sub CL5224()

                '** Set Skim Cutoff

                SkimCutOff(Me, OperationType)

                CL5245()

                ' Refreshed here so that ShowHideRetractBetweenCuts receives the current pass mode
                ' rather than the value cached earlier.
                Me.Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)

                '** Show / Hide Retract Between Cuts

                ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)

            End Sub

            ''' <summary>
            ''' Pairs the final-cut retract with a zero check on 5232. CL5235 pairs
            ''' retract-between-cuts with a zero check on 5231 in the same way.
            ''' </summary>
            Public Sub CL5236()

                '** Set Retract Final Cut

                RetractFinalCut(Me, OperationType)

                '** Verify WRC Earlier
            
                CheckForZeroValue(Me, 5232)

            End Sub

            Public Sub CL5235()

                RetractBetweenCuts(Me, OperationType, True)

                '** Verify WRC 
            
                CheckForZeroValue(Me, 5231)

            End Sub

            ''' <summary>
            ''' Sets the retract length and then validates its own parameter, 5231. CL5232 runs only
            ''' the validation, on 5232.
            ''' </summary>
            Public Sub CL5231()

                RetractLength(Me, OperationType)

            
                CheckRetractLengthValidity(Me, 5231, OperationType)

            End Sub

            Public Sub CL5232()
            
                CheckRetractLengthValidity(Me, 5232, OperationType)

            End Sub

            Public Sub CL5237()

                '** Set Exit Move

                ExitMove(Me, OperationType)

            End Sub

            ''' <summary>
            ''' CL5238 and CL5239 run the same exit check, so a change to either value revalidates
            ''' the exit move.
            ''' </summary>
            Public Sub CL5238()
            
                CheckForExitError(Me, OperationType)

            End Sub

            Public Sub CL5239()
            
                CheckForExitError(Me, OperationType)

            End Sub

            ''' <summary>
            ''' Also called from CL594 and CL5224. IsLandAndTaper comes from the cache, so it is
            ''' False unless the type is Contour2Axis.
            ''' </summary>
            Public Sub CL5245()

                '** CutOff Strategy change

            
                SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
            
                CheckForCutOffDistance(Me)

            End Sub

            ''' <summary>
            ''' Runs the secondary-stop helper that CL5227 uses, then the cutoff-distance check that
            ''' CL5245 and CL5223 also end with.
            ''' </summary>
            Public Sub CL90()

                SecondaryStop(Me, OperationType)
            
                CheckForCutOffDistance(Me)
            
            End Sub
            Public Sub CL5223()
            
                CheckForCutOffDistance(Me)

            End Sub
            ''' <summary>
            ''' Only1Pass is refreshed first because PrimaryStrategyChange receives it;
            ''' OffsetChanged runs last, after the strategy update.
            ''' </summary>
            Public Sub CL5001()

                '** Set Only 1 Pass / Multi Pass

                Me.Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)

                PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)

            
                OffsetChanged(Me, OperationType)

            End Sub
            ''' <summary>
            ''' Sets the internal corner rounding and then checks it. CL5336 runs the check alone.
            ''' </summary>
            Public Sub CL5335()

                '** InternalCornerRounding

                InternalCornerRounding(Me, OperationType)
                
                CheckForInternalCornerRounding(Me)


            End Sub

            Public Sub CL5336()

                CheckForInternalCornerRounding(Me)

            End Sub
            Public Sub CL179()

                '** Check Planes
            
                PlanesValidation(Me, OperationType)

            End Sub

            Public Sub CL178()

                '** Check Planes
            
                PlanesValidation(Me, OperationType)

            End Sub

            Public Sub CL185()
        
                '** Check Planes
            
                PlanesValidation(Me, OperationType)

            End Sub


            Public Sub CL184()

                '** Check Planes
            
                PlanesValidation(Me, OperationType)

            End Sub
            Public Sub CL228()

                '** Set Entry Move

                EntryMove(Me, OperationType)
            
            End Sub

            ''' <summary>
            ''' CL227 and CL226 both run CheckForEntryError first and then their own helper: the
            ''' distance helper for 227 and the radius helper for 226.
            ''' </summary>
            Public Sub CL227()
            
                '** Verify Entry / Exit Radius
            
                CheckForEntryError(Me, OperationType)

                EntryExitDistance(Me, OperationType)
            
            End Sub

            Public Sub CL226()
            
                '** Verify Entry / Exit Radius
            
                CheckForEntryError(Me, OperationType)

                EntryExitRadius(Me, OperationType)
            
            End Sub


            ''' <summary>
            ''' showHide is an Integer compared against False, which converts to 0. A value of 0 in
            ''' 237 therefore hides 5273, and any nonzero value, such as 1 or -1, shows it.
            ''' </summary>
            Public Sub CL237()   '**12/09/2010

                Dim showHide As Integer

                showHide = GetValue(237)

                If showHide = False Then
                    SetHiddenStatus(5273, True)
                Else
                    SetHiddenStatus(5273, False)
                End If
            End Sub
            ''' <summary>
            ''' CL5401 and CL5402 each run a turn-face helper that takes only Me. They then refresh
            ''' Only1Pass and pass the new value to AllCutInOneDirection.
            ''' </summary>
            Public Sub CL5401()

                TurnFaceGetNumberOfOperation(Me)

                Me.Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)

                AllCutInOneDirection(Me, OperationType, Only1Pass)

            End Sub
            Public Sub CL5402()

                TurnFaceGetIndexAngle(Me)

                Me.Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)

                AllCutInOneDirection(Me, OperationType, Only1Pass)
            End Sub

            ''' <summary>
            ''' This handler, the rest of CL5149 to CL5157, and CL5093 to CL5102 all do nothing but
            ''' OffsetChanged with the cached type. A change to any of these twenty values reruns
            ''' the same offset update.
            ''' </summary>
            Public Sub CL5148()

                OffsetChanged(Me, OperationType)

            End Sub

            Public Sub CL5149()

                OffsetChanged(Me, OperationType)

            End Sub

            Public Sub CL5150()

                OffsetChanged(Me, OperationType)

            End Sub

            Public Sub CL5151()

                OffsetChanged(Me, OperationType)

            End Sub

            Public Sub CL5152()

                OffsetChanged(Me, OperationType)

            End Sub

            Public Sub CL5153()

                OffsetChanged(Me, OperationType)

            End Sub

            Public Sub CL5154()

                OffsetChanged(Me, OperationType)

            End Sub

            Public Sub CL5155()

                OffsetChanged(Me, OperationType)

            End Sub

            Public Sub CL5156()

                OffsetChanged(Me, OperationType)

            End Sub

            Public Sub CL5157()

                OffsetChanged(Me, OperationType)

            End Sub

            Public Sub CL5093()

                OffsetChanged(Me, OperationType)

            End Sub

            Public Sub CL5094()

                OffsetChanged(Me, OperationType)

            End Sub

            Public Sub CL5095()

                OffsetChanged(Me, OperationType)

            End Sub

            Public Sub CL5096()

                OffsetChanged(Me, OperationType)

            End Sub

            Public Sub CL5097()

                OffsetChanged(Me, OperationType)

            End Sub

            Public Sub CL5098()

                OffsetChanged(Me, OperationType)

            End Sub

            Public Sub CL5099()

                OffsetChanged(Me, OperationType)

            End Sub

            Public Sub CL5100()

                OffsetChanged(Me, OperationType)

            End Sub

            Public Sub CL5101()

                OffsetChanged(Me, OperationType)

            End Sub

            Public Sub CL5102()

                OffsetChanged(Me, OperationType)

            End Sub

            ''' <summary>
            ''' Passes only Me and no cached state.
            ''' </summary>
            Public Sub CL5344()

                FeatureExtension(Me)

            End Sub

#End Region

End Class
