' Sets up and maintains the parameters of a turn-while-burn page. DoDefaults works out and caches
' the operation type, the land-and-taper flag and the single-pass flag, then passes all three to
' Initialization. The CL handlers forward the cached type to shared setter and check helpers,
' usually a setter followed by a validation of the same or a paired parameter number. CL3418 and
' CL3254 pass Me to TWB orientation helpers. OperationType is written only in DoDefaults, so
' handlers see 0, the Contour2Axis value, until it has run.
#Region " Imports "


Imports ESPRIT.Constants
Imports ESPRIT.Esprit
Imports BRIVORIO.Brasalio.WireEDM
Imports BRIVORIO.Brasalio.BaseTech
Imports BRIVORIO.Brasalio.WireEDMErrorChecking
Imports ValvaFen

#End Region

Public Class espTechEDM_FanucTurnWhileBurn_575
      Inherits BaseTech


#Region " Class Global Variables "

      ''' <summary>
      ''' Refreshed only in DoDefaults and CL5001. CL594 passes whatever value is stored at the
      ''' time.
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
      ''' Assigned only in DoDefaults, so it is False for every type except Contour2Axis and does
      ''' not change afterwards within this class.
      ''' </summary>
      Private IsLandAndTaper As Boolean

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
            ''' The order is required because each cached value is an input to the next call. For
            ''' example, a type of 4 (TurnWhileBurn) forces IsLandAndTaper to False, and
            ''' SetOnly1Pass then receives 4 and False.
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

            End Sub

            ''' <summary>
            ''' Uses the turn-while-burn contour type helper and passes the cached Only1Pass without
            ''' refreshing it.
            ''' </summary>
            Public Sub CL594()

                '** Set Contour Type

                ContourTypeChangeTurnWhileBurn(Me, OperationType, Only1Pass)

            End Sub

            ''' <summary>
            ''' The final-cut retract is paired with a zero check on 5232, and CL5235 pairs
            ''' retract-between-cuts with a zero check on 5231.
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
            ''' Sets the retract length and then validates 5231 itself. CL5232 runs only the
            ''' validation, on 5232.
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

            Public Sub CL5239()

                CheckForExitError(Me, OperationType)

            End Sub

            ''' <summary>
            ''' Only1Pass is refreshed before PrimaryStrategyChange so the helper receives the
            ''' current pass mode.
            ''' </summary>
            Public Sub CL5001()

                '** Set Only 1 Pass / Multi Pass

                Me.Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)

                PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)

            End Sub
                
            ''' <summary>
            ''' Sets the internal corner rounding, then checks the result.
            ''' </summary>
            Public Sub CL5335()

                '** InternalCornerRounding

                InternalCornerRounding(Me, OperationType)

                CheckForInternalCornerRounding(Me)

            End Sub

            Public Sub CL228()

                '** Set Entry Move

                EntryMove(Me, OperationType)

            End Sub

            ''' <summary>
            ''' Runs the entry check before the entry/exit radius helper.
            ''' </summary>
            Public Sub CL226()

                '** Verify Entry / Exit Radius

                CheckForEntryError(Me, OperationType)

                EntryExitRadius(Me, OperationType)

            End Sub

            ''' <summary>
            ''' CL185, CL179, CL297 and CL184 each run only PlanesValidation with the cached type.
            ''' </summary>
            Public Sub CL185()

                '** Check Planes

                PlanesValidation(Me, OperationType)

            End Sub

            Public Sub CL179()

                '** Check Planes

                PlanesValidation(Me, OperationType)

            End Sub

            Public Sub CL297()

                '** Check Planes

                PlanesValidation(Me, OperationType)

            End Sub

            Public Sub CL184()

                '** Check Planes

                PlanesValidation(Me, OperationType)

            End Sub

            ''' <summary>
            ''' Applies the same zero check used for 5231 and 5232, here to the value of 182.
            ''' </summary>
            Public Sub CL182()

                '** Verify Taper Angle

                CheckForZeroValue(Me, 182)

            End Sub

            ''' <summary>
            ''' CL3418 and CL3254 pass only Me to their orientation helpers, without any cached
            ''' state.
            ''' </summary>
            Public Sub CL3418()

                TWBOrientationProfilesSynchronization(Me)

            End Sub
            Public Sub CL3254()

                TWBOrientationAngleLimitation(Me)

            End Sub


            Public Sub CL5344()

                FeatureExtension(Me)

            End Sub

#End Region

End Class
