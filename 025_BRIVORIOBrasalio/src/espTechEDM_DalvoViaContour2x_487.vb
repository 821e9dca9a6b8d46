' Links each parameter of a 2-axis DalvoVia contour page to a shared WireEDM routine. DoDefaults
' unlocks every parameter and stores the operation type. It then runs the 2-axis initialization
' and builds the allowed choices for the cut type (5052). The entry strategy (5032) and entry type
' (5318) are copied into the exit strategy (5301) and exit type (5302). Each of those copies is
' followed by the matching exit handler, so the exit side is rebuilt after an entry edit.
' OperationType is stored only in DoDefaults, and every handler that passes it uses that stored
' value.
Imports ESPRIT.Const
Imports ESPRIT.Fkt
Imports ESPRIT.Var

''' <summary>
''' DalvoVia 2-axis contour page. Empty CLn handlers take no action when their parameter changes.
''' The others call each other, so one change can update several parameters.
''' </summary>
Public Class espTechEDM_DalvoViaContour2x_487 : Inherits BaseTech
    ''' <summary>
    ''' Set once in DoDefaults and passed to DalvoViaTypeOfMachining and DalvoViaExitStrategy.
    ''' Before DoDefaults runs it holds the Short default of 0.
    ''' </summary>
    Private OperationType As Short
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6

    Public Sub New()
        'leave this sub empty
    End Sub
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub
    Public Overrides Sub DoBeforeRebuild()

    End Sub
    Public Overrides Sub DoAfterRebuild()

    End Sub
    Public Overrides Sub DoDefaults()

        Call UnLockAll(Me)
        ' The order matters. OperationType must be stored before InitializationDalvoVia2axis
        ' receives it, and SetCutTypeEnums runs last so the choice list uses the 594 and 5052
        ' values the initialization left behind.
        OperationType = WireEDM.SetOperationType(Me)
        WireEDM.InitializationDalvoVia2axis(Me, OperationType)
        SetCutTypeEnums()
    End Sub

    Public Sub CL5164()
        WireEDM.DalvoViaAECI(Me)
    End Sub
    Public Sub CL5165()
        WireEDM.DalvoViaAEFA(Me)
    End Sub
    Public Sub CL5168()
        WireEDM.DalvoViaAERP(Me)
    End Sub
    Public Sub CL5169()
        WireEDM.DalvoViaAESF(Me)
    End Sub
    Public Sub CL5104()
        WireEDM.DalvoViaAEFAReset(Me)
    End Sub
    Public Sub CL5107()
        WireEDM.DalvoViaAEFASetBit(Me)
    End Sub
    Public Sub CL5110()
        ' After the wait-bit routine, the bit timeout handler runs too, so the timeout is
        ' re-derived whenever 5110 changes.
        WireEDM.DalvoViaAEFAWaitBit(Me)
        CL5113()
    End Sub
    Public Sub CL5113()
        WireEDM.DalvoViaWaitBitTimeOut(Me)
    End Sub
    Public Sub CL5115()
        WireEDM.DalvoViaAEFASetPort(Me)
    End Sub
    Public Sub CL5118()
        ' Same pairing as CL5110: a wait-pulse change also re-runs the port timeout routine
        ' through CL5122.
        WireEDM.DalvoViaAEFAWaitPulse(Me)
        CL5122()
    End Sub

    Public Sub CL5122()
        WireEDM.DalvoViaWaitPortTimeOut(Me)
    End Sub

    Public Sub CL5123()
        WireEDM.DalvoViaAEFASetPulse(Me)
    End Sub

    Public Sub CL594()
        ' The cut-type choices depend on 594, so they are rebuilt first. The handler ends with
        ' CL5301, which rebuilds the exit strategy for the new machining type and then the exit
        ' type.
        Call SetCutTypeEnums()
        WireEDM.Direction(Me)
        WireEDM.DalvoViaTypeOfMachining(Me, OperationType)
        WireEDM.HideLandAndTaperForOpenTalvevio(Me)
        CL5301()
    End Sub

    Public Sub CL5052()
        ' After the cut type is handled, CL5244 pulls data from the feature again.
        WireEDM.DalvoViaCutType(Me)
        CL5244()
    End Sub
    Public Sub CL5244()
        WireEDM.DalvoViaDataFromFeature(Me)
    End Sub
    Public Sub CL5032()
        WireEDM.DalvoViaEntryStrategy(Me)
        ' The exit strategy is made to match the entry strategy. CL5301 then rebuilds the exit
        ' side, and CL5318 copies the entry type over the exit type. So DalvoViaExitType runs
        ' twice, and 5302 ends equal to 5318.
        SetValue(5301, GetValue(5032))
        CL5301()
        CL5318()
    End Sub
    Public Sub CL5318()
        WireEDM.DalvoViaEntryType(Me)
        ' The entry type overwrites the exit type, then CL5302 handles the exit type.
        SetValue(5302, GetValue(5318))
        CL5302()
    End Sub
    Public Sub CL5301()
        ' Needs the stored OperationType. It is always followed by the exit-type routine, because
        ' the exit type depends on the strategy.
        WireEDM.DalvoViaExitStrategy(Me, OperationType)
        CL5302()
    End Sub
    Public Sub CL5302()
        WireEDM.DalvoViaExitType(Me)
    End Sub
    Public Sub CL5159()
        WireEDM.DalvoViaInternalCorner(Me)
    End Sub
    Public Sub CL5161()
        WireEDM.DalvoViaExternalCorner(Me)
    End Sub
    Public Sub CL5320()
        WireEDM.DalvoViaThreadHole(Me)
    End Sub
    Public Sub CL284()

    End Sub
    Public Sub CL549()

    End Sub
    Public Sub CL282()

    End Sub
    Public Sub CL7()

    End Sub
    Public Sub CL302()

    End Sub
    Public Sub CL850()

    End Sub
    Public Sub CL588()

    End Sub
    Public Sub CL586()

    End Sub
    Public Sub CL589()

    End Sub
    Public Sub CL584()

    End Sub

    Public Sub CL587()

    End Sub

    Public Sub CL581()

    End Sub
    Public Sub CL607()

    End Sub
    Public Sub CL606()

    End Sub
    Public Sub CL605()

    End Sub
    Public Sub CL604()

    End Sub
    Public Sub CL603()

    End Sub
    Public Sub CL602()

    End Sub
    Public Sub CL601()

    End Sub
    Public Sub CL598()

    End Sub
    Public Sub CL599()

    End Sub
    Public Sub CL593()

    End Sub
    Public Sub CL5230()

    End Sub
    Public Sub CL595()

    End Sub
    Public Sub CL592()

    End Sub

    Public Sub CL596()

    End Sub

    Public Sub CL597()
        ' Passes its own parameter number so the check knows which value to validate.
        WireEDMErrorChecking.CheckFileNameValidity(Me, 597)
    End Sub
    Public Sub CL620()

    End Sub
    Public Sub CL619()

    End Sub
    Public Sub CL618()

    End Sub
    Public Sub CL617()

    End Sub
    Public Sub CL616()

    End Sub
    Public Sub CL615()

    End Sub
    Public Sub CL614()

    End Sub
    Public Sub CL612()

    End Sub
    Public Sub CL611()

    End Sub
    Public Sub CL610()

    End Sub
    Public Sub CL609()

    End Sub
    Public Sub CL608()

    End Sub
    Public Sub CL613()

    End Sub
    Public Sub CL5250()

    End Sub
    Public Sub CL5249()

    End Sub
    Public Sub CL90()

    End Sub
    Public Sub CL639()

    End Sub
    Public Sub CL638()

    End Sub
    Public Sub CL637()

    End Sub
    Public Sub CL636()

    End Sub
    Public Sub CL635()

    End Sub
    Public Sub CL634()

    End Sub
    Public Sub CL633()

    End Sub
    Public Sub CL632()

    End Sub
    Public Sub CL631()

    End Sub
    Public Sub CL122()

    End Sub

    Public Sub CL5028()

    End Sub
    Public Sub CL5035()

    End Sub
    Public Sub CL5034()

    End Sub
    Public Sub CL5024()

    End Sub
    Public Sub CL5036()

    End Sub
    Public Sub CL5051()

    End Sub
    Public Sub CL5049()

    End Sub
    Public Sub CL5050()

    End Sub
    Public Sub CL5048()

    End Sub

    Public Sub CL5317()

    End Sub
    Public Sub CL5322()

    End Sub
    Public Sub CL5321()

    End Sub

    Public Sub CL5319()

    End Sub
    Public Sub CL5043()
        ' Replaces a negative entry with its magnitude, so -0.25 is stored as 0.25. Zero and
        ' positive values are left as they are.
        If CDbl(GetValue(5043)) < 0 Then
            SetValue(5043, Math.Abs(CDbl(GetValue(5043))))
        End If
    End Sub

    Public Sub CL5041()
        ' Same sign rule as CL5043, applied to 5041.
        If CDbl(GetValue(5041)) < 0 Then
            SetValue(5041, Math.Abs(CDbl(GetValue(5041))))
        End If
    End Sub
    Public Sub CL5042()

    End Sub
    Public Sub CL5040()

    End Sub
    Public Sub CL5326()

    End Sub
    Public Sub CL5325()

    End Sub
    Public Sub CL5044()
        ' 5303 always mirrors 5044 when this handler runs.
        SetValue(5303, GetValue(5044))
    End Sub

    Public Sub CL5323()

    End Sub
    Public Sub CL172()

    End Sub

    Public Sub CL5071()

    End Sub
    Public Sub CL179()

    End Sub
    Public Sub CL5082()

    End Sub
    Public Sub CL5087()

    End Sub
    Public Sub CL5086()

    End Sub
    Public Sub CL5085()

    End Sub
    Public Sub CL5081()

    End Sub

    Public Sub CL5080()

    End Sub

    Public Sub CL5079()

    End Sub
    Public Sub CL5084()

    End Sub
    Public Sub CL5078()

    End Sub

    Public Sub CL5083()

    End Sub

    Public Sub CL5077()

    End Sub
    Public Sub CL5072()

    End Sub

    Public Sub CL5076()

    End Sub
    Public Sub CL5074()

    End Sub

    Public Sub CL5075()

    End Sub
    Public Sub CL5073()

    End Sub
    Public Sub CL176()

    End Sub
    Public Sub CL450()

    End Sub
    Public Sub CL751()

    End Sub

    Public Sub CL5103()

    End Sub
    Public Sub CL5102()

    End Sub
    Public Sub CL5101()

    End Sub
    Public Sub CL5100()

    End Sub

    Public Sub CL5090()

    End Sub

    Public Sub CL5089()

    End Sub
    Public Sub CL5088()

    End Sub
    Public Sub CL5119()

    End Sub
    Public Sub CL5117()

    End Sub

    Public Sub CL5116()

    End Sub
    Public Sub CL5114()

    End Sub

    Public Sub CL5112()

    End Sub
    Public Sub CL5111()

    End Sub
    Public Sub CL5109()

    End Sub
    Public Sub CL5108()

    End Sub
    Public Sub CL5106()

    End Sub
    Public Sub CL5105()

    End Sub
    Public Sub CL233()

    End Sub
    Public Sub CL225()

    End Sub
    Public Sub CL236()

    End Sub
    Public Sub CL235()

    End Sub
    Public Sub CL5121()
        ' Runs the same port-timeout routine as CL5122.
        WireEDM.DalvoViaWaitPortTimeOut(Me)
    End Sub
    Public Sub CL5120()

    End Sub
    Public Sub CL245()

    End Sub
    Public Sub CL243()

    End Sub
    Public Sub CL514()

    End Sub
    Public Sub CL5277()
        ' Copies 5277 into 5280 only when 594 is 1 or 2. For any other value of 594, 5280 keeps
        ' its own value.
        If CInt(GetValue(594)) = 2 Or CInt(GetValue(594)) = 1 Then
            SetValue(5280, GetValue(5277))
        End If
    End Sub

    Public Sub CL5278()
        ' Same rule as CL5277: 5278 is copied into 5281 only when 594 is 1 or 2.
        If CInt(GetValue(594)) = 2 Or CInt(GetValue(594)) = 1 Then
            SetValue(5281, GetValue(5278))
        End If
    End Sub

    Public Sub CL5344()
        WireEDM.FeatureExtension(Me)
    End Sub
    Private Sub SetCutTypeEnums()
        ' Limits the choices for 5052 by the value of 594. For 594 = 3 or 4 only 1, 2 and 3 are
        ' offered, plus the current 5052 if it is 4, 5 or 6, so that value stays in the list. For
        ' example, 594 = 4 with 5052 = 6 gives {1, 2, 3, 6}. Any other 594 offers 1 through 6.
        Dim types() As Integer

        If CInt(GetValue(594)) = 3 Or CInt(GetValue(594)) = 4 Then
            ReDim types(2)
            types(0) = 1
            types(1) = 2
            types(2) = 3

            If CInt(GetValue(5052)) = 4 Or CInt(GetValue(5052)) = 5 Or CInt(GetValue(5052)) = 6 Then
                ' Preserve keeps the three entries already filled while the array grows to four.
                ReDim Preserve types(3)
                types(3) = CInt(GetValue(5052))
            End If
        Else
            ReDim types(5)
            types(0) = 1
            types(1) = 2
            types(2) = 3
            types(3) = 4
            types(4) = 5
            types(5) = 6
        End If

        ' The list is applied on every call, so it tracks each change to 594 made through CL594.
        SetEnumeration(5052, types)
    End Sub
End Class
