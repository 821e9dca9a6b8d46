' Keeps the fields of a technology form consistent as the user edits them. Each public CL method
' handles one numeric parameter code: it reads values with GetValue, writes linked values with
' SetValue, or changes visibility with SetHiddenStatus and SetTabStatus. Speed and feed values
' come in pairs that are synced both ways, so editing either side recomputes the other, and a
' change to 418 or 194 also re-derives the three feeds 191, 192 and 190. DoDefaults runs the
' visibility handlers in a fixed order so the first layout matches the stored values. The
' selection helpers compare feature chains by graphics collection index to flag elements already
' picked under another code.
Imports Esprit

Public Class espTechMillFace_273 : Inherits BaseTech

    Public Overrides Sub DoAfterSetSpeedFeeds()
        ' Returns early while the inherited IsBeforeDoDefault flag is true; DoDefaults calls this
        ' as its final step.
        If IsBeforeDoDefault Then Exit Sub
        Call IsNullAllTool1Feedrate(Me)
    End Sub
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub

    Private Sub InputFeatures()
        ' With no feature attached, nothing is decided and the Islands tab and 1388 keep their
        ' current status.
        If Technology.Feature Is Nothing Then Exit Sub
        Dim MyFeatureSet As Esprit.FeatureSet = Nothing
        ' TryCast yields Nothing for any feature that is not a FeatureSet, and such features fall
        ' through to the branch at the end.
        MyFeatureSet = TryCast(Technology.Feature, Esprit.FeatureSet)
        If MyFeatureSet IsNot Nothing Then
            ' For type 9, 1388 is unhidden and CL1388 then sets the Islands tab status from 1388's
            ' value, replacing the False passed just before; other set types pass True and hide
            ' 1388.
            If MyFeatureSet.Type = 9 Then
                SetTabStatus(False, "Islands")
                SetHiddenStatus(1388, False)
                CL1388()
            Else
                SetTabStatus(True, "Islands")
                SetHiddenStatus(1388, True)
            End If
            Exit Sub
        End If
        ' Reached only for a non-FeatureSet feature, which is handled exactly like a type-9 set.
        SetTabStatus(False, "Islands")
        SetHiddenStatus(1388, False)
        CL1388()
    End Sub
    Public Overrides Sub DoDefaults()
        ' Setup calls come first, then the feature-dependent tab state, then CL1762, then the
        ' visibility handlers, and the null-feed check last so it sees the final feed values.
        Call SetLatheHeadsSpindles(Me)
        Call UnLockAll(Me)
        Call InputFeatures()
        Call CL1762()
        Call CL189() : Call CL1361() : Call CL1700() : Call CL718() : Call CL175()
        Call DoAfterSetSpeedFeeds()
    End Sub

    ''' <summary>
    ''' Re-derives values in sequence: spindle speed from 418, the three feed pairs, then both
    ''' step-over pairs (1363 to 1373 and 444 to 217), whose converters are given 498.
    ''' </summary>
    Public Sub CL498()
        '///TECHNOLOGY///
        If IsBeforeDoDefault Then Exit Sub
        'OperationSpeedInMMin->CuttingSpeed
        'OperationSpeedsInCPT->SpindleSpeed
        'OperationSpeedInFPT->FeedPerToothXY
        'OperationSpeedInFPT->FeedPerToothZ
        'OperationSpeedInFPT->PlungeFeed
        Call CL418() : Call CL416() : Call CL417() : Call CL419() : Call CL1363() : Call CL444()
    End Sub

    Public Sub CL418()
        ' A zero in 418 leaves 194 untouched; afterwards CL416, CL417 and CL419 re-derive 191, 192
        ' and 190 from their per-tooth values.
        If CDbl(GetValue(418)) <> 0 Then SetValue(194, Speed_RPMfromSPM(Me))
        Call CL416() : Call CL417() : Call CL419()
        Call IsNullSpindleSpeed(Me)
    End Sub
    Public Sub CL194()
        ' Unlike CL418 there is no zero guard here, so 418 is overwritten on every call before the
        ' three feeds are rebuilt.
        SetValue(418, Speed_SPMfromRPM(Me))
        Call CL416() : Call CL417() : Call CL419()
        Call IsNullSpindleSpeed(Me)
    End Sub
    Public Sub CL191()
        ' Only 416 is back-computed; CL416 is not called, so the edit does not bounce back into
        ' 191.
        SetValue(416, Feed_PTfromPM(Me))
        Call IsNullXYFeedrate(Me)
    End Sub
    Public Sub CL416()
        ' The zero guard keeps a blank per-tooth value from overwriting the other field, e.g. 416
        ' = 0 leaves 191 as typed.
        If CDbl(GetValue(416)) <> 0 Then SetValue(191, Feed_PMfromPT(Me))
        Call IsNullXYFeedrate(Me)
    End Sub
    Public Sub CL192()
        SetValue(417, ZFeed_PTfromPM(Me))
        Call IsNullZFeedrate(Me)
    End Sub
    Public Sub CL417()
        ' Same zero-guarded pattern as the XY pair, applied to 417 and 192.
        If CDbl(GetValue(417)) <> 0 Then SetValue(192, ZFeed_PMfromPT(Me))
        Call IsNullZFeedrate(Me)
    End Sub
    Public Sub CL189()
        ' When 189 is false, both 419 and 190 are hidden.
        SetHiddenStatus(419, Not CBool(GetValue(189))) : SetHiddenStatus(190, Not CBool(GetValue(189)))
        Call IsNullMaxFeedRate(Me)
    End Sub
    Public Sub CL190()
        SetValue(419, MaximumFeed_PTfromPM(Me))
        Call IsNullMaxFeedRate(Me)
    End Sub
    Public Sub CL419()
        If CDbl(GetValue(419)) <> 0 Then SetValue(190, MaximumFeed_PMfromPT(Me))
        Call IsNullMaxFeedRate(Me)
    End Sub

    Public Sub CL1762()
        'Use FS KnowledgeBase Value
        Call UseFeedSpeedKB(Me)
    End Sub

    Public Sub CL432()
        '///TECHNOLOGY///
    End Sub
    Public Sub CL1361()
        ' Only 2 unhides 1362; 0 and 1 hide it, and any other value leaves its status unchanged.
        Select Case CInt(GetValue(1361))
            Case 2
                SetHiddenStatus(1362, False)
            Case 0
                SetHiddenStatus(1362, True)
            Case 1
                SetHiddenStatus(1362, True)
        End Select
    End Sub
    Public Sub CL1363()
        ' CInt rounds before the comparison, so 99.6 becomes 100 and shows 1704, while 99.4
        ' becomes 99 and hides it.
        SetHiddenStatus(1704, CInt(GetValue(1363)) < 100)
        SetValue(1373, StepOverFromStepOverPercent(CDbl(GetValue(1363)), 498, Me))
    End Sub
    Public Sub CL1373()
        ' This is the inverse of CL1363 but does not re-run the 1704 visibility check.
        SetValue(1363, StepOverPercentFromStepOver(CDbl(GetValue(1373)), 498, Me))
    End Sub

    Public Sub CL1388()
        ' Passes True to SetTabStatus exactly when 1388 is 0.
        SetTabStatus(CInt(GetValue(1388)) = 0, "Islands")
    End Sub

    Public Sub CL1700()
        SetHiddenStatus(216, CInt(GetValue(1700)) <> 0)
    End Sub

    Public Sub CL718()
        ' 0 shows the five fields listed in SetFaceOverHangStatus, 1 and 2 hide them, and any
        ' other value changes nothing.
        Select Case CInt(GetValue(718))
            Case 0
                Call SetFaceOverHangStatus(True)
            Case 1
                Call SetFaceOverHangStatus(False)
            Case 2
                Call SetFaceOverHangStatus(False)
        End Select
    End Sub
    Private Sub SetFaceOverHangStatus(Visible As Boolean)
        ' Visible is negated because SetHiddenStatus takes a hidden flag.
        SetHiddenStatus(217, Not Visible) : SetHiddenStatus(444, Not Visible) : SetHiddenStatus(1373, Not Visible) : SetHiddenStatus(1363, Not Visible) : SetHiddenStatus(1749, Not Visible)
    End Sub

    Public Sub CL444()
        ' Same converter as CL1363, applied to the 444/217 pair; there is no zero guard, so 0 is
        ' converted too.
        SetValue(217, StepOverFromStepOverPercent(CDbl(GetValue(444)), 498, Me))
    End Sub
    Public Sub CL217()
        SetValue(444, StepOverPercentFromStepOver(CDbl(GetValue(217)), 498, Me))
    End Sub

    Public Sub CL174()
        Call CheckForStartDepthError(Me)
    End Sub
    Public Sub CL176()
        Call CheckForTotalDepthError(Me)
    End Sub
    Public Sub CL175() 'DepthCut
        Call SetRetractFromIdpethParameters(Me)
    End Sub

