Imports BRIVORIO.Brasalio.ModuleStartup
Imports EspritConstants
Imports System.Math
Imports ValvaFen
Imports EspritGeometry

Partial Public Class WireEDM

#Region "Primary Strategy Callbacks for Pocketing Wire EDM Technology"
    ''' <summary>
    ''' Only1Pass reaches the look-ahead, corner blend, entry rotation and cut-direction steps. The
    ''' other pocket steps depend only on BaseTech and the operation type.
    ''' </summary>
    Public Shared Sub PrimaryStrategyChangePocket(ByRef BaseTech As BaseTech, OperationType As Int16, Only1Pass As Boolean)
        PocketEntryExitStrategy(BaseTech, OperationType)
        InternalCornerRounding(BaseTech, OperationType)
        PocketOffsetType(BaseTech)
        PocketClearance(BaseTech)
        PocketLookAhead(BaseTech, Only1Pass, OperationType)
        OffsetCornerBlend(BaseTech, OperationType, Only1Pass)
        RotateEntryPoint(BaseTech, OperationType, Only1Pass)
        AllCutInOneDirection(BaseTech, OperationType, Only1Pass)
    End Sub

    Public Shared Sub OffsetCornerBlend(ByRef BaseTech As BaseTech, OperationType As Int16, Only1Pass As Boolean)
        ' Operation types outside 0 to 6 change nothing.
        If OperationType = Pocket2Axis OrElse OperationType = Pocket4Axis Then 'if Pocketing roughing or pocketing finishing
            OffsetCornerBlendPocket(BaseTech, Only1Pass)
        End If

        If OperationType = Contour2Axis OrElse OperationType = Contour4Axis OrElse OperationType = TurnWhileBurn OrElse OperationType = TurnContour OrElse OperationType = TurnFace Then 'if contouring or taper or contouring simple or land and taper or taper turning
            OffsetCornerBlendContour(BaseTech)
        End If
    End Sub

    Public Shared Sub OffsetCornerBlendPocket(ByRef BaseTech As BaseTech, Only1Pass As Boolean)
        ' All four tests are evaluated (Or does not short-circuit). CInt rounds before the zero
        ' test, so a depth of 0.4 counts as 0 and hides the parameter, while 0.6 rounds to 1 and
        ' does not.
        If Only1Pass Or CInt(BaseTech.GetValue(espParameter.espMaxDepthOfCutFinal)) = 0 Or CInt(BaseTech.GetValue(espParameter.espFinishStartDepth)) = 0 Or CInt(BaseTech.GetValue(espParameter.espWireEDMPocketMaterialRemoval)) = 2 Then
            ' The technology type decides which of the two parameters is toggled. The other one is
            ' not touched here.
            If BaseTech.Technology.TechnologyType = 525 Or BaseTech.Technology.TechnologyType = 361 Or BaseTech.Technology.TechnologyType = 471 Or BaseTech.Technology.TechnologyType = 376 Or BaseTech.Technology.TechnologyType = 321 Then
                BaseTech.SetHiddenStatus(espParameter.espEdmOffsetCornerBlend, True)
            Else
                BaseTech.SetHiddenStatus(espParameter.espWireEDMOffsetRule, True)
            End If
        Else
            If BaseTech.Technology.TechnologyType = 525 Or BaseTech.Technology.TechnologyType = 361 Or BaseTech.Technology.TechnologyType = 471 Or BaseTech.Technology.TechnologyType = 376 Or BaseTech.Technology.TechnologyType = 321 Then
                BaseTech.SetHiddenStatus(espParameter.espEdmOffsetCornerBlend, False)
            Else
                BaseTech.SetHiddenStatus(espParameter.espWireEDMOffsetRule, False)
            End If
        End If
    End Sub

    Public Shared Sub OffsetCornerBlendContour(ByRef BaseTech As BaseTech)
        ' Contours depend only on the finish start depth. CInt rounding applies as in the pocket
        ' version: 0.5 rounds to 0, 1.5 rounds to 2.
        If CInt(BaseTech.GetValue(espParameter.espFinishStartDepth)) = 0 Then
            If BaseTech.Technology.TechnologyType = 526 Or BaseTech.Technology.TechnologyType = 363 Then
                BaseTech.SetHiddenStatus(espParameter.espEdmOffsetCornerBlend, True)
            Else
                BaseTech.SetHiddenStatus(espParameter.espWireEDMOffsetRule, True)
            End If
        Else
            If BaseTech.Technology.TechnologyType = 526 Or BaseTech.Technology.TechnologyType = 363 Then
                BaseTech.SetHiddenStatus(espParameter.espEdmOffsetCornerBlend, False)
            Else
                BaseTech.SetHiddenStatus(espParameter.espWireEDMOffsetRule, False)
            End If
        End If
    End Sub
#End Region

