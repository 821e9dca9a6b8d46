' Recalculates a technology's spindle speeds and feeds from the knowledge base for up to three
' tool groups (main, finish and floor) and writes the results into the technology's parameters as
' calculated values. The constructor subscribes OnFeedSpeed to the edited technology's OnFeedSpeed
' event, and Dispose removes that subscription; the event triggers SetSpeedFeeds unless
' SuspendEvents is set. SetSpeedFeeds collects tool, material and cut data once through
' GetTechnologySpeedFeedParameters. It then asks the knowledge-base calculator for one node per
' enabled group, writes rpm, speed and feeds, and finally notifies the provider.
' SetSpeedFeedCalculation works the other way: it switches a group's enable flag off once a user
' has overridden one of that group's outputs.
Imports ESPRIT.UTechno
Imports BRIVORIO.TechEditor.BaseTechHandler
Imports Esprit
Imports BRIVORIO.KBMDAL.Database.DataBaseConstants
Imports BRIVORIO.KBMDAL.Collections

Public Class TechSpeedsFeeds
    Implements IDisposable
#Region "Properties"
    ''' <summary>
    ''' Only OnFeedSpeed reads this flag, so a direct call to SetSpeedFeeds still recalculates while
    ''' events are suspended.
    ''' </summary>
    Public Property SuspendEvents As Boolean
        Get
            Return m_SuspendEvents
        End Get
        Set(ByVal value As Boolean)
            m_SuspendEvents = value
        End Set
    End Property
    ''' <summary>
    ''' The handler passed to the constructor. Every method reaches the edited technology, the
    ''' document, the tool library, the knowledge-base helpers and the provider through it, so it
    ''' must not be Nothing.
    ''' </summary>
    Dim m_techHandler As BaseTechHandler
    'Structure pour retenir les caractéristiques de l'outil à utiliser pour le calcul des vitesses et avances
    Friend Structure TechnologySpeedFeedParameters
        Public ToolId As String
        Public ToolIdFinish As String
        Public ToolIdFloor As String
        Public ToolStyle As EspritConstants.espTechnologyType
        Public ToolStyleFinish As EspritConstants.espTechnologyType
        Public ToolStyleFloor As EspritConstants.espTechnologyType
        Public Diameter As Double
        Public DiameterFinish As Double
        Public DiameterFloor As Double
        Public ToolMaterialId As Guid
        Public ToolMaterialIdFinish As Guid
        Public ToolMaterialIdFloor As Guid
        Public ToolNoFlutes As Integer
        Public ToolNoFlutesFinish As Integer
        Public ToolNoFlutesFLoor As Integer
        Public ToolPitch As Double
        Public ToolPitchFinish As Double
        Public ToolPitchFloor As Double
        Public unit As CalculationUnit
        Public MaterialClassId As Guid
        Public MaterialConditionId As Guid
        Public MaterialStandardId As Guid
        Public TypeOfCutId As Guid
        Public TypeOfCutIdFinish As Guid
        Public TypeOfCutIdFloor As Guid
        Public CalculationCutStyle As CalculationCutStyle
        Public CutDepth As Double
        Public CutDepthFinish As Double
        Public CutDepthFloor As Double
        Public RadialCutDepth As Double
        Public RadialCutDepthFinish As Double
        Public RadialCutDepthFloor As Double
    End Structure
    Structure ToolInfo
        Public ToolId As String
        Public TechType As EspritConstants.espTechnologyType
        Public Turretid As Integer
        Public StationId As Integer
    End Structure
    Friend ReadOnly Property TechHandler() As BaseTechHandler
        Get
            Return m_techHandler
        End Get
    End Property

    Private m_SuspendEvents As Boolean
#End Region
#Region "EventHandlers"

    ''' <summary>
    ''' The event's arguments are ignored. Every raised event recalculates the whole technology held
    ''' by the handler, not just the code that changed. While SuspendEvents is True, events are
    ''' dropped, so a caller can make several edits without a recalculation after each one.
    ''' </summary>
    Private Sub OnFeedSpeed(ByVal ClCode As Integer, ByVal byUser As Boolean, ByVal TechEditType As EspritConstants.espTechEditType)
        If SuspendEvents Then
            Return
        End If
        SetSpeedFeeds(m_techHandler.EditTechnology)
    End Sub