#Region "Non Inclusive Selection"
    ''' <summary>
    ''' Clears feedback on CurrentClCode, then raises one error feedback there if any element
    ''' selected under OtherClCode also appears among CurrentClCode's elements. A Nothing array from
    ''' either lookup leaves the feedback cleared, and any exception is swallowed after the clear.
    ''' </summary>
    Private Sub MakeNonInclusiveSelection(ByVal OtherClCode As Integer, ByVal CurrentClCode As Integer)
        Dim AllowedSelectionArray() As Object = {}
        Dim CurrentSelectionArray() As Object = {}
        Dim ElementsAllreadyUsed() As Object = {}
        Dim i As Integer = 0
        Dim IsElementMatched As Boolean = False
        Try
            SetFeedBackOff(CurrentClCode)
            'allowed selection array. For example selection 3160(island) can have selection from(main)(3158)
            AllowedSelectionArray = TechElementsByClCode(Me, CurrentClCode)
            If AllowedSelectionArray Is Nothing Then Exit Sub
            'by providing clcode(island) 3160 we can retrive selection in 3160
            CurrentSelectionArray = TechElementsByClCode(Me, OtherClCode)
            If CurrentSelectionArray Is Nothing Then Exit Sub
            ' The loop keeps scanning after a match; a single match is enough to raise the one
            ' error.
            For i = 0 To CurrentSelectionArray.Length - 1
                Dim CurElement As Object = CurrentSelectionArray(i)
                If IsElementExistInArray(CurElement, AllowedSelectionArray) Then IsElementMatched = True
            Next
            If IsElementMatched Then Call SetFeedBackOn(CurrentClCode, "Some Feature(s) are already used by other Islands", True, Utechno.Provider.FeedbackIconType.stError)
        Catch ex As Exception
        End Try
    End Sub

    Private Function IsElementExistInArray(ByRef Element As Object, ByRef ArrayObject() As Object) As Boolean
        ' Scans from the end and returns at the first match, so the caller's loop costs elements
        ' times allowed entries comparisons.
        For Index As Integer = ArrayObject.Length - 1 To 0 Step -1
            Dim ObjItem As Object = ArrayObject(Index)
            If IsElementSame(Element, ObjItem) Then
                ObjItem = Nothing
                Return True
            Else
                ObjItem = Nothing
            End If
        Next
        Return False
    End Function

    Private Function IsElementSame(ByVal [Object1] As Object, ByVal [Object2] As Object) As Boolean
        Try
            ' Only FeatureChain objects can match, and anything else, including Nothing, compares
            ' False; two distinct chain references with GraphicsCollectionIndex 5 count as the
            ' same.
            Dim FeatureChainFirst As Esprit.FeatureChain = TryCast([Object1], Esprit.FeatureChain)
            Dim FeatureChainSecond As Esprit.FeatureChain = TryCast([Object2], Esprit.FeatureChain)
            If FeatureChainFirst Is Nothing Or FeatureChainSecond Is Nothing Then Return False
            If FeatureChainFirst.GraphicsCollectionIndex = FeatureChainSecond.GraphicsCollectionIndex Then Return True Else Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

    Public Sub CL3162()
        ' Each of the three selection codes validates itself by passing its own code to
        ' CheckIfMainFeatureisSelected.
        Call CheckIfMainFeatureisSelected(3162, Me)
    End Sub
    Public Sub CL3161()
        Call CheckIfMainFeatureisSelected(3161, Me)
    End Sub
    Public Sub CL3160()
        Call CheckIfMainFeatureisSelected(3160, Me)
    End Sub

    Public Sub CL411() '///TECHNOLOGY///
    End Sub
    Public Sub CL227()
    End Sub
    Public Sub CL272()
    End Sub

    Public Sub CL1364()
    End Sub
    Public Sub CL7()
    End Sub
    Public Sub CL1362()
    End Sub
    Public Sub CL1385()
    End Sub
    Public Sub CL1387()
    End Sub
    Public Sub CL1391()
    End Sub

    Public Sub CL613()
    End Sub
    Public Sub CL1704()
    End Sub
    Public Sub CL1749()
    End Sub

    Public Sub CL935()
    End Sub
    Public Sub CL433()
    End Sub
    Public Sub CL443()
    End Sub
    Public Sub CL172()
    End Sub
    Public Sub CL177()
    End Sub
    Public Sub CL216()
    End Sub
    Public Sub CL233()
    End Sub
    Public Sub CL246()
    End Sub
    Public Sub CL241()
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
    Public Sub CL640()
    End Sub
End Class