#Region "Subtechnology Callbacks for Wire EDM Technology"

    ''' <summary>
    ''' This callback sets all the parameters associated with the Cut Off Strategy (RAPS, SAPS, e.t.c.)
    ''' </summary>
    ''' <param name="BaseTech">Reference to the current baseTechnology object</param>
    ''' <param name="OperationType">The registration for the operation type the current wire EDM subtechnology (roughing, finishing, e.t.c.)</param>
    ''' <param name="IsLandAndTaper">Flag used to indicate whether the land and taper is active or not</param>
    ''' <remarks>This callback is used in 2 axis and 4 axis Wire EDM technologies</remarks>
    Public Shared Sub CutOffStrategy(ByRef BaseTech As BaseTech, OperationType As Int16, IsLandAndTaper As Boolean)
        ' Only operation types 0 and 1 are handled. Any other type leaves the cut off strategy as
        ' it is.
        Select Case OperationType
            Case Contour2Axis
                CutOffStrategy2axis(BaseTech, IsLandAndTaper)
            Case Contour4Axis
                CutOffStrategy4axis(BaseTech)
        End Select
    End Sub

    ''' <summary>
    ''' This call back sets all parameters associated with the cut off strategy parameter in 2 axis Wire EDM technologies
    ''' </summary>
    ''' <param name="BaseTech">Reference to the current baseTechnology object</param>
    ''' <param name="IsLandAndTaper">Flag used to indicate whether the land and taper is active or not</param>
    ''' <remarks>The cut off strategy can take the following values
    ''' 1) (0)PAPS (Primary After Secondary) -- (applicable to both Primary Cuts and Land Cuts)
    ''' 2) (1)SAPS (Secondary After Primary) -- (applicable to both Primary Cuts and Land Cuts)
    ''' 3) (2)AEAC (As Each Are Completed)   -- (applicable to Land Cuts ONLY)
    ''' 4) (3)NSAS (No Secondary After Secondary)—(applicable to both Primary Cuts and Land Cuts)
    ''' </remarks>
    Public Shared Sub CutOffStrategy2axis(ByRef BaseTech As BaseTech, IsLandAndTaper As Boolean)
        ' Values from the remarks above: 0 PAPS, 1 SAPS, 2 AEAC, 3 NSAS. Cutting mode 1 is the
        ' only mode that offers 0. Contour strategy 2 equal to 1 drops 3. Value 2 is offered only
        ' when land cuts exist.
        If IsLandAndTaper Then 'In the case of land and taper
            If ThereArePrimaryCuts(BaseTech) And ThereAreLandCuts(BaseTech) Then
                If CInt(BaseTech.GetValue(espParameter.espCuttingMode)) = 1 Then
                    BaseTech.SetHiddenStatus(espParameter.espWireEDMCutOffStrategy, False)
                    If CInt(BaseTech.GetValue(espParameter.espEdmContourStrategy2)) = 1 Then
                        BaseTech.SetEnumeration(espParameter.espWireEDMCutOffStrategy, New Integer() {0, 1, 2})
                    Else
                        BaseTech.SetEnumeration(espParameter.espWireEDMCutOffStrategy, New Integer() {0, 1, 2, 3})
                    End If
                Else
                    BaseTech.SetHiddenStatus(espParameter.espWireEDMCutOffStrategy, False)
                    If CInt(BaseTech.GetValue(espParameter.espEdmContourStrategy2)) = 1 Then
                        BaseTech.SetEnumeration(espParameter.espWireEDMCutOffStrategy, New Integer() {1, 2})
                    Else
                        BaseTech.SetEnumeration(espParameter.espWireEDMCutOffStrategy, New Integer() {1, 2, 3})
                    End If
                End If
            ElseIf ThereArePrimaryCuts(BaseTech) Then
                If CInt(BaseTech.GetValue(espParameter.espCuttingMode)) = 1 Then
                    BaseTech.SetHiddenStatus(espParameter.espWireEDMCutOffStrategy, False)
                    BaseTech.SetEnumeration(espParameter.espWireEDMCutOffStrategy, New Integer() {0, 1})
                Else
                    If Not IsInitialization Then BaseTech.SetValue(espParameter.espWireEDMCutOffStrategy, 1)
                    BaseTech.SetHiddenStatus(espParameter.espWireEDMCutOffStrategy, True)
                End If
            Else
                If CInt(BaseTech.GetValue(espParameter.espCuttingMode)) = 1 Then
                    BaseTech.SetHiddenStatus(espParameter.espWireEDMCutOffStrategy, False)
                    BaseTech.SetEnumeration(espParameter.espWireEDMCutOffStrategy, New Integer() {0, 2})
                Else
                    If Not IsInitialization Then BaseTech.SetValue(espParameter.espWireEDMCutOffStrategy, 2)
                    BaseTech.SetHiddenStatus(espParameter.espWireEDMCutOffStrategy, True)
                End If
            End If
        Else 'In the case of no land and taper
            If CInt(BaseTech.GetValue(espParameter.espCuttingMode)) = 1 Then
                BaseTech.SetHiddenStatus(espParameter.espWireEDMCutOffStrategy, False)
                BaseTech.SetEnumeration(espParameter.espWireEDMCutOffStrategy, New Integer() {0, 1})
            Else
                ' Outside land and taper, any cutting mode other than 1 fixes the strategy at 1.
                ' Unlike the land-and-taper branches, this also runs during initialization.
                BaseTech.SetValue(espParameter.espWireEDMCutOffStrategy, 1)
                BaseTech.SetHiddenStatus(espParameter.espWireEDMCutOffStrategy, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' This call back sets all parameters associated with the cut off strategy parameter in 4 axis Wire EDM technologies
    ''' </summary>
    ''' <param name="BaseTech">Reference to the current baseTechnology object</param>
    ''' <remarks>The cut off strategy can take the following values
    ''' 1) (4)ASR (After Skim Roughing) -- (applicable when Cutting Mode is set to Taper)
    ''' 2) (5)NSAS (No Secondary After Secondary) -- (applicable for any cutting mode)
    ''' </remarks>
    Public Shared Sub CutOffStrategy4axis(ByRef BaseTech As BaseTech)
        ' Cutting mode 3 only unhides the field. The enumeration and the current value are left as
        ' they are.
        If CInt(BaseTech.GetValue(espParameter.espCuttingMode)) = 3 Then
            BaseTech.SetHiddenStatus(espParameter.espWireEDMCutOffStrategy, False)
        Else
            ' Any cutting mode other than 3 forces the strategy to 1. This runs even during
            ' initialization.
            BaseTech.SetValue(espParameter.espWireEDMCutOffStrategy, 1)
            ' The value was set to 1 on the line above, so this test reads that value back rather
            ' than the user's earlier choice.
            If BaseTech.GetValue(espParameter.espWireEDMCutOffStrategy) Then
                BaseTech.SetHiddenStatus(espParameter.espWireEDMCutOffStrategy, True)
            Else
                BaseTech.SetHiddenStatus(espParameter.espWireEDMCutOffStrategy, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' This call back sets the Cut First Rough Cut Only parameter 
    ''' </summary>
    ''' <param name="BaseTech">Reference to the current baseTechnology object</param>
    ''' <param name="OperationType">The registration for the operation type the current wire EDM subtechnology (roughing, finishing, e.t.c.)</param>
    ''' <param name="IsLandAndTaper">Flag used to indicate whether the land and taper is active or not</param>
    ''' <remarks>This callback is used in 2 axis and 4 axis Wire EDM technologies</remarks>
    Public Shared Sub FirstRoughCutOn(ByRef BaseTech As BaseTech, OperationType As Int16, IsLandAndTaper As Boolean)
        ' The user chooses only for strategy 3, or for strategy 0 on a 2 axis land-and-taper
        ' operation. Every other case hides the field and fixes or keeps its value.
        If CInt(BaseTech.GetValue(espParameter.espWireEDMCutOffStrategy)) = 3 Or (CInt(BaseTech.GetValue(espParameter.espWireEDMCutOffStrategy)) = 0 And OperationType = Contour2Axis And IsLandAndTaper) Then
            ' Both offsets must differ from -1 for the choice to be shown.
            If CInt(BaseTech.GetValue(espParameter.espEdmPrimaryOffset)) <> -1 And CInt(BaseTech.GetValue(espParameter.espEdmSecondaryOffset)) <> -1 Then
                BaseTech.SetHiddenStatus(espParameter.espCutFirstRoughCutOnly, False)
            Else
                BaseTech.SetHiddenStatus(espParameter.espCutFirstRoughCutOnly, True)
                ' Only the primary offset differs from -1, so the value is fixed at 10. If both
                ' offsets are -1, the Else below fixes it at 11.
                If CInt(BaseTech.GetValue(espParameter.espEdmPrimaryOffset)) <> -1 Then
                    BaseTech.SetValue(espParameter.espCutFirstRoughCutOnly, 10) 'say yes to Secondary Cut only
                Else
                    BaseTech.SetValue(espParameter.espCutFirstRoughCutOnly, 11) 'say Yes to CutFirstRoughCut only
                End If
            End If
        Else
            ' Strategies 1 and 2 fix the value. Any other strategy reaching this branch keeps its
            ' current value, but the field is still hidden.
            Select Case CInt(BaseTech.GetValue(espParameter.espWireEDMCutOffStrategy))
                Case 1
                    BaseTech.SetValue(espParameter.espCutFirstRoughCutOnly, 11)
                Case 2
                    BaseTech.SetValue(espParameter.espCutFirstRoughCutOnly, 10)
            End Select
            BaseTech.SetHiddenStatus(espParameter.espCutFirstRoughCutOnly, True)

        End If
    End Sub

    ''' <summary>
    ''' This call back sets all parameters associated with the Primary stop parameter for 2 and 4 axis Wire EDM technologies
    ''' </summary>
    ''' <param name="BaseTech">Reference to the current baseTechnology object</param>
    ''' <param name="OperationType">The registration for the operation type the current wire EDM subtechnology (roughing, finishing, e.t.c.)</param>
    ''' <remarks>This callback delegates to 2 axis and a 4 axis primary stop callbacks depending of the input parameter OperationType</remarks>
    Public Shared Sub PrimaryStop(ByRef BaseTech As BaseTech, OperationType As Int16)
        ' Types other than 0, 1 and 6 leave the primary stop and stock to leave as they are.
        Select Case OperationType
            Case Contour2Axis
                PrimaryStop2axis(BaseTech)
            Case Contour4Axis
                PrimaryStop4axis(BaseTech)
            Case TurnFace
                PrimaryStopTurnFace(BaseTech)
        End Select
    End Sub

    ''' <summary>
    ''' This call back sets all parameters associated with the Primary stop parameter for 4 axis Wire EDM technologies
    ''' </summary>
    ''' <param name="BaseTech">Reference to the current baseTechnology object</param>
    Public Shared Sub PrimaryStop4axis(ByRef BaseTech As BaseTech)
        If CInt(BaseTech.GetValue(espParameter.espWireEDMCutOffStrategy)) = 0 Then
            BaseTech.SetHiddenStatus(espParameter.espPrimaryStop, True)
            BaseTech.SetHiddenStatus(espParameter.espStockToLeave, True)
        Else
            If CInt(BaseTech.GetValue(espParameter.espCuttingMode)) = 3 Then
                ' The enumeration is narrowed before the value is checked. A stored 0 is then
                ' moved to espStopModeGotoSecondaryLevel, so it never sits outside the new list.
                BaseTech.SetEnumeration(espParameter.espPrimaryStop, New Integer() {3, 4}) 'Stop and Continue or Optional Stop
                If CInt(BaseTech.GetValue(espParameter.espPrimaryStop)) = 0 Then
                    BaseTech.SetValue(espParameter.espPrimaryStop, espStopMode.espStopModeGotoSecondaryLevel)
                End If
            Else
                BaseTech.SetEnumeration(espParameter.espPrimaryStop, New Integer() {0, 3, 4})
            End If
            BaseTech.SetHiddenStatus(espParameter.espPrimaryStop, False)
            BaseTech.SetHiddenStatus(espParameter.espStockToLeave, False)
        End If
    End Sub

    ''' <summary>
    ''' This call back sets all parameters associated with the Primary stop parameter for 2 axis Wire EDM technologies
    ''' </summary>
    ''' <param name="BaseTech">Reference to the current baseTechnology object</param>
    Public Shared Sub PrimaryStop2axis(ByRef BaseTech As BaseTech)
        ' Strategy 0 hides both the primary stop and the stock to leave. SecondaryStop2axis then
        ' also hides the secondary stop because the strategy is 0.
        If CInt(BaseTech.GetValue(espParameter.espWireEDMCutOffStrategy)) = 0 Then
            BaseTech.SetHiddenStatus(espParameter.espPrimaryStop, True)
            BaseTech.SetHiddenStatus(espParameter.espStockToLeave, True)
        Else
            ' In 2 axis the stop-mode restriction depends on cutting mode 1. The 4 axis version
            ' uses cutting mode 3 for the same rule.
            If CInt(BaseTech.GetValue(espParameter.espCuttingMode)) = 1 Then
                BaseTech.SetEnumeration(espParameter.espPrimaryStop, New Integer() {3, 4}) 'Stop and Continue or Optional Stop
                If CInt(BaseTech.GetValue(espParameter.espPrimaryStop)) = 0 Then
                    BaseTech.SetValue(espParameter.espPrimaryStop, espStopMode.espStopModeGotoSecondaryLevel)
                End If
            Else
                BaseTech.SetEnumeration(espParameter.espPrimaryStop, New Integer() {0, 3, 4})
            End If
            BaseTech.SetHiddenStatus(espParameter.espPrimaryStop, False)
            BaseTech.SetHiddenStatus(espParameter.espStockToLeave, False)
        End If
    End Sub

    Public Shared Sub PrimaryStopTurnFace(ByRef Basetech As BaseTech)
        If CInt(Basetech.GetValue(espParameter.espWireEDMCutOffStrategy)) = 0 Then
            Basetech.SetHiddenStatus(espParameter.espPrimaryStop, True)
            Basetech.SetHiddenStatus(espParameter.espStockToLeave, True)
        Else
            ' Turn face always offers only {3, 4}, whatever the cutting mode.
            Basetech.SetEnumeration(espParameter.espPrimaryStop, New Integer() {3, 4}) 'Stop and Continue or Optional Stop
            Basetech.SetHiddenStatus(espParameter.espPrimaryStop, False)
            Basetech.SetHiddenStatus(espParameter.espStockToLeave, False)
        End If
    End Sub

    ''' <summary>
    ''' This call back sets all parameters associated with the Secondary Stop parameter for 2 axis Wire EDM technologies
    ''' </summary>
    ''' <param name="BaseTech">Reference to the current baseTechnology object</param>
    Public Shared Sub SubTechSecondaryStop(ByRef BaseTech As BaseTech)
        ' The cut off distance is visible only for a nonzero secondary stop. It is validated only
        ' when visible.
        If CInt(BaseTech.GetValue(espParameter.espSecondaryStop)) = 0 Then
            BaseTech.SetHiddenStatus(espParameter.espCutOffDistance, True)
        Else
            BaseTech.SetHiddenStatus(espParameter.espCutOffDistance, False)
            WireEDMErrorChecking.CheckForCutOffDistance(BaseTech)
        End If
    End Sub

    ''' <summary>
    ''' This call back sets all parameters associated with the Secondary Stop parameter for 2 axis Wire EDM technologies
    ''' </summary>
    ''' <param name="BaseTech">Reference to the current baseTechnology object</param>
    Public Shared Sub SecondaryStop(ByRef BaseTech As BaseTech, OperationType As Int16)
        Select Case OperationType
            Case Contour2Axis
                SecondaryStop2axis(BaseTech)
            ' Turn face (6) shares the 4 axis secondary stop rules. For the primary stop, however,
            ' it has its own PrimaryStopTurnFace.
            Case Contour4Axis, TurnFace '6 -> Wire EDM Turn Face
                SecondaryStop4axis(BaseTech)
        End Select
    End Sub

    ''' <summary>
    ''' This call back sets all parameters associated with the Secondary Stop parameter for 2 axis Wire EDM technologies
    ''' </summary>
    ''' <param name="BaseTech">Reference to the current baseTechnology object</param>
    Public Shared Sub SecondaryStop2axis(ByRef BaseTech As BaseTech)
        ' All three tests are evaluated because Or does not short-circuit. Stock to leave is
        ' compared exactly: 0.0 hides the secondary stop, but 0.0001 does not.
        If CDbl(BaseTech.GetValue(espParameter.espStockToLeave)) = 0 Or CInt(BaseTech.GetValue(espParameter.espWireEDMCutOffStrategy)) = 0 Or CInt(BaseTech.GetValue(espParameter.espCuttingMode)) = 1 Then
            BaseTech.SetHiddenStatus(espParameter.espSecondaryStop, True)
            ' The stop is reset to none whenever it is hidden. A later secondary stop check
            ' therefore sees 0 and keeps the cut off distance hidden.
            BaseTech.SetValue(espParameter.espSecondaryStop, espStopMode.espStopModeNone)
            BaseTech.SetHiddenStatus(espParameter.espCutOffDistance, True)
        Else
            BaseTech.SetHiddenStatus(espParameter.espSecondaryStop, False)
            If CInt(BaseTech.GetValue(espParameter.espSecondaryStop)) = 0 Then
                BaseTech.SetHiddenStatus(espParameter.espCutOffDistance, True)
            Else
                BaseTech.SetHiddenStatus(espParameter.espCutOffDistance, False)
                WireEDMErrorChecking.CheckForCutOffDistance(BaseTech)
            End If
        End If
    End Sub

    ''' <summary>
    ''' This call back sets all parameters associated with the Secondary Stop parameter for 4 axis Wire EDM technologies
    ''' </summary>
    ''' <param name="BaseTech">Reference to the current baseTechnology object</param>
    Public Shared Sub SecondaryStop4axis(ByRef BaseTech As BaseTech)
        ' Same rule as SecondaryStop2axis, but cutting mode 3 hides the field instead of mode 1.
        If CDbl(BaseTech.GetValue(espParameter.espStockToLeave)) = 0 Or CInt(BaseTech.GetValue(espParameter.espWireEDMCutOffStrategy)) = 0 Or CInt(BaseTech.GetValue(espParameter.espCuttingMode)) = 3 Then
            BaseTech.SetHiddenStatus(espParameter.espSecondaryStop, True)
            BaseTech.SetValue(espParameter.espSecondaryStop, espStopMode.espStopModeNone)
            BaseTech.SetHiddenStatus(espParameter.espCutOffDistance, True)
        Else
            BaseTech.SetHiddenStatus(espParameter.espSecondaryStop, False)
            If CInt(BaseTech.GetValue(espParameter.espSecondaryStop)) = 0 Then
                BaseTech.SetHiddenStatus(espParameter.espCutOffDistance, True)
            Else
                ' Only the 2 axis version and SubTechSecondaryStop run CheckForCutOffDistance when
                ' the distance is shown.
                BaseTech.SetHiddenStatus(espParameter.espCutOffDistance, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' This callback sets the parameters associated with the skim cut off parameter
    ''' </summary>
    ''' <param name="BaseTech">Reference to the current baseTechnology object</param>
    ''' <param name="OperationType">The registration for the operation type the current wire EDM subtechnology (roughing, finishing, e.t.c.)</param>
    ''' <remarks>This callback delegates to 2 axis and a 4 axis skim cut off callbacks depending of the input parameter OperationType</remarks>
    Public Shared Sub SkimCutOff(ByRef BaseTech As BaseTech, OperationType As Int16)
        Select Case OperationType
            Case Contour2Axis
                SkimCutOff2axis(BaseTech)
            Case Contour4Axis
                SkimCutOff4axis(BaseTech)
        End Select
    End Sub

    ''' <summary>
    ''' This callback hides the skim cut off parameter if the current cutting mode is not skimming
    ''' </summary>
    ''' <param name="BaseTech">Reference to the current baseTechnology object</param>
    Public Shared Sub SkimCutOff2axis(ByRef BaseTech As BaseTech)
        ' The cutting mode number that shows skim cut off differs by axis: 4 here and 1 in the 4
        ' axis version.
        If CInt(BaseTech.GetValue(espParameter.espCuttingMode)) = 4 Then
            BaseTech.SetHiddenStatus(espParameter.espSkimCutOff, False)
        Else
            BaseTech.SetHiddenStatus(espParameter.espSkimCutOff, True)
        End If
    End Sub

    ''' <summary>
    ''' This callback hides the skim cut off spinner if the current cutting mode is not skimming roughing
    ''' </summary>
    ''' <param name="BaseTech">Reference to the current baseTechnology object</param>
    Public Shared Sub SkimCutOff4axis(ByRef BaseTech As BaseTech)
        If CInt(BaseTech.GetValue(espParameter.espCuttingMode)) = 1 Then
            BaseTech.SetHiddenStatus(espParameter.espSkimCutOff, False)
        Else
            BaseTech.SetHiddenStatus(espParameter.espSkimCutOff, True)
        End If
    End Sub

    ''' <summary>
    ''' This callback sets the ‘Strategy’ parameter enumeration for 2 axis and 4 axis Wire EDM Technologies.
    ''' </summary>
    ''' <param name="BaseTech">Reference to the current baseTechnology object</param>
    ''' <param name="OperationType">The registration for the operation type the current wire EDM subtechnology (roughing, finishing, e.t.c.)</param>
    ''' <remarks>This callback delegates to 2 axis and a 4 axis setStrategy callbacks depending of the input parameter OperationType</remarks>
    Public Shared Sub SetStrategy(ByRef BaseTech As BaseTech, OperationType As Int16)
        Select Case OperationType
            Case Contour2Axis
                SetStrategy2axis(BaseTech)
            Case Contour4Axis
                SetStrategy4axis(BaseTech)
        End Select
    End Sub

    ''' <summary>
    ''' This callback is used in 2 axis Wire EDM Technologies to set the ‘Strategy’ values.
    ''' Values are validated against the existence of bridges to prohibit AutoRoute strategy from taking place while bridges exist
    ''' </summary>
    ''' <param name="BaseTech">Reference to the current baseTechnology object</param>
    Public Shared Sub SetStrategy2axis(ByRef BaseTech As BaseTech)
        ' A "define like" operation is limited to {1, 4}, and AutoRoute is selected outside
        ' initialization.
        If CInt(BaseTech.GetValue(espParameter.espDefineOperationLike)) = 1 Then
            'if operation is defined like another WireEDM operation keep Autoroute value
            BaseTech.SetEnumeration(espParameter.espEdmContourStrategy1, New Integer() {1, 4})
            If Not IsInitialization Then BaseTech.SetValue(espParameter.espEdmContourStrategy1, espEdmContourStrategy1.espEdmContourStrategy1AutoRoute)
        Else

            If ThereareBridges(BaseTech) And (CInt(BaseTech.GetValue(espParameter.espEdmContourStrategy1)) <> espEdmContourStrategy1.espEdmContourStrategy1PreserveBridge) Then
                BaseTech.SetEnumeration(espParameter.espEdmContourStrategy1, New Integer() {1, 4})
            Else
                BaseTech.SetEnumeration(espParameter.espEdmContourStrategy1, New Integer() {1, 5, 4})
            End If
            ' Outside initialization, every call resets the strategy to Continuous. This happens
            ' whatever the user selected and whatever the enumeration just set.
            If Not IsInitialization Then BaseTech.SetValue(espParameter.espEdmContourStrategy1, espEdmContourStrategy1.espEdmContourStrategy1Continuous)
        End If
    End Sub

    ''' <summary>
    ''' This callback is used in 4 axis Wire EDM Technologies to set the ‘Strategy’ values. 
    ''' Values are validated against the existence of bridges to prohibit AutoRoute strategy from taking place while bridges exist
    ''' </summary>
    ''' <param name="BaseTech">Reference to the current baseTechnology object</param>
    Public Shared Sub SetStrategy4axis(ByRef BaseTech As BaseTech)
        If CInt(BaseTech.GetValue(espParameter.espDefineOperationLike)) = 1 Then
            'if operation is defined like another WireEDM operation keep Autoroute value
            BaseTech.SetEnumeration(espParameter.espEdm4ContourStrategy1, New Integer() {3, 1})
            If Not IsInitialization Then BaseTech.SetValue(espParameter.espEdm4ContourStrategy1, espEdm4ContourStrategy1.espEdm4ContourStrategy1AutoRoute)
        Else
            ' Same rule as the 2 axis version with the 4 axis values. If bridges exist and
            ' PreserveBridge is not selected, 2 is dropped from {3, 2, 1}.
            If ThereareBridges(BaseTech) And (CInt(BaseTech.GetValue(espParameter.espEdm4ContourStrategy1)) <> espEdm4ContourStrategy1.espEdm4ContourStrategy1PreserveBridge) Then
                BaseTech.SetEnumeration(espParameter.espEdm4ContourStrategy1, New Integer() {3, 1})
            Else
                BaseTech.SetEnumeration(espParameter.espEdm4ContourStrategy1, New Integer() {3, 2, 1})
            End If
            ' Outside initialization, each call resets the 4 axis strategy to Continuous.
            If Not IsInitialization Then _
            BaseTech.SetValue(espParameter.espEdm4ContourStrategy1, espEdm4ContourStrategy1.espEdm4ContourStrategy1Continuous)
        End If
    End Sub

#End Region

#Region "Entry Exit Callbacks for Wire EDM Technologies"

    ''' <summary>
    ''' This callback defines all entry parameters and their corresponding behaviors (fix position or not)
    ''' </summary>
    ''' <param name="BaseTech">Reference to the current baseTechnology object</param>
    ''' <param name="OperationType">The registration for the operation type the current wire EDM subtechnology (roughing, finishing, e.t.c.)</param>
    ''' <remarks>This callback works for both pocketing and contouring</remarks>
    Public Shared Sub EntryMove(ByRef BaseTech As BaseTech, OperationType As Int16)
        ' The combo is set up before the move type is read, so the Select below works on the value
        ' as it stands after that setup.
        SetEntryExitCombo(BaseTech, OperationType, espParameter.espEDMEntryExitMoveType)
        ' Move types not listed leave every entry field unchanged. The type is still copied to the
        ' exit below.
        Select Case CInt(BaseTech.GetValue(espParameter.espEDMEntryExitMoveType))
            Case espEDMMoveType.espEDMMoveTypeFix
                BaseTech.SetHiddenStatus(espParameter.espEDMEntryRadius, True)
                BaseTech.SetHiddenStatus(espParameter.espEDMEntryDistance, False)
                BaseTech.SetCaption(espParameter.espEDMEntryDistance, My.Resources.IDS_EdmEntryExitDistance)

                ' For this move type the lead-in X and Y are offered only for operation type 2,
                ' and only when HideLeadInPointCoordinates returns False. All other operation
                ' types hide them.
                If OperationType = Pocket2Axis Then
                    If HideLeadInPointCoordinates(BaseTech) = False Then
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryX, False)
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryY, False)
                    Else
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryX, True)
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryY, True)
                    End If
                Else
                    BaseTech.SetHiddenStatus(espParameter.espEDMEntryX, True)
                    BaseTech.SetHiddenStatus(espParameter.espEDMEntryY, True)
                End If
            Case espEDMMoveType.espEDMMoveTypeTangent
                BaseTech.SetHiddenStatus(espParameter.espEDMEntryRadius, True)
                BaseTech.SetHiddenStatus(espParameter.espEDMEntryDistance, False)
                ' Tangent reuses the distance field under the tangent caption. Hidden fields keep
                ' whatever caption they had before.
                BaseTech.SetCaption(espParameter.espEDMEntryDistance, My.Resources.IDS_EdmEntryExitTangent)

                If OperationType = Pocket2Axis Then
                    If HideLeadInPointCoordinates(BaseTech) = False Then
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryX, False)
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryY, False)
                    Else
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryX, True)
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryY, True)
                    End If
                Else
                    BaseTech.SetHiddenStatus(espParameter.espEDMEntryX, True)
                    BaseTech.SetHiddenStatus(espParameter.espEDMEntryY, True)
                End If
            Case espEDMMoveType.espEDMMoveTypeParafore
                BaseTech.SetHiddenStatus(espParameter.espEDMEntryRadius, True)
                BaseTech.SetHiddenStatus(espParameter.espEDMEntryDistance, True)

                ' Parafore, Meander and Tapered offer X and Y for types 0, 2, 4, 5 and 6. For any
                ' other type, X and Y keep their previous hidden state.
                If OperationType = Contour2Axis Or OperationType = Pocket2Axis Or OperationType = TurnWhileBurn Or OperationType = TurnContour Or OperationType = TurnFace Then 'If the operation is contouring, taper or contouring simple
                    If HideLeadInPointCoordinates(BaseTech) = False Then
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryX, False)
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryY, False)
                    Else
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryX, True)
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryY, True)
                    End If
                End If
            ' Meander and Tapered use only the radius field, so the distance is hidden.
            Case espEDMMoveType.espEDMMoveTypeMeander, espEDMMoveType.espEDMMoveTypeTapered
                BaseTech.SetHiddenStatus(espParameter.espEDMEntryRadius, False)
                BaseTech.SetHiddenStatus(espParameter.espEDMEntryDistance, True)
                BaseTech.SetCaption(espParameter.espEDMEntryRadius, My.Resources.IDS_EdmEntryExitRadius)

                If OperationType = Contour2Axis Or OperationType = Pocket2Axis Or OperationType = TurnWhileBurn Or OperationType = TurnContour Or OperationType = TurnFace Then 'If the operation is contouring, taper or contouring simple
                    If HideLeadInPointCoordinates(BaseTech) = False Then
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryX, False)
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryY, False)
                    Else
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryX, True)
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryY, True)
                    End If
                End If
            ' MeanderParafore shows both fields, with distance and radius captions.
            Case espEDMMoveType.espEDMMoveTypeMeanderParafore
                BaseTech.SetHiddenStatus(espParameter.espEDMEntryRadius, False)
                BaseTech.SetHiddenStatus(espParameter.espEDMEntryDistance, False)
                BaseTech.SetCaption(espParameter.espEDMEntryDistance, My.Resources.IDS_EdmEntryExitDistance)
                BaseTech.SetCaption(espParameter.espEDMEntryRadius, My.Resources.IDS_EdmEntryExitRadius)

                If OperationType = Pocket2Axis Then
                    If HideLeadInPointCoordinates(BaseTech) = False Then
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryX, False)
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryY, False)
                    Else
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryX, True)
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryY, True)
                    End If
                Else
                    BaseTech.SetHiddenStatus(espParameter.espEDMEntryX, True)
                    BaseTech.SetHiddenStatus(espParameter.espEDMEntryY, True)
                End If
            Case espEDMMoveType.espEDMMoveTypeNormalTangent
                BaseTech.SetHiddenStatus(espParameter.espEDMEntryRadius, False)
                BaseTech.SetHiddenStatus(espParameter.espEDMEntryDistance, False)
                BaseTech.SetCaption(espParameter.espEDMEntryDistance, My.Resources.IDS_EdmEntryExitTangent)
                ' NormalTangent relabels the radius field as the normal length and the distance
                ' field as the tangent length.
                BaseTech.SetCaption(espParameter.espEDMEntryRadius, My.Resources.IDS_EdmEntryExitNormal)

                If OperationType = Pocket2Axis Then
                    If HideLeadInPointCoordinates(BaseTech) = False Then
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryX, False)
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryY, False)
                    Else
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryX, True)
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryY, True)
                    End If
                Else
                    BaseTech.SetHiddenStatus(espParameter.espEDMEntryX, True)
                    BaseTech.SetHiddenStatus(espParameter.espEDMEntryY, True)
                End If
            ' TangentTangent shows both fields with the plain distance and radius captions.
            Case espEDMMoveType.espEDMMoveTypeTangentTangent
                BaseTech.SetHiddenStatus(espParameter.espEDMEntryRadius, False)
                BaseTech.SetHiddenStatus(espParameter.espEDMEntryDistance, False)
                BaseTech.SetCaption(espParameter.espEDMEntryDistance, My.Resources.IDS_EdmEntryExitDistance)
                BaseTech.SetCaption(espParameter.espEDMEntryRadius, My.Resources.IDS_EdmEntryExitRadius)

                If OperationType = Pocket2Axis Then
                    If HideLeadInPointCoordinates(BaseTech) = False Then
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryX, False)
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryY, False)
                    Else
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryX, True)
                        BaseTech.SetHiddenStatus(espParameter.espEDMEntryY, True)
                    End If
                Else
                    BaseTech.SetHiddenStatus(espParameter.espEDMEntryX, True)
                    BaseTech.SetHiddenStatus(espParameter.espEDMEntryY, True)
                End If
        End Select
        ' The entry move type is copied to the exit move type before ExitMove runs. This order
        ' matters: ExitMove then lays out the exit fields for the new type. If the two steps were
        ' swapped, the exit fields would follow the old exit type. During initialization the exit
        ' type keeps its own value.
        If Not IsInitialization Then BaseTech.SetValue(espParameter.espEDMExitMoveType, BaseTech.GetValue(espParameter.espEDMEntryExitMoveType))
        ' ExitMove runs its own CheckForExitError, so the exit check always runs before the entry
        ' check below.
        ExitMove(BaseTech, OperationType)

        'Check whether the Entry parameters are set as valid
        WireEDMErrorChecking.CheckForEntryError(BaseTech, OperationType)
    End Sub

    ''' <summary>
    ''' This callback defines all exit parameters and their corresponding behaviors (fix position or not)
    ''' </summary>
    ''' <param name="BaseTech">Reference to the current baseTechnology object</param>
    ''' <param name="OperationType">The registration for the operation type the current wire EDM subtechnology (roughing, finishing, e.t.c.)</param>
    ''' <remarks>This callback works for both pocketing and contouring</remarks>
    Public Shared Sub ExitMove(ByRef BaseTech As BaseTech, OperationType As Int16)
        SetEntryExitCombo(BaseTech, OperationType, espParameter.espEDMExitMoveType)
        ' The exit layout mirrors EntryMove field by field. Its X and Y visibility comes from
        ' HideLeadOutPointCoordinates instead.
        Select Case CInt(BaseTech.GetValue(espParameter.espEDMExitMoveType))
            Case espEDMMoveType.espEDMMoveTypeFix
                BaseTech.SetHiddenStatus(espParameter.espEDMExitRadius, True)
                BaseTech.SetHiddenStatus(espParameter.espEDMExitDistance, False)
                BaseTech.SetCaption(espParameter.espEDMExitDistance, My.Resources.IDS_EdmEntryExitDistance)

                If OperationType = Pocket2Axis Then
                    If HideLeadOutPointCoordinates(BaseTech) = False Then
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitX, False)
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitY, False)
                    Else
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitX, True)
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitY, True)
                    End If
                Else
                    BaseTech.SetHiddenStatus(espParameter.espEDMExitX, True)
                    BaseTech.SetHiddenStatus(espParameter.espEDMExitY, True)
                End If
            Case espEDMMoveType.espEDMMoveTypeTangent
                BaseTech.SetHiddenStatus(espParameter.espEDMExitRadius, True)
                BaseTech.SetHiddenStatus(espParameter.espEDMExitDistance, False)
                BaseTech.SetCaption(espParameter.espEDMExitDistance, My.Resources.IDS_EdmEntryExitTangent)

                If OperationType = Pocket2Axis Then
                    If HideLeadOutPointCoordinates(BaseTech) = False Then
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitX, False)
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitY, False)
                    Else
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitX, True)
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitY, True)
                    End If
                Else
                    BaseTech.SetHiddenStatus(espParameter.espEDMExitX, True)
                    BaseTech.SetHiddenStatus(espParameter.espEDMExitY, True)
                End If
            Case espEDMMoveType.espEDMMoveTypeParafore
                BaseTech.SetHiddenStatus(espParameter.espEDMExitRadius, True)
                BaseTech.SetHiddenStatus(espParameter.espEDMExitDistance, True)

                ' As for entry, a type outside 0, 2, 4, 5 and 6 leaves the exit X and Y visibility
                ' as it was.
                If OperationType = Contour2Axis Or OperationType = Pocket2Axis Or OperationType = TurnWhileBurn Or OperationType = TurnContour Or OperationType = TurnFace Then 'If the operation is contouring, taper or contouring simple
                    If HideLeadOutPointCoordinates(BaseTech) = False Then
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitX, False)
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitY, False)
                    Else
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitX, True)
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitY, True)
                    End If
                End If
            Case espEDMMoveType.espEDMMoveTypeMeander, espEDMMoveType.espEDMMoveTypeTapered
                BaseTech.SetHiddenStatus(espParameter.espEDMExitRadius, False)
                BaseTech.SetHiddenStatus(espParameter.espEDMExitDistance, True)
                BaseTech.SetCaption(espParameter.espEDMExitRadius, My.Resources.IDS_EdmEntryExitRadius)

                If OperationType = Contour2Axis Or OperationType = Pocket2Axis Or OperationType = TurnWhileBurn Or OperationType = TurnContour Or OperationType = TurnFace Then 'If the operation is contouring, taper or contouring simple
                    If HideLeadOutPointCoordinates(BaseTech) = False Then
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitX, False)
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitY, False)
                    Else
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitX, True)
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitY, True)
                    End If
                End If
            Case espEDMMoveType.espEDMMoveTypeMeanderParafore
                BaseTech.SetHiddenStatus(espParameter.espEDMExitRadius, False)
                BaseTech.SetHiddenStatus(espParameter.espEDMExitDistance, False)
                BaseTech.SetCaption(espParameter.espEDMExitDistance, My.Resources.IDS_EdmEntryExitDistance)
                BaseTech.SetCaption(espParameter.espEDMExitRadius, My.Resources.IDS_EdmEntryExitRadius)

                If OperationType = Pocket2Axis Then
                    If HideLeadOutPointCoordinates(BaseTech) = False Then
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitX, False)
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitY, False)
                    Else
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitX, True)
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitY, True)
                    End If
                Else
                    BaseTech.SetHiddenStatus(espParameter.espEDMExitX, True)
                    BaseTech.SetHiddenStatus(espParameter.espEDMExitY, True)
                End If
            Case espEDMMoveType.espEDMMoveTypeNormalTangent
                BaseTech.SetHiddenStatus(espParameter.espEDMExitRadius, False)
                BaseTech.SetHiddenStatus(espParameter.espEDMExitDistance, False)
                BaseTech.SetCaption(espParameter.espEDMExitDistance, My.Resources.IDS_EdmEntryExitTangent)
                BaseTech.SetCaption(espParameter.espEDMExitRadius, My.Resources.IDS_EdmEntryExitNormal)

                If OperationType = Pocket2Axis Then
                    If HideLeadOutPointCoordinates(BaseTech) = False Then
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitX, False)
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitY, False)
                    Else
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitX, True)
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitY, True)
                    End If
                Else
                    BaseTech.SetHiddenStatus(espParameter.espEDMExitX, True)
                    BaseTech.SetHiddenStatus(espParameter.espEDMExitY, True)
                End If
            Case espEDMMoveType.espEDMMoveTypeTangentTangent
                BaseTech.SetHiddenStatus(espParameter.espEDMExitRadius, False)
                BaseTech.SetHiddenStatus(espParameter.espEDMExitDistance, False)
                BaseTech.SetCaption(espParameter.espEDMExitDistance, My.Resources.IDS_EdmEntryExitDistance)
                BaseTech.SetCaption(espParameter.espEDMExitRadius, My.Resources.IDS_EdmEntryExitRadius)

                If OperationType = Pocket2Axis Then
                    If HideLeadOutPointCoordinates(BaseTech) = False Then
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitX, False)
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitY, False)
                    Else
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitX, True)
                        BaseTech.SetHiddenStatus(espParameter.espEDMExitY, True)
                    End If
                Else
                    BaseTech.SetHiddenStatus(espParameter.espEDMExitX, True)
                    BaseTech.SetHiddenStatus(espParameter.espEDMExitY, True)
                End If
        End Select
        'Check whether the Exit parameters are set as valid
        WireEDMErrorChecking.CheckForExitError(BaseTech, OperationType)
    End Sub

    ''' <summary>
    ''' This callback sets the ExitDistance value same as the EntryDistance (if both parameters are the same) 
    ''' </summary>
    ''' <param name="BaseTech">Reference to the current baseTechnology object</param>
    ''' <param name="OperationType">The registration for the operation type the current wire EDM subtechnology (roughing, finishing, e.t.c.)</param>
    ''' <remarks>This callback is used in Contouring and Pocketing of all axis technologies</remarks>
    Public Shared Sub EntryExitDistance(ByRef BaseTech As BaseTech, OperationType As Int16)
        ' Entry values are copied to exit values only while both move types match. Once the user
        ' picks a different exit type, the exit distance is left alone.
        If Not IsInitialization AndAlso CInt(BaseTech.GetValue(espParameter.espEDMEntryExitMoveType)) = CInt(BaseTech.GetValue(espParameter.espEDMExitMoveType)) Then
            BaseTech.SetValue(espParameter.espEDMExitDistance, CDbl(BaseTech.GetValue(espParameter.espEDMEntryDistance)))
            WireEDMErrorChecking.CheckForExitError(BaseTech, OperationType)
        End If
    End Sub

    ''' <summary>
    ''' This callback sets the ExitRadius value same as the EntryRadius (if both parameters are the same) 
    ''' </summary>
    ''' <param name="BaseTech">Reference to the current baseTechnology object</param>
    ''' <param name="OperationType">The registration for the operation type the current wire EDM subtechnology (roughing, finishing, e.t.c.)</param>
    ''' <remarks>This callback is used in Contouring and Pocketing of all axis technologies</remarks>
    Public Shared Sub EntryExitRadius(ByRef BaseTech As BaseTech, OperationType As Int16)
        ' Same rule as EntryExitDistance: the radius is copied only while entry and exit move
        ' types are equal, and never during initialization.
        If Not IsInitialization AndAlso CInt(BaseTech.GetValue(espParameter.espEDMEntryExitMoveType)) = CInt(BaseTech.GetValue(espParameter.espEDMExitMoveType)) Then
            BaseTech.SetValue(espParameter.espEDMExitRadius, CDbl(BaseTech.GetValue(espParameter.espEDMEntryRadius)))
            WireEDMErrorChecking.CheckForExitError(BaseTech, OperationType)
        End If
    End Sub
#End Region


End Class