#End Region
#Region "Set Speeds & Feeds"

    ''' <summary>
    ''' Sets speed/feed calculation method for value retrieved from cyberio 
    ''' Not used for end user override values or when user is changing value directly in XML file
    ''' </summary>
    ''' <param name="Tech"></param>
    Friend Sub SetSpeedFeedCalculation(ByVal Tech As ValvaFen.Technology)
        ' Each call passes a group's enable code and the six output codes that SetSpeedFeeds
        ' writes for that group, in this order: rpm, speed, feed per minute, feed per flute, and
        ' the two z feeds. For 1763 these are the codes used when the technology type is not 257.
        ' The same array is refilled between calls because the callee only reads it.
        Dim refArray(6) As Integer
        refArray(0) = 194
        refArray(1) = 418
        refArray(2) = 191
        refArray(3) = 416
        refArray(4) = 192
        refArray(5) = 417
        SetUseCYBERIOForSpeedFeedCalculations(Tech, 1762, refArray)
        refArray(0) = 540
        refArray(1) = 541
        refArray(2) = 538
        refArray(3) = 539
        refArray(4) = 542
        refArray(5) = 543
        SetUseCYBERIOForSpeedFeedCalculations(Tech, 1763, refArray)
        refArray(0) = 1709
        refArray(1) = 1713
        refArray(2) = 1708
        refArray(3) = 1712
        refArray(4) = 1710
        refArray(5) = 1714
        SetUseCYBERIOForSpeedFeedCalculations(Tech, 1766, refArray)
    End Sub
    ''' <summary>
    ''' Turns a group's enable flag off when the user has typed a value into any of that group's
    ''' output codes. The automatic calculation then no longer overwrites the user's values. Because
    ''' SetSpeedFeeds marks its own writes as coming from calculation, its results never count as
    ''' user input here.
    ''' </summary>
    Friend Sub SetUseCYBERIOForSpeedFeedCalculations(ByRef Tech As ValvaFen.Technology, ByVal UseKBMCLCode As Integer, ByVal ReferenceCLCodes() As Integer)
        ' Only a present flag that is currently True is examined. A missing or False flag is left
        ' untouched, so this method can only ever switch a flag off, never on.
        If Tech.HasClCode(UseKBMCLCode) AndAlso CBool(Tech.Parameter(CStr(UseKBMCLCode)).Value) Then
            ' Starts as True, meaning no reference code has been overridden by the user so far.
            Dim DefaultCD3 As Boolean = True
            Dim iUB, iCount As Integer
            iUB = UBound(ReferenceCLCodes)
            For iCount = 0 To iUB
                If Tech.HasClCode(ReferenceCLCodes(iCount)) Then
                    ' A single user-sourced reference code is enough to make the flag False.
                    ' Reference codes that are missing from this technology are skipped.
                    If Tech.Parameter(CStr(ReferenceCLCodes(iCount))).Source = EspritConstants.espTechItemSourceType.espTechFromUser Then
                        DefaultCD3 = False
                    End If
                End If
            Next
            ' Example: 1762 is True and code 416 has the user as its source. DefaultCD3 becomes
            ' False, which differs from True, so 1762 is set to False with the user as its source
            ' and the provider is told about the change. If no reference code came from the user,
            ' both sides are True and nothing is written.
            If CBool(Tech.Parameter(CStr(UseKBMCLCode)).Value) <> DefaultCD3 Then
                Tech.Parameter(CStr(UseKBMCLCode)).Source = EspritConstants.espTechItemSourceType.espTechFromUser
                Tech.Parameter(CStr(UseKBMCLCode)).Value = DefaultCD3
                ' Tells the provider which code was changed, after the value and source have been
                ' set.
                Me.TechHandler.UTechnoProvider.DoModify(UseKBMCLCode)
            End If
        End If
    End Sub
#End Region
#Region "Public"

    Dim m_techprocessor As BRIVORIO.KBMDAL.TechnologyUtilities.TechnologyProcessor
    ''' <summary>
    ''' Created on first read when none has been assigned. Assigning Nothing makes the next read
    ''' create a fresh processor.
    ''' </summary>
    Public Property TechProcessor As BRIVORIO.KBMDAL.TechnologyUtilities.TechnologyProcessor
        Get
            If m_techprocessor Is Nothing Then
                m_techprocessor = New BRIVORIO.KBMDAL.TechnologyUtilities.TechnologyProcessor
            End If
            Return m_techprocessor
        End Get
        Set(ByVal value As BRIVORIO.KBMDAL.TechnologyUtilities.TechnologyProcessor)
            m_techprocessor = value
        End Set
    End Property

    ''' <summary>
    ''' Runs up to three independent groups: the main tool, the finish tool (enable code 1763) and
    ''' the floor tool (enable code 1766). ugSpeedFeedParam is reused as each group's enable test
    ''' and is reset before each test. ugSpeedFeed records whether techParameters has already been
    ''' filled, so the parameters are gathered at most once per call.
    ''' </summary>
    Friend Sub SetSpeedFeeds(ByRef Tech As ValvaFen.Technology)
        Dim ugSpeedFeedParam As Boolean
        Dim ugSpeedFeed As Boolean = False
        Dim calculator As KBMDAL.Collections.SpeedsFeeds.Calculations
        Dim techParameters As TechnologySpeedFeedParameters
        Dim node As KBMDAL.Collections.SpeedsFeeds.Calculations.SpeedFeedNode
        Dim rpmClCode, speedClCode, feedPerMinuteClCode, feedPerFluteClCode As Integer
        Dim feedPerRevolutionClCode As Integer
        Dim zFeedPerMinuteClCode As Integer
        Dim zFeedPerFluteClCode As Integer
        Dim rpmParam As ValvaFen.Parameter
        Dim speedParam As ValvaFen.Parameter
        Dim feedPerMinuteParam As ValvaFen.Parameter
        Dim feedPerFluteParam As ValvaFen.Parameter
        Dim feedPerRevolutionParam As ValvaFen.Parameter
        Dim zFeedPerMinuteParam As ValvaFen.Parameter
        Dim zFeedPerFluteParam As ValvaFen.Parameter

        ' Scale applied only to the two z feed outputs of each group.
        Dim FPMConvFactor As Double = TechHelper.GetDocZFeedrateFactor(TechHandler.espDocument)
        ' A factor of 0 would zero every z feed, so 0 is treated as "no scaling". Example: with a
        ' factor of 0.5 and a feed per minute of 1000, the z feed per minute becomes 500; with 0,
        ' it becomes 1000.
        If FPMConvFactor = 0.0 Then
            FPMConvFactor = 1.0
        End If
        ugSpeedFeedParam = False
        calculator = New KBMDAL.Collections.SpeedsFeeds.Calculations
        ' The main group needs code 498, a parameter named usefeedspeedkb that is True, and the
        ' tool id stored in 498 to exist in the ESPRIT tool library. If any of these is missing,
        ' the group is skipped silently.
        If Tech.HasClCode(498) AndAlso Tech.HasClCode("usefeedspeedkb") AndAlso CBool(Tech.Parameter("usefeedspeedkb").Value) Then
            If Me.TechHandler.TechTools.ToolExistsInEsprit(CStr(Tech.Parameter("498").Value)) Then
                ugSpeedFeedParam = True
            End If
        End If


        If ugSpeedFeedParam Then
            ' Only the first enabled group gathers the parameters. The later groups reuse the same
            ' structure.
            If ugSpeedFeed = False Then
                ugSpeedFeed = True
                techParameters = GetTechnologySpeedFeedParameters(Tech)
                ' Leaves the method before any value is written and before DoAfterSetSpeedFeeds
                ' runs, so the later groups are not evaluated either.
                If techParameters.CalculationCutStyle.Equals(Guid.Empty) Then
                    Return
                End If
            End If
            ' These are the main group's output codes, the same six that SetSpeedFeedCalculation
            ' checks under code 1762. Feed per revolution shares code 416 with feed per flute.
            rpmClCode = 194
            speedClCode = 418
            feedPerMinuteClCode = 191
            feedPerFluteClCode = 416
            zFeedPerMinuteClCode = 192
            zFeedPerFluteClCode = 417
            feedPerRevolutionClCode = 416
            ' The main tool's data and main type of cut. The main group passes -1 as the last
            ' argument, while the finish and floor groups pass 0.
            node = calculator.GetSpeedFeedNode(techParameters.MaterialStandardId, techParameters.MaterialClassId, techParameters.MaterialConditionId, techParameters.ToolMaterialId, techParameters.TypeOfCutId, techParameters.unit, techParameters.CalculationCutStyle, techParameters.Diameter, techParameters.ToolNoFlutes, techParameters.ToolPitch, techParameters.CutDepth, -1)

            ' Each output follows the same steps. The code is written only if the technology has
            ' it. The value is set, the source is marked as calculation, and any expression is
            ' cleared so the number stands alone. Colours are set after the source changes, and
            ' the parameter is left unmarked as modified.
            If Tech.HasClCode(rpmClCode) Then
                rpmParam = Tech.Parameter(CStr(rpmClCode))
                rpmParam.Value = node.Rpm
                ' Marking the source as calculation keeps SetSpeedFeedCalculation from treating
                ' this value as a user override.
                rpmParam.Source = EspritConstants.espTechItemSourceType.espTechFromCalculation
                rpmParam.Expression = ""
                TechProcessor.SetColors(Tech.Parameter(CStr(rpmClCode)))
                rpmParam.Modified = False
                rpmParam = Nothing
            End If
            If Tech.HasClCode(speedClCode) Then
                speedParam = Tech.Parameter(CStr(speedClCode))
                speedParam.Value = node.Speed
                speedParam.Source = EspritConstants.espTechItemSourceType.espTechFromCalculation
                speedParam.Expression = ""
                TechProcessor.SetColors(Tech.Parameter(CStr(speedClCode)))
                speedParam.Modified = False
                speedParam = Nothing
            End If
            If Tech.HasClCode(feedPerMinuteClCode) Then
                feedPerMinuteParam = Tech.Parameter(CStr(feedPerMinuteClCode))
                feedPerMinuteParam.Value = node.FeedPerMinute
                feedPerMinuteParam.Source = EspritConstants.espTechItemSourceType.espTechFromCalculation
                feedPerMinuteParam.Expression = ""
                TechProcessor.SetColors(Tech.Parameter(CStr(feedPerMinuteClCode)))
                feedPerMinuteParam.Modified = False
                feedPerMinuteParam = Nothing
            End If
            If Tech.HasClCode(feedPerFluteClCode) Then
                feedPerFluteParam = Tech.Parameter(CStr(feedPerFluteClCode))
                feedPerFluteParam.Value = node.FeedPerFlute
                feedPerFluteParam.Source = EspritConstants.espTechItemSourceType.espTechFromCalculation
                feedPerFluteParam.Expression = ""
                TechProcessor.SetColors(Tech.Parameter(CStr(feedPerFluteClCode)))
                feedPerFluteParam.Modified = False
                feedPerFluteParam = Nothing
            End If
            ' For the listed technology types, code 416 is written again, this time with the
            ' node's feed per revolution. This replaces the feed per flute value written just
            ' above. For all other types, 416 keeps the feed per flute value.
            Select Case Tech.TechnologyType
                Case 37, 18, 7, 4, 152, 201, 37, 317, 310, 46, 245, 173
                    If Tech.HasClCode(feedPerRevolutionClCode) Then
                        feedPerRevolutionParam = Tech.Parameter(CStr(feedPerRevolutionClCode))
                        feedPerRevolutionParam.Value = node.FeedPerRevolution
                        feedPerRevolutionParam.Source = EspritConstants.espTechItemSourceType.espTechFromCalculation
                        feedPerRevolutionParam.Expression = ""
                        TechProcessor.SetColors(Tech.Parameter(CStr(feedPerRevolutionClCode)))
                        feedPerRevolutionParam.Modified = False
                        feedPerRevolutionParam = Nothing
                    End If
            End Select
            If Tech.HasClCode(zFeedPerMinuteClCode) Then
                zFeedPerMinuteParam = Tech.Parameter(CStr(zFeedPerMinuteClCode))
                ' The z feeds are derived from the same node values as the plain feeds, multiplied
                ' by the document factor.
                zFeedPerMinuteParam.Value = node.FeedPerMinute * FPMConvFactor
                zFeedPerMinuteParam.Source = EspritConstants.espTechItemSourceType.espTechFromCalculation
                zFeedPerMinuteParam.Expression = ""
                TechProcessor.SetColors(Tech.Parameter(CStr(zFeedPerMinuteClCode)))
                zFeedPerMinuteParam.Modified = False
                zFeedPerMinuteParam = Nothing
            End If
            If Tech.HasClCode(zFeedPerFluteClCode) Then
                zFeedPerFluteParam = Tech.Parameter(CStr(zFeedPerFluteClCode))
                zFeedPerFluteParam.Value = node.FeedPerFlute * FPMConvFactor
                zFeedPerFluteParam.Source = EspritConstants.espTechItemSourceType.espTechFromCalculation
                zFeedPerFluteParam.Expression = ""
                TechProcessor.SetColors(Tech.Parameter(CStr(zFeedPerFluteClCode)))
                zFeedPerFluteParam.Modified = False
                zFeedPerFluteParam = Nothing
            End If
        End If
        ' Reset so that the outcome of the main group does not enable the finish group.
        ugSpeedFeedParam = False
        ' The finish group needs 1763 to be True and an existing tool in code 711. If there is
        ' none, it falls back to the tool in code 498. So a technology without 711 can still run
        ' this group on the main tool.
        If Tech.HasClCode(1763) AndAlso CBool(Tech.Parameter("1763").Value) Then
            If Tech.HasClCode(711) AndAlso Me.TechHandler.TechTools.ToolExistsInEsprit(CStr(Tech.Parameter("711").Value)) Then
                ugSpeedFeedParam = True
            End If
            If ugSpeedFeedParam = False AndAlso Tech.HasClCode(498) AndAlso Me.TechHandler.TechTools.ToolExistsInEsprit(CStr(Tech.Parameter("498").Value)) Then
                ugSpeedFeedParam = True
            End If
        End If
        If ugSpeedFeedParam Then
            If ugSpeedFeed = False Then
                ugSpeedFeed = True
                techParameters = GetTechnologySpeedFeedParameters(Tech)
                If techParameters.CalculationCutStyle.Equals(Guid.Empty) Then
                    Return
                End If
            End If
            ' Type 257 writes the finish results to the same output codes that the floor group
            ' uses. All other types write them to the 54x codes.
            If Tech.TechnologyType = 257 Then
                rpmClCode = 1709
                speedClCode = 1713
                feedPerMinuteClCode = 1708
                feedPerFluteClCode = 1712
                zFeedPerMinuteClCode = 1710
                zFeedPerFluteClCode = 1714
                ugSpeedFeedParam = CBool(Tech.Parameter(CStr(1708)).Value)
            Else
                rpmClCode = 540
                speedClCode = 541
                feedPerMinuteClCode = 538
                feedPerFluteClCode = 539
                zFeedPerMinuteClCode = 542
                zFeedPerFluteClCode = 543
                If Tech.HasClCode(CStr(1763)) Then
                    ugSpeedFeedParam = CBool(Tech.Parameter(CStr(1763)).Value)
                End If
            End If
            ' Code 239 present without code 711 means there is no separate finish tool. In that
            ' case the main tool's material, diameter, flutes, pitch and cut depth are used with
            ' the finish type of cut. Otherwise all of the finish tool's own data is used.
            If Tech.HasClCode(239) AndAlso Not Tech.HasClCode(CLCodes.CL_TOOL2_711) Then
                node = calculator.GetSpeedFeedNode(techParameters.MaterialStandardId, techParameters.MaterialClassId, techParameters.MaterialConditionId, techParameters.ToolMaterialId, techParameters.TypeOfCutIdFinish, techParameters.unit, techParameters.CalculationCutStyle, techParameters.Diameter, techParameters.ToolNoFlutes, techParameters.ToolPitch, techParameters.CutDepth, 0)
            Else
                node = calculator.GetSpeedFeedNode(techParameters.MaterialStandardId, techParameters.MaterialClassId, techParameters.MaterialConditionId, techParameters.ToolMaterialIdFinish, techParameters.TypeOfCutIdFinish, techParameters.unit, techParameters.CalculationCutStyle, techParameters.DiameterFinish, techParameters.ToolNoFlutesFinish, techParameters.ToolPitchFinish, techParameters.CutDepthFinish, 0)
            End If
            If Tech.HasClCode(rpmClCode) Then
                rpmParam = Tech.Parameter(CStr(rpmClCode))
                rpmParam.Value = node.Rpm
                rpmParam.Source = EspritConstants.espTechItemSourceType.espTechFromCalculation
                rpmParam.Expression = ""
                TechProcessor.SetColors(Tech.Parameter(CStr(rpmClCode)))
                rpmParam.Modified = False
                rpmParam = Nothing
            End If
            If Tech.HasClCode(speedClCode) Then
                speedParam = Tech.Parameter(CStr(speedClCode))
                speedParam.Value = node.Speed
                speedParam.Source = EspritConstants.espTechItemSourceType.espTechFromCalculation
                speedParam.Expression = ""
                TechProcessor.SetColors(Tech.Parameter(CStr(speedClCode)))
                speedParam.Modified = False
                speedParam = Nothing
            End If
            If Tech.HasClCode(feedPerMinuteClCode) Then
                feedPerMinuteParam = Tech.Parameter(CStr(feedPerMinuteClCode))
                feedPerMinuteParam.Value = node.FeedPerMinute
                feedPerMinuteParam.Source = EspritConstants.espTechItemSourceType.espTechFromCalculation
                feedPerMinuteParam.Expression = ""
                TechProcessor.SetColors(Tech.Parameter(CStr(feedPerMinuteClCode)))
                feedPerMinuteParam.Modified = False
                feedPerMinuteParam = Nothing
            End If
            If Tech.HasClCode(feedPerFluteClCode) Then
                feedPerFluteParam = Tech.Parameter(CStr(feedPerFluteClCode))
                feedPerFluteParam.Value = node.FeedPerFlute
                feedPerFluteParam.Source = EspritConstants.espTechItemSourceType.espTechFromCalculation
                feedPerFluteParam.Expression = ""
                TechProcessor.SetColors(Tech.Parameter(CStr(feedPerFluteClCode)))
                feedPerFluteParam.Modified = False
                feedPerFluteParam = Nothing
            End If
            If Tech.HasClCode(zFeedPerMinuteClCode) Then
                zFeedPerMinuteParam = Tech.Parameter(CStr(zFeedPerMinuteClCode))
                ' Same scaling as in the main group: the finish group's feed per minute multiplied
                ' by the document's z feed factor.
                zFeedPerMinuteParam.Value = node.FeedPerMinute * FPMConvFactor
                zFeedPerMinuteParam.Source = EspritConstants.espTechItemSourceType.espTechFromCalculation
                zFeedPerMinuteParam.Expression = ""
                TechProcessor.SetColors(Tech.Parameter(CStr(zFeedPerMinuteClCode)))
                zFeedPerMinuteParam.Modified = False
                zFeedPerMinuteParam = Nothing
            End If
            If Tech.HasClCode(zFeedPerFluteClCode) Then
                zFeedPerFluteParam = Tech.Parameter(CStr(zFeedPerFluteClCode))
                zFeedPerFluteParam.Value = node.FeedPerFlute * FPMConvFactor
                zFeedPerFluteParam.Source = EspritConstants.espTechItemSourceType.espTechFromCalculation
                zFeedPerFluteParam.Expression = ""
                TechProcessor.SetColors(Tech.Parameter(CStr(zFeedPerFluteClCode)))
                zFeedPerFluteParam.Modified = False
                zFeedPerFluteParam = Nothing
            End If
        End If

        ' Reset so that the finish group's enable result does not carry over into the floor group.
        ugSpeedFeedParam = False
        ' The floor group needs 1766 to be True and the tool id in code 1707 to exist in the tool
        ' library.
        If Tech.HasClCode(1766) AndAlso CBool(Tech.Parameter("1766").Value) Then
            If Tech.HasClCode(1707) AndAlso Me.TechHandler.TechTools.ToolExistsInEsprit(CStr(Tech.Parameter("1707").Value)) Then
                ugSpeedFeedParam = True
            End If
        End If

        If ugSpeedFeedParam Then
            If ugSpeedFeed = False Then
                ugSpeedFeed = True
                techParameters = GetTechnologySpeedFeedParameters(Tech)
                If techParameters.CalculationCutStyle.Equals(Guid.Empty) Then
                    Return
                End If
            End If
            If Tech.HasClCode(CLCodes.CL_TOOL3_1707) AndAlso CBool(Tech.Parameter(CStr(1766)).Value) Then
                rpmClCode = 1709
                speedClCode = 1713
                feedPerMinuteClCode = 1708
                feedPerFluteClCode = 1712
                zFeedPerMinuteClCode = 1710
                zFeedPerFluteClCode = 1714
                ' The floor tool's data and floor type of cut. On a type 257 technology with both
                ' 1763 and 1766 enabled, these writes overwrite the finish results placed in the
                ' same codes a moment earlier.
                node = calculator.GetSpeedFeedNode(techParameters.MaterialStandardId, techParameters.MaterialClassId, techParameters.MaterialConditionId, techParameters.ToolMaterialIdFloor, techParameters.TypeOfCutIdFloor, techParameters.unit, techParameters.CalculationCutStyle, techParameters.DiameterFloor, techParameters.ToolNoFlutesFLoor, techParameters.ToolPitchFloor, techParameters.CutDepthFloor, 0)
                If Tech.HasClCode(rpmClCode) Then
                    rpmParam = Tech.Parameter(CStr(rpmClCode))
                    rpmParam.Value = node.Rpm
                    rpmParam.Source = EspritConstants.espTechItemSourceType.espTechFromCalculation
                    rpmParam.Expression = ""
                    TechProcessor.SetColors(Tech.Parameter(CStr(rpmClCode)))
                    rpmParam.Modified = False
                    rpmParam = Nothing
                End If
                If Tech.HasClCode(speedClCode) Then
                    speedParam = Tech.Parameter(CStr(speedClCode))
                    speedParam.Value = node.Speed
                    speedParam.Source = EspritConstants.espTechItemSourceType.espTechFromCalculation
                    speedParam.Expression = ""
                    TechProcessor.SetColors(Tech.Parameter(CStr(speedClCode)))
                    speedParam.Modified = False
                    speedParam = Nothing
                End If
                If Tech.HasClCode(feedPerMinuteClCode) Then
                    feedPerMinuteParam = Tech.Parameter(CStr(feedPerMinuteClCode))
                    feedPerMinuteParam.Value = node.FeedPerMinute
                    feedPerMinuteParam.Source = EspritConstants.espTechItemSourceType.espTechFromCalculation
                    feedPerMinuteParam.Expression = ""
                    TechProcessor.SetColors(Tech.Parameter(CStr(feedPerMinuteClCode)))
                    feedPerMinuteParam.Modified = False
                    feedPerMinuteParam = Nothing
                End If
                If Tech.HasClCode(feedPerFluteClCode) Then
                    feedPerFluteParam = Tech.Parameter(CStr(feedPerFluteClCode))
                    feedPerFluteParam.Value = node.FeedPerFlute
                    feedPerFluteParam.Source = EspritConstants.espTechItemSourceType.espTechFromCalculation
                    feedPerFluteParam.Expression = ""
                    TechProcessor.SetColors(Tech.Parameter(CStr(feedPerFluteClCode)))
                    feedPerFluteParam.Modified = False
                    feedPerFluteParam = Nothing
                End If
                If Tech.HasClCode(zFeedPerMinuteClCode) Then
                    zFeedPerMinuteParam = Tech.Parameter(CStr(zFeedPerMinuteClCode))
                    zFeedPerMinuteParam.Value = node.FeedPerMinute * FPMConvFactor
                    zFeedPerMinuteParam.Source = EspritConstants.espTechItemSourceType.espTechFromCalculation
                    zFeedPerMinuteParam.Expression = ""
                    TechProcessor.SetColors(Tech.Parameter(CStr(zFeedPerMinuteClCode)))
                    zFeedPerMinuteParam.Modified = False
                    zFeedPerMinuteParam = Nothing
                End If
                If Tech.HasClCode(zFeedPerFluteClCode) Then
                    zFeedPerFluteParam = Tech.Parameter(CStr(zFeedPerFluteClCode))
                    zFeedPerFluteParam.Value = node.FeedPerFlute * FPMConvFactor
                    zFeedPerFluteParam.Source = EspritConstants.espTechItemSourceType.espTechFromCalculation
                    zFeedPerFluteParam.Expression = ""
                    TechProcessor.SetColors(Tech.Parameter(CStr(zFeedPerFluteClCode)))
                    zFeedPerFluteParam.Modified = False
                    zFeedPerFluteParam = Nothing
                End If
            End If
        End If
        ' Runs after all groups, including when no group was enabled. It is skipped only by the
        ' early returns on the cut style.
        Me.TechHandler.UTechnoProvider.DoAfterSetSpeedFeeds()

    End Sub

    ''' <summary>
    ''' Collects the material, unit, cut style and per-tool data for the main, finish and floor
    ''' tools. A missing code leaves 0 or Guid.Empty, never an error; so does a type of cut that is
    ''' not chosen (""). Another present id code whose value is not a GUID string makes New Guid
    ''' throw a FormatException.
    ''' </summary>
    Friend Function GetTechnologySpeedFeedParameters(ByRef Tech As ValvaFen.Technology) As TechnologySpeedFeedParameters
        Dim techParameters As TechnologySpeedFeedParameters
        ' Every field starts at its default, so any field that no branch below sets stays at 0,
        ' Nothing or the empty id.
        techParameters = New TechnologySpeedFeedParameters
        'Renseignement des infos liées à l'outil : diamètre, nb dents, nb dents, matériau outil. longueur dent, nb lames, type coupe
        If Tech.HasClCode(CLCodes.CL_TOOLDIAM_218) Then
            ' Diameters, pitches and depths are read from DisplayValue, while flute counts, ids
            ' and selectors come from Value. CDbl throws on a display text that is not numeric.
            techParameters.Diameter = CDbl(Tech.Parameter(CStr(CLCodes.CL_TOOLDIAM_218)).DisplayValue)
        Else
            techParameters.Diameter = 0.0
        End If
        If Tech.HasClCode(CLCodes.CL_DIAMETER_1704) Then
            techParameters.DiameterFinish = CDbl(Tech.Parameter(CStr(CLCodes.CL_DIAMETER_1704)).DisplayValue)
        Else
            techParameters.DiameterFinish = 0.0
        End If
        If Tech.HasClCode(CLCodes.CL_TOOLNOFLUTES_239) Then
            techParameters.ToolNoFlutes = CInt(Tech.Parameter(CStr(CLCodes.CL_TOOLNOFLUTES_239)).Value)
        Else
            techParameters.ToolNoFlutes = 0
        End If
        If Tech.HasClCode(CLCodes.CL_NBOFTEETH_1722) Then
            techParameters.ToolNoFlutesFinish = CInt(Tech.Parameter(CStr(CLCodes.CL_NBOFTEETH_1722)).Value)
        Else
            techParameters.ToolNoFlutesFinish = 0
        End If
        If Tech.HasClCode(CLCodes.CL_PITCH_1725) Then
            techParameters.ToolPitchFinish = CDbl(Tech.Parameter(CStr(CLCodes.CL_PITCH_1725)).DisplayValue)
        Else
            techParameters.ToolPitchFinish = 0
        End If
        If Tech.HasClCode(CLCodes.CL_TOOLPITCH_240) Then
            techParameters.ToolPitch = CDbl(Tech.Parameter(CStr(CLCodes.CL_TOOLPITCH_240)).DisplayValue)
        Else
            techParameters.ToolPitch = 0
        End If
        If Tech.HasClCode(CLCodes.CL_TOOLMATERIAL_191) Then
            ' The tool material falls back from code 191 to CL_TOOLMATERIAL. Both values are
            ' parsed with New Guid, so an id stored in any other form throws.
            techParameters.ToolMaterialId = New Guid(CStr(Tech.Parameter(CStr(CLCodes.CL_TOOLMATERIAL_191)).Value))
        Else
            If Tech.HasClCode(CLCodes.CL_TOOLMATERIAL) Then
                techParameters.ToolMaterialId = New Guid(CStr(Tech.Parameter(CStr(CLCodes.CL_TOOLMATERIAL)).Value))
            Else
                techParameters.ToolMaterialId = Guid.Empty
            End If
        End If
        ' A finish material value that is not a String (Nothing, for example) gives the empty id
        ' without any lookup.
        If Tech.HasClCode(CLCodes.CL_MATERIAL_1723) AndAlso TypeOf (Tech.Parameter(CStr(CLCodes.CL_MATERIAL_1723)).Value) Is String Then
            techParameters.ToolMaterialIdFinish = SelectedToolMaterial(CInt(CLCodes.CL_MATERIAL_1723), Tech, TechHandler, CLCodes.CL_MATERIAL_FREE_1727)
        Else
            techParameters.ToolMaterialIdFinish = Guid.Empty
        End If
        If Tech.HasClCode(CLCodes.CL_TIP_1702) Then
            techParameters.CutDepthFinish = CDbl(Tech.Parameter(CStr(CLCodes.CL_TIP_1702)).DisplayValue)
        Else
            techParameters.CutDepthFinish = 0
        End If
        If Tech.HasClCode(CLCodes.CL_TYPEAOFCUT2_258) Then
            techParameters.TypeOfCutIdFinish = TechHandler.TechCYBERIO.GuidFromString(CStr(Tech.Parameter(CStr(CLCodes.CL_TYPEAOFCUT2_258)).Value))
        Else
            techParameters.TypeOfCutIdFinish = Guid.Empty
        End If

        'Renseignement des infos liées à l'outil : diamètre, nb dents, nb dents, matériau outil. longueur dent, nb lames, type coupe
        If Tech.HasClCode(CLCodes.CL_TOOL3_1707) Then
            ' Unlike the other diameters, the floor diameter is not a technology parameter. It is
            ' read from the tool library for the tool id held in 1707.
            Dim toolId As String = ""
            toolId = CStr(Tech.Parameter(CStr(CLCodes.CL_TOOL3_1707)).Value)
            techParameters.DiameterFloor = Me.TechHandler.TechTools.GetParamValue(toolId, CStr(EspritTools.constToolParameterType.espDiameter))
        Else
            techParameters.DiameterFloor = 0.0
        End If

        If Tech.HasClCode(CLCodes.CL_TOOLNOFLUTES_1711) Then
            techParameters.ToolNoFlutesFLoor = CInt(Tech.Parameter(CStr(CLCodes.CL_TOOLNOFLUTES_1711)).Value)
        Else
            techParameters.ToolNoFlutesFLoor = 0
        End If
        If Tech.HasClCode(CLCodes.CL_PITCH_1726) Then
            techParameters.ToolPitchFloor = CDbl(Tech.Parameter(CStr(CLCodes.CL_PITCH_1726)).DisplayValue)
        Else
            techParameters.ToolPitchFloor = 0
        End If
        ' When both pitch codes are present, 1720 wins. Example: 1726 holds 2 and 1720 holds 3, so
        ' the floor pitch is 3. With only 1726, it stays 2; with neither, it is 0.
        If Tech.HasClCode(CLCodes.CL_PITCH_1720) Then
            techParameters.ToolPitchFloor = CDbl(Tech.Parameter(CStr(CLCodes.CL_PITCH_1720)).DisplayValue)
        ElseIf Not Tech.HasClCode(CLCodes.CL_PITCH_1726) Then
            techParameters.ToolPitchFloor = 0
        End If
        ' Same lookup as for the finish material, with its own free-text fallback code.
        If Tech.HasClCode(CLCodes.CL_MATERIAL_1724) AndAlso TypeOf (Tech.Parameter(CStr(CLCodes.CL_MATERIAL_1724)).Value) Is String Then
            techParameters.ToolMaterialIdFloor = SelectedToolMaterial(CInt(CLCodes.CL_MATERIAL_1724), Tech, TechHandler, CLCodes.CL_MATERIAL_FREE_1730)
        Else
            techParameters.ToolMaterialIdFloor = Guid.Empty
        End If
        If Tech.HasClCode(CLCodes.CL_TOTALTIPDESPESS_1721) Then
            techParameters.CutDepthFloor = CDbl(Tech.Parameter(CStr(CLCodes.CL_TOTALTIPDESPESS_1721)).DisplayValue)
        Else
            techParameters.CutDepthFloor = 0
        End If
        If Tech.HasClCode(CLCodes.CL_TYPEAOFCUT3_1718) Then
            techParameters.TypeOfCutIdFloor = TechHandler.TechCYBERIO.GuidFromString(CStr(Tech.Parameter(CStr(CLCodes.CL_TYPEAOFCUT3_1718)).Value))
        Else
            techParameters.TypeOfCutIdFloor = Guid.Empty
        End If
        'récupération du type de coupe
        If Tech.HasClCode(CLCodes.CL_TYPEAOFCUT_192) Then
            ' The main type of cut is the only one that GetSpeedFeedNode receives for the main
            ' group.
            techParameters.TypeOfCutId = TechHandler.TechCYBERIO.GuidFromString(CStr(Tech.Parameter(CStr(CLCodes.CL_TYPEAOFCUT_192)).Value))
        Else
            techParameters.TypeOfCutId = Guid.Empty
        End If

        'récupération de l'unité
        If Tech.HasClCode(CLCodes.CL_SPEEDFEEDCALCUNIT_493) Then
            ' Code 493 maps 1 to metric and 2 to inch. Any other value, or a missing code, gives
            ' Undefined.
            Select Case CInt(Tech.Parameter(CStr(CLCodes.CL_SPEEDFEEDCALCUNIT_493)).Value)
                Case 1
                    techParameters.unit = BRIVORIO.KBMDAL.Database.DataBaseConstants.CalculationUnit.Metric
                Case 2
                    techParameters.unit = BRIVORIO.KBMDAL.Database.DataBaseConstants.CalculationUnit.Inch
                Case Else
                    techParameters.unit = BRIVORIO.KBMDAL.Database.DataBaseConstants.CalculationUnit.Undefined
            End Select
        Else
            techParameters.unit = BRIVORIO.KBMDAL.Database.DataBaseConstants.CalculationUnit.Undefined
        End If

        'Recuperation du code_chemin
        If Tech.HasClCode("228") Then
            ' The knowledge base calculates slot (no, left or right compensation with 399 missing
            ' or 0) and solid cuts alike as milling. Without code 228 the cut style keeps its
            ' default value.
            Select Case CInt(Tech.Parameter("228").Value)
                Case EspritConstants.espCutterComp.espCutterCompNone, EspritConstants.espCutterComp.espCutterCompLeft, EspritConstants.espCutterComp.espCutterCompRight
                    If Tech.HasClCode("399") Then
                        Select Case CInt(Tech.Parameter("399").Value)
                            Case 0
                                techParameters.CalculationCutStyle = KBMDAL.Database.DataBaseConstants.CalculationCutStyle.Milling
                            Case Else
                                techParameters.CalculationCutStyle = KBMDAL.Database.DataBaseConstants.CalculationCutStyle.Milling
                        End Select
                    Else
                        techParameters.CalculationCutStyle = KBMDAL.Database.DataBaseConstants.CalculationCutStyle.Milling
                    End If
                Case Else
                    techParameters.CalculationCutStyle = KBMDAL.Database.DataBaseConstants.CalculationCutStyle.Milling
            End Select
        End If

        'récupération du type de matériau
        If Tech.HasClCode(CLCodes.CL_MATERIALTYPE_418) Then
            ' The material class falls back from 418 to 334. Values 1 and 2 are read as an id the way
            ' the types of cut are: being no id, they give the empty id (any class), as any other
            ' value or neither code present does.
            Select Case CDbl(Tech.Parameter(CStr(CLCodes.CL_MATERIALTYPE_418)).Value)
                Case 1, 2
                    techParameters.MaterialClassId = TechHandler.TechCYBERIO.GuidFromString(CStr(Tech.Parameter(CStr(CLCodes.CL_MATERIALTYPE_418)).Value))
                Case Else
                    techParameters.MaterialClassId = Guid.Empty
            End Select
        Else
            If Tech.HasClCode(CLCodes.CL_MATERIALTYPE_334) Then
                Select Case CDbl(Tech.Parameter(CStr(CLCodes.CL_MATERIALTYPE_334)).Value)
                    Case 1, 2
                        techParameters.MaterialClassId = TechHandler.TechCYBERIO.GuidFromString(CStr(Tech.Parameter(CStr(CLCodes.CL_MATERIALTYPE_334)).Value))
                    Case Else
                        techParameters.MaterialClassId = Guid.Empty
                End Select
            Else
                techParameters.MaterialClassId = Guid.Empty
            End If
        End If
        ' The material standard falls back from 194 to 333, then to the empty id.
        If Tech.HasClCode(CLCodes.CL_MATERIALSTANDARDID_194) Then
            techParameters.MaterialStandardId = New Guid(CStr(Tech.Parameter(CStr(CLCodes.CL_MATERIALSTANDARDID_194)).Value))
        Else
            If Tech.HasClCode(CLCodes.CL_MATERIALSTANDARDID_333) Then
                techParameters.MaterialStandardId = New Guid(CStr(Tech.Parameter(CStr(CLCodes.CL_MATERIALSTANDARDID_333)).Value))
            Else
                techParameters.MaterialStandardId = Guid.Empty
            End If
        End If
        ' The material condition falls back from 221 to 222 to 335, then to the empty id.
        If Tech.HasClCode(CLCodes.CL_MATERIALCONDITIONID_221) Then
            techParameters.MaterialConditionId = New Guid(CStr(Tech.Parameter(CStr(CLCodes.CL_MATERIALCONDITIONID_221)).Value))
        Else
            If Tech.HasClCode(CLCodes.CL_MATERIALCONDITIONID_222) Then
                techParameters.MaterialConditionId = New Guid(CStr(Tech.Parameter(CStr(CLCodes.CL_MATERIALCONDITIONID_222)).Value))
            Else
                If Tech.HasClCode(CLCodes.CL_MATERIALCONDITIONID_335) Then
                    techParameters.MaterialConditionId = New Guid(CStr(Tech.Parameter(CStr(CLCodes.CL_MATERIALCONDITIONID_335)).Value))
                Else
                    techParameters.MaterialConditionId = Guid.Empty
                End If
            End If
        End If
        Return techParameters
    End Function
    ''' <summary>
    ''' The knowledge-base id of the tool material a material parameter names: its value when that
    ''' is an id, else the cutter material of that name (or, when the parameter is empty, of the name
    ''' in the free-text parameter); the empty id when none is found.
    ''' </summary>
    Friend Function SelectedToolMaterial(ByVal ClCode As Integer, ByRef Tech As ValvaFen.Technology, ByVal Handler As BaseTechHandler, ByVal FreeClCode As Integer) As Guid
        ' CStr turns a value of Nothing into an empty string, which leads to the free-text branch.
        Dim Name As String = CStr(Tech.Parameter(CStr(ClCode)).Value)
        Dim Id As Guid
        ' A value that already parses as an id is returned as is, without loading the material
        ' list. That id need not exist in the knowledge base.
        If Guid.TryParse(Name, Id) Then Return Id
        ' The free-text code is consulted only when the named parameter is empty, not when its
        ' name fails to match.
        If Name = "" AndAlso Tech.HasClCode(FreeClCode) Then Name = CStr(Tech.Parameter(CStr(FreeClCode)).Value)
        If Name = "" Then Return Guid.Empty
        ' The material list is loaded again from the knowledge base on every call that gets this
        ' far.
        Dim Materials As New KBMDAL.Collections.SpeedsFeeds.CutterMaterials
        Materials.Fill()
        For i As Integer = 0 To Materials.Count - 1
            ' The match ignores case, and the first matching entry wins. Example: "carbide"
            ' matches an entry named "Carbide" and returns that entry's id.
            If String.Compare(Materials(i).Name, Name, True) = 0 Then Return Materials(i).Id
        Next
        Return Guid.Empty
    End Function
#End Region
#Region "Constructor"
    Sub New(ByVal handler As BaseTechHandler)
        ' The handler must already hold an edited technology, because its event is subscribed
        ' immediately.
        m_techHandler = handler
        ' The technology tells of a change of what its speeds and feeds depend on.
        AddHandler handler.EditTechnology.OnFeedSpeed, AddressOf OnFeedSpeed
    End Sub

#End Region
#Region "IDisposable"
    Private disposedValue As Boolean ' Pour détecter les appels redondants

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)

        ' Removing the handler stops the technology's events from reaching this instance after
        ' disposal. If the technology is already gone, there is nothing to unsubscribe from.
        If disposing AndAlso m_techHandler.EditTechnology IsNot Nothing Then RemoveHandler m_techHandler.EditTechnology.OnFeedSpeed, AddressOf OnFeedSpeed

    End Sub

#Region " Déposer "

    ' Ce code a été ajouté par Visual Basic pour permettre un dépôt correct d'un objet jetable.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ne modifiez pas ce code. Mettez le code de dépôt dans la procédure Dispose(ByVal disposing As Boolean).
        Dispose(True)
        ' Dispose(True) has already released the subscription, so no finalizer work remains.
        GC.SuppressFinalize(Me)
    End Sub

#End Region
#End Region

End Class
