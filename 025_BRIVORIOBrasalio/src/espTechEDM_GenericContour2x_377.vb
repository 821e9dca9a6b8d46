' Drives the parameter rules of a generic two-axis contour page. DoDefaults works out and caches
' the operation type, the land-and-taper flag and the single-pass flag, and runs Initialization.
' It then either fills the CUT20 technology list or hides parameters 601 and 602. The plane
' handlers re-derive IsLandAndTaper and then Only1Pass, in that order, and several handlers finish
' by rerunning CL5245 for the cutoff settings and OffsetChanged. A CUT20 choice in 601 or 602
' imports data and then reruns the land (CL5001) or primary (CL5011) strategy handler.
' OperationType is set only by DoDefaults and reads 0, Contour2Axis, before that.
#Region " Imports "


Imports ESPRIT.Constants
Imports ESPRIT.Esprit
Imports BRIVORIO.Brasalio.WireEDM
Imports BRIVORIO.Brasalio.BaseTech
Imports BRIVORIO.Brasalio.WireEDMErrorChecking
Imports ValvaFen

#End Region

Public Class espTechEDM_GenericContour2x_377
      Inherits BaseTech


#Region " Class Global Variables "


      ''' <summary>
      ''' Refreshed in DoDefaults, CL297, CL179, CL178, CL5224, CL5242, CL5243, CL5001 and CL5011.
      ''' Every other handler passes the stored value.
      ''' </summary>
      Private Only1Pass     As Boolean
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
      ''' DoDefaults forces this to False unless the type is Contour2Axis. CL297, CL179 and CL178,
      ''' however, reassign it from SetIsLandAndTaper without that type test.
      ''' </summary>
      Private IsLandAndTaper As Boolean

      Private Const ClosedFeature  As Short = 1  ' If Take CUT20 Data From Feature, set 
      Private Const OpenFeature    As Short = 2  ' auto selections from feature 

#End Region

#Region " User Defined Functions "

      '*******************************************************************************
#End Region

#Region " Esprit Defined Functions "


            ''' <summary>
            ''' These three overrides are empty and do not call MyBase, so they add nothing to these
            ''' hooks.
            ''' </summary>
            Public Overrides Sub DoBeforeProcessOperationRules()

            End Sub

            Public Overrides Sub DoBeforeRebuild()

            End Sub

            Public Overrides Sub DoAfterRebuild()

            End Sub

            ''' <summary>
            ''' Each cached value is an input to the next call. For a Contour2Axis type (0),
            ''' SetIsLandAndTaper decides the flag; any other type forces False. Only1Pass follows
            ''' from both, and Initialization receives all three before the CUT20 branch runs.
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

                ' CheckIfCUT20 decides between filling the CUT20 technology list and hiding both
                ' 601 and 602, which are the parameters that CL601 and CL602 read.
                If CheckIfCUT20(Me) Then

                    SetTechnologyFileListCUT20(Me)

                Else

                    SetHiddenStatus(601, True)
                    SetHiddenStatus(602, True)
                End If

            End Sub

            ''' <summary>
            ''' Passes the cached Only1Pass without refreshing it, then runs the same offset update
            ''' as the offset handlers.
            ''' </summary>
            Public Sub CL549()

                '** Do corner blend
            
                OffsetCornerBlend(Me, OperationType, Only1Pass)

                '** Set  CleanupPass  radio button UNSELECTED (UnViolentClear function)

                OffsetChanged(Me, OperationType)

            End Sub

            ''' <summary>
            ''' CL297, CL179 and CL178 share this sequence. First the flag is re-derived, then
            ''' PlaneChange runs with the new flag and the old pass mode. Next the pass mode is
            ''' refreshed and used for the cut direction, and finally CL5245 runs.
            ''' </summary>
            Public Sub CL297()

                Me.IsLandAndTaper = SetIsLandAndTaper(Me)

                PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)

                ' Recomputed after IsLandAndTaper changes because SetOnly1Pass takes that flag as
                ' an input.
                Me.Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)

                AllCutInOneDirection(Me, OperationType, Only1Pass)

                ' Runs last so the cutoff strategy uses the freshly derived IsLandAndTaper.
                CL5245()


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
            ''' Order: the skim cutoff is set, CL5245 redoes the cutoff strategy, and then the pass
            ''' mode is refreshed before the retract-between-cuts visibility is decided.
            ''' </summary>
            Public Sub CL5224()

                '** Set Skim Cutoff

                SkimCutOff(Me, OperationType)

                CL5245()

                Me.Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)

                '** Show / Hide Retract Between Cuts

                ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)

            End Sub

            ''' <summary>
            ''' CL5243 and CL5242 run the same four steps: refresh the pass mode, then update the
            ''' cut direction, the retract visibility and the offsets using that fresh value.
            ''' </summary>
            Public Sub CL5243()

                Me.Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)

                AllCutInOneDirection(Me, OperationType, Only1Pass)

                ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)

                OffsetChanged(Me, OperationType)

            End Sub

            Public Sub CL5242()

                Me.Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)

                AllCutInOneDirection(Me, OperationType, Only1Pass)

                ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)

                OffsetChanged(Me, OperationType)

            End Sub

            ''' <summary>
            ''' Validates 5232 after setting the final-cut retract. CL5235 does the same for 5231
            ''' after the between-cuts retract.
            ''' </summary>
            Public Sub CL5236()

                '** Set Retract Final Cut

                RetractFinalCut(Me, OperationType)

                CheckRetractLengthValidity(Me, 5232, OperationType)


            End Sub

            Public Sub CL5235()

                RetractBetweenCuts(Me, OperationType, True)

                CheckRetractLengthValidity(Me, 5231, OperationType)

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
            ''' Passes only Me to DataFromFeature.
            ''' </summary>
            Public Sub CL5244()

                DataFromFeature(Me)

            End Sub


            ''' <summary>
            ''' Called from CL297, CL179, CL178, CL594, CL5224, CL5001 and CL5011, so the cutoff
            ''' strategy and the distance check are redone after any of those changes.
            ''' </summary>
            Public Sub CL5245()

                '** CutOff Strategy change


                SetCutoffStrategy(Me, OperationType, IsLandAndTaper)

                CheckForCutOffDistance(Me)

            End Sub

            Public Sub CL90()

                SecondaryStop(Me, OperationType)

                CheckForCutOffDistance(Me)

            End Sub
            Public Sub CL5223()

                CheckForCutOffDistance(Me)

            End Sub
            ''' <summary>
            ''' Land-strategy counterpart of CL5011. Both refresh the pass mode, run their strategy
            ''' helper, redo the cutoff via CL5245 and then update the offsets. CL601 ends by
            ''' calling this handler.
            ''' </summary>
            Public Sub CL5001()
                Me.Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)

                LandStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)

                CL5245()

                OffsetChanged(Me, OperationType)

            End Sub
            ''' <summary>
            ''' Primary-strategy handler, called at the end of CL602 after a CUT20 import.
            ''' </summary>
            Public Sub CL5011()

                Me.Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)

                PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)

                CL5245()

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

            ''' <summary>
            ''' Same refresh sequence as CL297: flag, plane change, pass mode, cut direction,
            ''' cutoff.
            ''' </summary>
            Public Sub CL179()

                Me.IsLandAndTaper = SetIsLandAndTaper(Me)

                PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)

                Me.Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)

                AllCutInOneDirection(Me, OperationType, Only1Pass)

                CL5245()

            End Sub

            ''' <summary>
            ''' Same refresh sequence as CL297.
            ''' </summary>
            Public Sub CL178()

                Me.IsLandAndTaper = SetIsLandAndTaper(Me)

                PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)

                Me.Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)

                AllCutInOneDirection(Me, OperationType, Only1Pass)

                CL5245()

            End Sub

            ''' <summary>
            ''' CL185 and CL184 rerun PlaneChange with the cached flags only. They refresh neither
            ''' the flags nor the cutoff settings.
            ''' </summary>
            Public Sub CL185()

                PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)

            End Sub

            Public Sub CL184()

                PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)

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
            ''' Reads 602 as a String and passes it, along with its own number, to
            ''' ImportDataFromCUT20Tec. CL5011 then reruns the primary strategy, cutoff and offset
            ''' updates.
            ''' </summary>
            Public Sub CL602()

                Dim STR2 As String

                STR2 = GetValue(602)

                ImportDataFromCUT20Tec(Me, STR2, 602)

                CL5011()

            End Sub

            ''' <summary>
            ''' Same pattern for 601, except that it ends with the land-strategy handler CL5001.
            ''' </summary>
            Public Sub CL601()

                Dim STR1 As String

                STR1 = GetValue(601)

                ImportDataFromCUT20Tec(Me, STR1, 601)

                CL5001()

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
