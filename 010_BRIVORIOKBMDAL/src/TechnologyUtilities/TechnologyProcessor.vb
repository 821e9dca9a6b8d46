Option Strict Off
Option Explicit On

Imports System.Drawing
Imports System.Windows.Forms
Imports EspritConstants

Namespace TechnologyUtilities
''' <summary>
''' Fills an ValvaFen from several sources in layers, where each later layer overwrites the
''' one before. It colours parameters by their source and writes parameters back to KB steps,
''' default steps or the user settings file. The colour settings object is the only state it holds.
''' </summary>
Public Class TechnologyProcessor
    Implements IDisposable

    Dim m_CYBERIOColors As New BRIVORIO.KBMDAL.CYBERIOSettings.Colors

#Region " IDisposable Support "

    Dim disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Dispose only drops the reference to the colour settings. The flag is set on every call,
        ' so further calls do nothing more.
        If Not Me.disposedValue Then
            If Not m_CYBERIOColors Is Nothing Then
                m_CYBERIOColors = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

    ''' <summary>
    ''' Sets the user default file
    ''' </summary>
    ''' <param name="Tech"></param>
    ''' <remarks>All technologies must have a user default file</remarks>
    Sub SetTechnologyLastUserFileDefaults(ByRef Tech As ValvaFen.Technology)

        Dim FileName$
        Dim Temptech As ValvaFen.Technology
        Dim p As ValvaFen.Parameter

        ' Get the name of the last saved user default file
        FileName$ = GetTechnologyLastUserSettingsFile(Tech.TechnologyType)

        ' If the user file does not exist do nothing and be glad
        ' Actually empty file may exist
        If Not System.IO.File.Exists(FileName$) Then
            ' When there is no user file, Tech keeps whatever earlier layers put into it.
            Exit Sub
        End If

        ' Temporary technology object operator on one which we'll actually use
        Temptech = Tech.Duplicate

        ' A failed open is ignored, and the loop below then runs over whatever Temptech holds.
        ' Reading into a duplicate means only the filtered parameters reach Tech, never the whole
        ' file.
        Try
            ' Open the users default file into the temp tech object
            Temptech.Open(FileName$)
        Catch ex As Exception
        End Try

        ' Perform adjustments on the actual tech object
        For Each p In Temptech

            ' Internally locked parameters take a separate path. That path handles only
            ' user-sourced entries, can add reserved codes missing from Tech, and also copies the
            ' caption.
            If p.InternalLocked Then GoTo InternalLockedParam

            Select Case p.Source
                ' Only User and Computed entries come from the user file. Entries with any other
                ' source are left as the earlier layers set them.
                Case espTechItemSourceType.espTechItemSourceUser, _
                     espTechItemSourceType.espTechItemSourceComputed

                    ' Skip parameters whose value not cannot be changes
                    ' This check should be redundant
                    If p.LockValue Then Exit Select

                    ' Skip parameters which don't exist on the destination object
                    If Tech.HasClCode(p.ClCode) = False Then Exit Select

                    ' A failure anywhere in this block skips the rest of this parameter and moves
                    ' on to the next one.
                    Try
                        ' Set the expression value to the destination object, regardless of what it is
                        ' If parameter is of type TextString and it doesn't contain a valid expression,
                        ' this operation will fail automatically and quietly
                        ' Set expression value to new object
                        Select Case p.ClCode
                            ' For these three codes the expression is not copied, but the value,
                            ' source, hidden and locked flags below still are.
                            Case 3210, 3214, 3211
                                ' *** Potential error with these parameters
                            Case Else
                                Try
                                    ' This inner try makes sure an expression that Tech rejects
                                    ' does not stop the value copy below.
                                    Tech(CStr(p.ClCode)).Expression = p.Expression
                                Catch ex As Exception
                                End Try
                        End Select

                        ' Source has to remain Computed (not set in change parameter using name?)
                        ' Lock value has to be disabled
                        With Tech(CStr(p.ClCode))
                            ' The value is written after the expression, so the value saved in the
                            ' file is the last thing set.
                            .Value = p.Value
                            .Source = p.Source
                            .Hidden = p.Hidden  ' PROBABLY should not be hidden when loading file
                            .Locked = p.Locked  ' PROBABLY should not be locked when loading file
                            ' Clearing Modified means values loaded from the file do not count as
                            ' user edits.
                            .Modified = False
                        End With
                    Catch ex As Exception
                    End Try
            End Select
            ' Without this jump, every parameter that is not internally locked would fall through
            ' into the InternalLockedParam block.
            GoTo LoopEnd

InternalLockedParam:
            ' Internally locked entries with any source other than User are ignored.
            If p.Source = espTechItemSourceType.espTechItemSourceUser Then
                If Tech.HasClCode(p.ClCode) = False Then
                    ' If is it a predefined CYBERIO parameter and it does not exist on the destination object
                    ' add it to the destination object 
                    If Me.IsSystemReserved(p) = True Then
                        ' A missing code is added only when it is system reserved. Other missing
                        ' codes are then skipped by the HasClCode check below.
                        Tech.AddClCode(p.ClCode, p.TechnologyCodeType, p.Name)
                    End If
                End If

                ' Cannot change lock value from the file
                If Tech.HasClCode(p.ClCode) Then
                    Try
                        With Tech(CStr(p.ClCode))
                            .Value = p.Value
                            .Source = p.Source
                            .Hidden = p.Hidden
                            .Locked = p.Locked
                            .Caption = p.Caption
                            .Modified = False
                        End With
                    Catch ex As Exception
                    End Try
                End If
            End If

LoopEnd:
        Next

        ' Empty out (destroy) the temp technology object
        Temptech = Nothing
    End Sub

    ''' <summary>
    ''' A parameter counts as reserved when its caption equals "SYSTEM_RESERVED" or its ClCode is in
    ''' 4000..4300 inclusive. For example, 4000 and 4300 qualify but 4301 does not.
    ''' </summary>
    Private Function IsSystemReserved(ByVal param As ValvaFen.Parameter) As Boolean
        If param.Caption = "SYSTEM_RESERVED" Then Return True
        If param.ClCode >= 4000 AndAlso _
           param.ClCode <= 4300 Then Return True

        Return False
    End Function

    ''' <summary>
    ''' Get the default technology step by technology type
    ''' </summary>
    ''' <param name="TechnologyType"></param>
    ''' <param name="DefaultGroupId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDefaultTechStep(ByVal TechnologyType As Integer, ByVal DefaultGroupId As Guid) As Collections.DefaultTechnology.DefaultTechStep
        ' Returns the first step in the group whose espCuttingCycle equals TechnologyType, or
        ' Nothing when no step matches.
        Dim oDefaultTechSteps As New Collections.DefaultTechnology.DefaultTechSteps(False)

        oDefaultTechSteps.FillByGroupId(DefaultGroupId)

        Dim oTheStep As Collections.DefaultTechnology.DefaultTechStep = Nothing
        For Each oStep As Collections.DefaultTechnology.DefaultTechStep In oDefaultTechSteps
            If oStep.espCuttingCycle.Equals(TechnologyType) Then
                oTheStep = oStep
                Exit For
            End If
        Next

        Return oTheStep
    End Function

    ''' <summary>
    ''' Order: ESPRIT file defaults, then the group's CYBERIO default step, then the last user file. The
    ''' user file is applied only when the option is on and the CYBERIO defaults applied. It is always
    ''' applied when no default step applied.
    ''' </summary>
    Sub SetTechnologyComplete(ByRef Tech As ValvaFen.Technology, _
                              ByVal DefaultGroupId As Guid, _
                              ByVal Unit As KBMDAL.Database.DataBaseConstants.espUnit)

        Dim useUserDefaultFiles As New CYBERIOSettings.UserTechnology

        ' Set the ESPRIT system defaults
        Me.SetTechnologyFromESPRITFileDefaults(Tech, Unit)

        ' Set the CYBERIO defaults for whatever step they selected if it exists
        Dim success As Boolean = False
        Dim oDefaultTechStep As Collections.DefaultTechnology.DefaultTechStep = GetDefaultTechStep(Tech.TechnologyType, DefaultGroupId)
        If Not oDefaultTechStep Is Nothing Then
            success = Me.SetTechnologyFromCYBERIODefaults(Tech, oDefaultTechStep)
        End If

        ' success is False both when the group has no step for this type and when that step has no
        ' technology.
        If success Then
            ' Only set it from user default file if the user form option
            ' to use them is enabled
            If useUserDefaultFiles.LoadLastUserSettings Then
                Me.SetTechnologyLastUserFileDefaults(Tech)
            End If
        Else
            ' If not set from CYBERIO defaults automatically set the user defaults settings
            Me.SetTechnologyLastUserFileDefaults(Tech)
        End If

        useUserDefaultFiles = Nothing
    End Sub

    ''' <summary>
    ''' Sets the technology values based upon default CYBERIO settings or most recent settings
    ''' </summary>
    ''' <param name="Tech"></param>
    ''' <param name="ProcessStepId"></param>
    ''' <remarks></remarks>
    Sub SetTechnologyComplete(ByRef Tech As ValvaFen.Technology, _
                              ByVal ProcessStepId As Guid, _
                              ByVal DefaultGroupId As Guid, _
                              ByVal Unit As KBMDAL.Database.DataBaseConstants.espUnit)
        ' An empty step id applies nothing, not even the system defaults.
        If ProcessStepId.Equals(Guid.Empty) Then Exit Sub

        ' Set the ESPRIT system defaults
        Me.SetTechnologyFromESPRITFileDefaults(Tech, Unit)

        ' Set the user settings from the last user file
        ' Then set the CYBERIO defaults
        Me.SetTechnologyLastUserFileDefaults(Tech)
        If Not DefaultGroupId.Equals(Guid.Empty) Then
            Dim oDefaultTechStep As Collections.DefaultTechnology.DefaultTechStep
            oDefaultTechStep = GetDefaultTechStep(Tech.TechnologyType, DefaultGroupId)
            If Not oDefaultTechStep Is Nothing Then
                Me.SetTechnologyFromCYBERIODefaults(Tech, oDefaultTechStep)
            End If
        End If

        ' Set the CYBERIO settings from the step
        Me.SetTechnologyFromCYBERIOStep(Tech, ProcessStepId)
    End Sub

    ''' <summary>
    ''' Sets technology defaults from ESPRIT TechnologyDefaults file
    ''' </summary>
    Sub SetTechnologyFromESPRITFileDefaults(ByRef Tech As ValvaFen.Technology, ByVal unit As KBMDAL.Database.DataBaseConstants.espUnit)
        Dim FileName As String

        ' Get the name of the system default file
        FileName = GetTechnologySystemDefaultFile(Tech.TechnologyType, unit)

        If Not System.IO.File.Exists(FileName) Then Exit Sub

        ' Every copied parameter is tagged SystemDefault, whatever source the file recorded.
        Me.SetTechnologyFromFile(Tech, FileName, EspritConstants.espTechItemSourceType.espTechItemSourceSystemDefault)
    End Sub

    ''' <summary>
    ''' Sets colours from Param.Source. Sources not listed here keep their current colours.
    ''' TechDefault always uses fixed white on black rather than the colour settings.
    ''' </summary>
    Sub SetColors(ByRef Param As ValvaFen.Parameter)
        Select Case Param.Source
            Case EspritConstants.espTechItemSourceType.espTechItemSourceCYBERIODefaults
                Param.Background = m_CYBERIOColors.ToWin32Color(m_CYBERIOColors.TechSourceKBDefaultsBackColor)
                Param.Foreground = m_CYBERIOColors.ToWin32Color(m_CYBERIOColors.TechSourceKBDefaultsForeColor)

            Case EspritConstants.espTechItemSourceType.espTechItemSourceCYBERIOStep
                Param.Background = m_CYBERIOColors.ToWin32Color(m_CYBERIOColors.TechSourceKBStepBackColor)
                Param.Foreground = m_CYBERIOColors.ToWin32Color(m_CYBERIOColors.TechSourceKBStepForeColor)

            Case EspritConstants.espTechItemSourceType.espTechItemSourceComputed
                Param.Background = m_CYBERIOColors.ToWin32Color(m_CYBERIOColors.TechSourceUtechnoComputedBackColor)
                Param.Foreground = m_CYBERIOColors.ToWin32Color(m_CYBERIOColors.TechSourceUtechnoComputedForeColor)

            Case EspritConstants.espTechItemSourceType.espTechItemSourceUser
                Param.Background = m_CYBERIOColors.ToWin32Color(m_CYBERIOColors.TechSourceUserBackColor)
                Param.Foreground = m_CYBERIOColors.ToWin32Color(m_CYBERIOColors.TechSourceUserForeColor)

            Case EspritConstants.espTechItemSourceType.espTechItemSourceSystemDefault
                Param.Background = m_CYBERIOColors.ToWin32Color(m_CYBERIOColors.TechSourceDefaultsBackColor)
                Param.Foreground = m_CYBERIOColors.ToWin32Color(m_CYBERIOColors.TechSourceDefaultsForeColor)

            Case EspritConstants.espTechItemSourceType.espTechItemSourceTechDefault
                Param.Background = m_CYBERIOColors.ToWin32Color(Color.White)
                Param.Foreground = m_CYBERIOColors.ToWin32Color(Color.Black)
        End Select
    End Sub

    Sub SetColors(ByRef Tech As ValvaFen.Technology)
        Dim p As ValvaFen.Parameter
        For Each p In Tech
            Me.SetColors(p)
            ' This only clears the loop variable. The parameter itself is not affected.
            p = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Get a standard array of type of cuts
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>Standard for the default standard guid</remarks>
    Overloads Function GetTypeofCuts() As EspritConstants.ENUMPAIR()
        ' A Nothing standard makes the overload below fill every operation instead of one
        ' standard's operations.
        Return GetTypeofCuts(Nothing)
    End Function

    ''' <summary>
    ''' Get a standard array of type of cuts
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Overloads Function GetTypeofCuts(ByVal oStandard As BRIVORIO.KBMDAL.Collections.SpeedsFeeds.Standard) As EspritConstants.ENUMPAIR()
        ' Without a connection this returns Nothing rather than an empty array, so callers must
        ' check for Nothing.
        If BRIVORIO.KBMDAL.Database.DataConnection.IsValidConnection = False Then Return Nothing

        ' Fill an operations collection
        Dim oOperations As New BRIVORIO.KBMDAL.Collections.SpeedsFeeds.Operations

        If Not oStandard Is Nothing Then
            oOperations.FillByStandard(oStandard.Id)
        Else
            oOperations.Fill()
        End If

        ' Parse the operations list and create an ENUMPAIR array based on it
        ' Index into the emuparr one at a time, items by definition are already sorted by name
        Dim espenumparr(oOperations.Count - 1) As EspritConstants.ENUMPAIR

        ' With zero operations the array above has bounds 0 to -1 and is returned empty. The array
        ' keeps the collection's order.
        Dim i As Integer
        i = 0
        Dim espemp As EspritConstants.ENUMPAIR
        For Each oOperation As BRIVORIO.KBMDAL.Collections.SpeedsFeeds.Operation In oOperations
            ' The pair's identity is built from the operation's Guid string, and its name comes
            ' from the operation.
            espemp = EnumPairHelper.GuidToIdentity(oOperation.Id.ToString)

            ' Create an EspritConstants enum pair for each item, put it into an ENUMPAIR array
            espemp.Name = oOperation.Name

            ' Set the enum pair array
            espenumparr(i) = espemp
            i = i + 1
        Next

        oOperations.Dispose()
        oOperations = Nothing

        Return espenumparr
    End Function

    ''' <summary>
    ''' Get a standard array of cutter materials
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Overloads Function GetCutterMaterials() As EspritConstants.ENUMPAIR()
        Return GetCutterMaterials(Nothing)
    End Function

    ''' <summary>
    ''' Get a standard array of cutter materials
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Overloads Function GetCutterMaterials(ByVal oStandard As BRIVORIO.KBMDAL.Collections.SpeedsFeeds.Standard) As EspritConstants.ENUMPAIR()
        ' Returns Nothing, not an empty array, when there is no connection.
        If BRIVORIO.KBMDAL.Database.DataConnection.IsValidConnection = False Then Return Nothing

        ' Fill a cutter materials collection
        Dim oCutterMaterials As New BRIVORIO.KBMDAL.Collections.SpeedsFeeds.CutterMaterials

        If Not oStandard Is Nothing Then
            oCutterMaterials.FillByStandard(oStandard.Id)
        Else
            oCutterMaterials.Fill()
        End If

        ' Parse the cutter materials list and create an ENUMPAIR array based on it
        ' Index into the emuparr one at a time, items by definition are already sorted by name
        Dim espenumparr(oCutterMaterials.Count - 1) As EspritConstants.ENUMPAIR

        ' With zero cutter materials the array is returned empty. Entries keep the collection's
        ' order.
        Dim i As Integer
        i = 0
        Dim espemp As EspritConstants.ENUMPAIR
        For Each oCutterMaterial As BRIVORIO.KBMDAL.Collections.SpeedsFeeds.CutterMaterial In oCutterMaterials
            espemp = EnumPairHelper.GuidToIdentity(oCutterMaterial.Id.ToString)

            ' Create an EspritConstants enum pair for each item, put it into an ENUMPAIR array
            espemp.Name = oCutterMaterial.Name

            ' Set the enum pair array
            espenumparr(i) = espemp
            i = i + 1
        Next

        oCutterMaterials.Dispose()
        oCutterMaterials = Nothing

        Return espenumparr
    End Function

    ''' <summary>
    ''' Applies a technology file to Tech. Unlike the user-file loader, it takes entries of every
    ''' source, stamps TechItemSource on each one, skips internally locked entries entirely, and
    ''' never copies captions.
    ''' </summary>
    Sub SetTechnologyFromFile(ByRef Tech As ValvaFen.Technology, ByVal FileName As String, ByVal TechItemSource As EspritConstants.espTechItemSourceType)
        Dim TempTech As ValvaFen.Technology
        Dim p As ValvaFen.Parameter

        ' Overwrite only if:
        '        1) Value is not locked
        '        2) Parameter exists on current

        ' Temporary technology object operator on one which we'll actually use
        TempTech = Tech.Duplicate

        ' A failed open is ignored, and the loop then runs over whatever TempTech holds.
        Try
            ' Open the users default file into the temp tech object
            TempTech.Open(FileName)
        Catch ex As Exception
        End Try

        ' Perform adjustments on the actual tech object
        For Each p In TempTech
            ' Skip any internally locked parameter
            If p.InternalLocked Then GoTo LoopEnd

            ' Skip parameters which cannot be changed
            If p.LockValue Then GoTo LoopEnd

            ' Skip parameters which don't exist on the destination object at all
            ' regardless of whether source sets them or not
            If Tech.HasClCode(p.ClCode) = False Then GoTo LoopEnd

            ' This try is separate from the one below, so a rejected expression still lets the
            ' value and flags be copied.
            Try
                ' Set the same expression value to the destination object, regardless of what it is
                ' If parameter is of type TextString and it doesn't contain a valid expression,
                ' this operation will fail automatically and quietly
                Tech(CStr(p.ClCode)).Expression = p.Expression
            Catch ex As Exception
            End Try

            ' Source is overwritten with TechItemSource, so SetColors later colours these
            ' parameters by where the file came from.
            Try
                ' Set the values from the file to the destination object
                ' Except that source is changed to reflect where the file came from
                With Tech(CStr(p.ClCode))
                    .Value = p.Value
                    .Source = TechItemSource
                    .Hidden = p.Hidden
                    .Locked = p.Locked
                    .Modified = False
                End With
            Catch ex As Exception
            End Try

LoopEnd:
        Next

        ' Empty out (destroy) the temp technology object
        TempTech = Nothing
    End Sub

    ''' <summary>
    ''' Gets the CYBERIO process step whose id is stored in the technology's custom properties
    ''' </summary>
    ''' <param name="Tech"></param>
    ''' <returns>A CYBERIO process step if found</returns>
    ''' <remarks></remarks>
    Function GetProcessStepFromTechnology(ByRef Tech As ValvaFen.Technology) As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep
        ' Returns Nothing when there is no connection, when the custom properties cannot be read,
        ' when the CYBERIO_ProcessStepId property is absent, or when no step with that id exists.
        If BRIVORIO.KBMDAL.Database.DataConnection.IsValidConnection = False Then Return Nothing

        Dim CPT As EspritProperties.CustomProperty
        Dim CPTs As EspritProperties.CustomProperties
        Dim i As Integer

        Dim CPTProcStepId As Guid = Guid.Empty
        Try
            CPTs = Tech.CustomProperties
        Catch ex As Exception
            Return Nothing
        End Try

        If CPTs Is Nothing Then Return Nothing

        ' The custom property collection is indexed from 1 to Count.
        For i = 1 To CPTs.Count
            CPT = CPTs.Item(i)
            ' The property name is compared without regard to case, and the first match ends the
            ' search.
            If LCase(CPT.Name).Equals(LCase("CYBERIO_ProcessStepId")) Then
                ' A value that is not a valid Guid string makes the Guid constructor throw, and
                ' nothing here catches it.
                CPTProcStepId = New Guid(CStr(CPT.Value))
                CPT = Nothing
                Exit For
            End If
            CPT = Nothing
        Next i

        If CPTProcStepId.Equals(Guid.Empty) Then Return Nothing

        Dim oProcessSteps As New Collections.PartsFeaturesProcesses.ProcessSteps
        Dim oProcessStep As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep
        oProcessSteps.Fill(CPTProcStepId)
        If oProcessSteps.Count = 0 Then Return Nothing

        ' Filling by id returns at most the one matching step, so Item(0) is that step.
        oProcessStep = oProcessSteps.Item(0)
        If Not oProcessStep Is Nothing Then
            Return oProcessStep
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Only entries stored with source CYBERIOStep are applied. Other entries in the step's technology
    ''' leave Tech untouched, which is why the save methods mark the saved parameters as CYBERIOStep.
    ''' </summary>
    Sub SetTechnologyFromCYBERIOStep(ByRef Tech As ValvaFen.Technology, ByVal ProcStep As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep)
        If ProcStep Is Nothing Then Return

        Dim StepTech As ValvaFen.Technology
        StepTech = ProcStep.GetTechnology
        If StepTech Is Nothing Then Exit Sub

        Dim p As ValvaFen.Parameter

        For Each p In StepTech
            If p.InternalLocked = True Then GoTo SkipThisParam
            If Tech.HasClCode(p.ClCode) = False Then GoTo SkipThisParam
            If p.Source = EspritConstants.espTechItemSourceType.espTechItemSourceCYBERIOStep Then
                With Tech(CStr(p.ClCode))
                    .Hidden = p.Hidden
                    .Locked = p.Locked
                    .Expression = p.Expression
                    .Caption = p.Caption
                    .Source = espTechItemSourceType.espTechItemSourceCYBERIOStep
                    .Modified = False

                    ' The value is set last and in its own try. A rejected value still leaves the
                    ' expression, caption and source from the step in place.
                    Try
                        .Value = p.Value
                    Catch ex As Exception
                    End Try
                End With
            End If
SkipThisParam:
        Next p

        StepTech = Nothing
    End Sub

    ''' <summary>
    ''' An empty id, or an id that matches no step, ends with nothing applied because the overload
    ''' above returns on Nothing.
    ''' </summary>
    Sub SetTechnologyFromCYBERIOStep(ByRef Tech As ValvaFen.Technology, ByVal StepId As Guid)
        If StepId.Equals(Guid.Empty) Then Return
        Dim oProcStep As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep = Nothing

        ' Fill a process step collection with this one step and get it
        Dim oProcSteps As New Collections.PartsFeaturesProcesses.ProcessSteps
        oProcSteps.Fill(StepId)
        If oProcSteps.Count > 0 Then oProcStep = oProcSteps.Item(0)

        Me.SetTechnologyFromCYBERIOStep(Tech, oProcStep)
    End Sub

    ''' <summary>
    ''' Finds the step through Tech's CYBERIO_ProcessStepId custom property.
    ''' </summary>
    Sub SetTechnologyFromCYBERIOStep(ByRef Tech As ValvaFen.Technology)
        If BRIVORIO.KBMDAL.Database.DataConnection.IsValidConnection = False Then Return

        Dim oProcStep As Collections.PartsFeaturesProcesses.ProcessStep
        oProcStep = GetProcessStepFromTechnology(Tech)

        Me.SetTechnologyFromCYBERIOStep(Tech, oProcStep)
    End Sub

    ''' <summary>
    ''' Copies every parameter that is not internally locked from OriginalTech back onto Tech, then
    ''' recolours all of Tech.
    ''' </summary>
    Sub ResetTechnology(ByRef Tech As ValvaFen.Technology, ByRef OriginalTech As ValvaFen.Technology)
        Dim Param As ValvaFen.Parameter

        For Each Param In Tech
            If Param.InternalLocked Then GoTo SkipThisParam
            Me.ResetTechnologyItem(Tech, OriginalTech, Param.ClCode)
SkipThisParam:
            Param = Nothing
        Next Param

        Me.SetColors(Tech)
    End Sub

    ''' <summary>
    ''' Copies one parameter from OriginalTech onto Tech. Both technologies must have CLCode,
    ''' otherwise nothing changes.
    ''' </summary>
    Sub ResetTechnologyItem(ByRef Tech As ValvaFen.Technology, ByRef OriginalTech As ValvaFen.Technology, ByVal CLCode As Integer)
        ' Skip this part if the technology being reset doesn't have this parameter
        If Tech.HasClCode(CLCode) = False Then Exit Sub

        ' Skip internally locked parameters
        If Tech(CStr(CLCode)).InternalLocked Then Exit Sub

        ' Skip this part if the original technology does not have this parameter
        If OriginalTech.HasClCode(CLCode) = False Then Exit Sub

        Dim DestParam As ValvaFen.Parameter
        Dim NewValue As Object

        DestParam = Tech(CStr(CLCode))

        ' Copy all the values from the source parameter to the destination parameter
        DestParam.Source = OriginalTech(CStr(CLCode)).Source
        ' The expression is copied before the value, so the value ends up as OriginalTech's value.
        DestParam.Expression = OriginalTech(CStr(CLCode)).Expression
        DestParam.Foreground = OriginalTech(CStr(CLCode)).Foreground
        DestParam.Background = OriginalTech(CStr(CLCode)).Background
        DestParam.Hidden = OriginalTech(CStr(CLCode)).Hidden
        DestParam.Locked = OriginalTech(CStr(CLCode)).Locked
        DestParam.LockValue = OriginalTech(CStr(CLCode)).LockValue
        NewValue = OriginalTech(CStr(CLCode)).Value
        DestParam.Value = NewValue
        DestParam = Nothing

        ' Colours are recomputed from the copied source. For any source that SetColors maps, this
        ' replaces the foreground and background copied above.
        Me.SetColors(Tech(CLCode.ToString))
    End Sub

    Sub ResetTechnologyToSystemDefault(ByRef tech As ValvaFen.Technology, _
                                       ByVal unit As KBMDAL.Database.DataBaseConstants.espUnit)
        Me.ResetTechnologyToSystemDefault(tech, unit, Nothing)
    End Sub

    ''' <summary>
    ''' When the CYBERIO default step applies, colours are not refreshed here. Only the system-file path
    ''' recolours.
    ''' </summary>
    Sub ResetTechnologyToSystemDefault(ByRef tech As ValvaFen.Technology, _
                                       ByVal unit As KBMDAL.Database.DataBaseConstants.espUnit, _
                                       ByVal oDefaultTechStep As BRIVORIO.KBMDAL.Collections.DefaultTechnology.DefaultTechStep)

        ' Try to set from the defaults first, otherwise use only system defaults
        If Not Me.SetTechnologyFromCYBERIODefaults(tech, oDefaultTechStep) Then
            ' Reached when oDefaultTechStep is Nothing or has no technology.
            Me.SetTechnologyFromESPRITFileDefaults(tech, unit)
            Me.SetColors(tech)
        End If
    End Sub

    Sub ResetTechnologyItemToSystemDefault(ByRef tech As ValvaFen.Technology, _
                                           ByVal CLCode As Integer, _
                                           ByVal unit As KBMDAL.Database.DataBaseConstants.espUnit)
        Me.ResetTechnologyItemToSystemDefault(tech, CLCode, unit, Nothing)
    End Sub

    ''' <summary>
    ''' Resets a technology item to it's default system setting
    ''' </summary>
    ''' <remarks></remarks>
    Sub ResetTechnologyItemToSystemDefault(ByRef tech As ValvaFen.Technology, _
                                           ByVal CLCode As Integer, _
                                           ByVal unit As KBMDAL.Database.DataBaseConstants.espUnit, _
                                           ByVal oDefaultTechStep As BRIVORIO.KBMDAL.Collections.DefaultTechnology.DefaultTechStep)
        ' Builds a fresh technology of the same type and unit and fills it the same way
        ' ResetTechnologyToSystemDefault does. Only CLCode is then copied back onto tech.
        Dim u As New ValvaFen.TechnologyUtility
        Dim t As ValvaFen.Technology = Nothing

        t = u.CreateTechnology(tech.TechnologyType, unit)

        If Not Me.SetTechnologyFromCYBERIODefaults(t, oDefaultTechStep) Then
            Me.SetTechnologyFromESPRITFileDefaults(t, unit)
        End If

        Me.ResetTechnologyItem(tech, t, CLCode)
        ' The whole technology is recoloured, though only one item changed.
        Me.SetColors(tech)

        t = Nothing
        u = Nothing
    End Sub

    ''' <summary>
    ''' Set the default technology to the default CYBERIO settings for a specific technology step
    ''' </summary>
    ''' <param name="Tech">The technology to send the defaults to.</param>
    ''' <returns>Returns true if it succeeded</returns>
    ''' <remarks></remarks>
    Function SetTechnologyFromCYBERIODefaults(ByRef Tech As ValvaFen.Technology, ByVal oDefaultTechStep As BRIVORIO.KBMDAL.Collections.DefaultTechnology.DefaultTechStep) As Boolean
        Dim techType As Integer = Tech.TechnologyType

        If oDefaultTechStep Is Nothing Then Return False

        Dim defTech As ValvaFen.Technology
        defTech = oDefaultTechStep.GetTechnology
        If defTech Is Nothing Then Return False

        Dim defTechParam As ValvaFen.Parameter

        For Each defTechParam In defTech
            ' Internally locked entries are skipped. The function returns True once the step has a
            ' technology, even if no parameter was copied.
            If defTechParam.InternalLocked Then Continue For
            If Tech.HasClCode(defTechParam.ClCode) = False Then Continue For

            With Tech(CStr(defTechParam.ClCode))
                .Hidden = defTechParam.Hidden
                .Locked = defTechParam.Locked
                .Expression = defTechParam.Expression
                .Caption = defTechParam.Caption
                .Source = espTechItemSourceType.espTechItemSourceCYBERIODefaults
                .Modified = False

                ' The value is set last in its own try, so a rejected value still leaves the
                ' expression, caption and CYBERIODefaults source in place.
                Try
                    .Value = defTechParam.Value
                Catch ex As Exception
                End Try
            End With
        Next

        defTech = Nothing

        Return True
    End Function

    Function GetTechnologyLastUserSettingsFile(ByVal TechnologyType As Integer) As String
        Dim userTechnology As New CYBERIOSettings.UserTechnology
        ' The file name is folder\Tech<type>.uprc, for example Tech273.uprc for type 273. This
        ' must match the name SaveLastUserSettingsTechnologyFile writes.
        Dim fileName As String = userTechnology.LastUserSettingsFolder & "\Tech" & TechnologyType.ToString & ".uprc"
        If System.IO.File.Exists(fileName) Then
            Return fileName
        End If

        ' An empty string means no user file exists for this type.
        Return ""
    End Function

    ''' <summary>
    ''' Gets the folder where all the user settings are stored
    ''' </summary>
    Function GetTechnologyLastUserSettingsFolder() As String
        Dim userTechnology As New CYBERIOSettings.UserTechnology
        Dim folderName As String = userTechnology.LastUserSettingsFolder

        ' Return the folder name only if it exists
        If System.IO.Directory.Exists(folderName) Then Return folderName
        Return ""
    End Function

    Sub ClearLastUserFolder()
        Dim userTechnology As New CYBERIOSettings.UserTechnology
        userTechnology.ClearUserDefaultFiles()
    End Sub

    ''' <summary>
    ''' Copies one parameter from tech into its KB process step and marks it CYBERIOStep, so
    ''' SetTechnologyFromCYBERIOStep applies it on the next load.
    ''' </summary>
    Sub SaveTechnologyItemAsCYBERIOProcessStep(ByRef tech As ValvaFen.Technology, ByVal CLCode As Integer)
        Dim p As KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep

        p = Me.GetProcessStepFromTechnology(tech)
        ' Without a CYBERIO_ProcessStepId property on tech there is no step to save to, and no message
        ' is shown.
        If p Is Nothing Then Exit Sub

        Dim ps As New KBMDAL.Collections.PartsFeaturesProcesses.ProcessSteps
        ps.Fill(p.Id)

        If ps.Count = 0 Then
            MessageBox.Show(Globals.Strings("String22"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' First reset the CLCode value to the other technology
        Dim t As ValvaFen.Technology
        t = ps.Item(0).GetTechnology
        ' Here t is the destination and tech the source, the reverse of how the two are passed
        ' elsewhere.
        Me.ResetTechnologyItem(t, tech, CLCode)

        ' The source must be set after the reset, because ResetTechnologyItem copies tech's source
        ' onto t.
        t(CStr(CLCode)).Source = EspritConstants.espTechItemSourceType.espTechItemSourceCYBERIOStep

        ps.Item(0).SetTechnology(t)
        ps.SaveChanges()

        ' The save has already happened by this point, so a failure while building the message is
        ' not raised.
        Try
            MessageBox.Show(Globals.Strings("String23") & " " & ps.Item(0).Name & " " & Globals.Strings("String24") & " " & t(CStr(CLCode)).Caption _
                            , AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
        End Try

        ps.Dispose()
        t = Nothing
    End Sub

    ''' <summary>
    ''' Save a technology to a process step.
    ''' </summary>
    ''' <param name="tech">Technology you want the step to take on</param>
    ''' <remarks></remarks>
    Sub SaveTechnologyAsCYBERIOProcessStep(ByRef tech As ValvaFen.Technology)
        ' Copies every parameter of tech into the step. Entries already sourced CYBERIOStep stay
        ' CYBERIOStep and all others become TechDefault, so on load only the CYBERIOStep entries are
        ' applied.
        Dim p As KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep

        p = Me.GetProcessStepFromTechnology(tech)
        If p Is Nothing Then Exit Sub

        Dim ps As New KBMDAL.Collections.PartsFeaturesProcesses.ProcessSteps
        ps.Fill(p.Id)

        If ps.Count = 0 Then
            MessageBox.Show(Globals.Strings("String25"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim t As ValvaFen.Technology
        t = ps(0).GetTechnology

        ' Set the technology parameter value before setting the source
        For Each p2 As ValvaFen.Parameter In tech
            ' Value and expression are copied for every parameter, not only for the CYBERIOStep ones.
            t(CStr(p2.ClCode)).Value = p2.Value
            t(CStr(p2.ClCode)).Expression = p2.Expression
            If p2.Source = EspritConstants.espTechItemSourceType.espTechItemSourceCYBERIOStep Then
                t(CStr(p2.ClCode)).Source = EspritConstants.espTechItemSourceType.espTechItemSourceCYBERIOStep
            Else
                t(CStr(p2.ClCode)).Source = EspritConstants.espTechItemSourceType.espTechItemSourceTechDefault
            End If
        Next

        ps(0).SetTechnology(t)
        ps.SaveChanges()

        ps.Dispose()
        MessageBox.Show(Globals.Strings("String23") & " " & ps(0).Name, AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        t = Nothing
    End Sub

    ''' <summary>
    ''' Updates one parameter in the group's existing default step for this technology type. When no
    ''' such step exists, nothing is saved and no message is shown.
    ''' </summary>
    Sub SaveTechnologyItemAsCYBERIODefaultStep(ByRef tech As ValvaFen.Technology, _
                                           ByVal CLCode As Integer, _
                                           ByVal oDefaultGroup As BRIVORIO.KBMDAL.Collections.DefaultTechnology.DefaultTechGroup)
        If oDefaultGroup Is Nothing Then
            MessageBox.Show(Globals.Strings("String26"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim oDefaultTechGroups As New Collections.DefaultTechnology.DefaultTechGroups
        oDefaultTechGroups.Fill(oDefaultGroup.Id)

        If oDefaultTechGroups.Count = 0 Then
            MessageBox.Show(Globals.Strings("String27"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim oDefaultTechStep As Collections.DefaultTechnology.DefaultTechStep = Nothing
        Dim techType As Integer = tech.TechnologyType
        Dim oDefaultTechSteps As New Collections.DefaultTechnology.DefaultTechSteps(False)
        oDefaultTechSteps.FillByGroupId(oDefaultGroup.Id)

        For Each oStep As Collections.DefaultTechnology.DefaultTechStep In oDefaultTechSteps
            If oStep.espCuttingCycle.Equals(techType) Then
                oDefaultTechStep = oStep
                Exit For
            End If
        Next

        Dim oDefaultTechStepForSave As New Collections.DefaultTechnology.DefaultTechSteps(False)
        If Not oDefaultTechStep Is Nothing Then
            ' Just update the current step with the technology that has just been reset
            oDefaultTechStepForSave.Fill(oDefaultTechStep.Id)
            If oDefaultTechStepForSave.Count > 0 Then
                ' First get the technology from the target step
                Dim t As ValvaFen.Technology
                ' t is the stored step's technology. Only CLCode is copied into it from tech.
                t = oDefaultTechStepForSave.Item(0).GetTechnology

                ' Reset the item on this technology
                Me.ResetTechnologyItem(t, tech, CLCode)

                ' Save it to the target step
                oDefaultTechStepForSave.Item(0).SetTechnology(t)
                oDefaultTechStepForSave.SaveChanges()

                MessageBox.Show(Globals.Strings("String28") & vbNewLine & vbNewLine & Globals.Strings("String29") & "  " & oDefaultTechStepForSave.Item(0).Name & vbNewLine _
                            & Globals.Strings("String24") & " " & t(CStr(CLCode)).Caption & vbNewLine _
                            & Globals.Strings("String30") & " " & oDefaultGroup.Name _
                            , AppName _
                            , MessageBoxButtons.OK _
                            , MessageBoxIcon.Information)

                t = Nothing
                Exit Sub                ' Only exit if the save actually worked
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the whole technology into the group's default step for this type. A new step is
    ''' created when the group has none for this type.
    ''' </summary>
    Sub SaveTechnologyAsCYBERIODefaultStep(ByRef tech As ValvaFen.Technology, _
                                       ByVal oDefaultGroup As BRIVORIO.KBMDAL.Collections.DefaultTechnology.DefaultTechGroup)
        If oDefaultGroup Is Nothing Then
            MessageBox.Show(Globals.Strings("String26"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim oDefaultTechGroups As New Collections.DefaultTechnology.DefaultTechGroups
        oDefaultTechGroups.Fill(oDefaultGroup.Id)

        If oDefaultTechGroups.Count = 0 Then
            MessageBox.Show(Globals.Strings("String27"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim oDefaultTechStep As Collections.DefaultTechnology.DefaultTechStep = Nothing
        Dim techType As Integer = tech.TechnologyType
        Dim oDefaultTechSteps As New Collections.DefaultTechnology.DefaultTechSteps(False)
        oDefaultTechSteps.FillByGroupId(oDefaultGroup.Id)

        For Each oStep As Collections.DefaultTechnology.DefaultTechStep In oDefaultTechSteps
            If oStep.espCuttingCycle.Equals(techType) Then
                oDefaultTechStep = oStep
                Exit For
            End If
        Next

        Dim oDefaultTechStepForSave As New Collections.DefaultTechnology.DefaultTechSteps(False)
        If Not oDefaultTechStep Is Nothing Then
            ' Just update the current step with the technology that has just been reset
            oDefaultTechStepForSave.Fill(oDefaultTechStep.Id)
            If oDefaultTechStepForSave.Count > 0 Then
                ' tech is stored as it is, including each parameter's current source.
                oDefaultTechStepForSave.Item(0).SetTechnology(tech)
                oDefaultTechStepForSave.SaveChanges()

                MessageBox.Show(Globals.Strings("String23") & " " & oDefaultTechStepForSave.Item(0).Name & " " & Globals.Strings("String32") & " " _
                                & oDefaultGroup.Name, AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub                ' Only exit if the save actually worked
            End If
        End If

        ' Only gets here if you are updating the step with a newly defined one that works for this technology group
        Dim defaultText As String = tech.Caption
        ' The new step's name falls back to the technology name when the caption is empty.
        If defaultText = "" Then defaultText = tech.Name
        Dim newGuid As Guid = Guid.NewGuid
        oDefaultTechStepForSave.FillByGroupId(newGuid)
        ' Item(0) below relies on the step just added being the first item in this collection.
        oDefaultTechStepForSave.Add(New Collections.DefaultTechnology.DefaultTechStep(newGuid, defaultText, oDefaultGroup.Id, tech.TechnologyType))
        oDefaultTechStepForSave.Item(0).SetTechnology(tech)

        oDefaultTechStepForSave.SaveChanges()

        MessageBox.Show(Globals.Strings("String31") & vbNewLine & vbNewLine & Globals.Strings("String29") & "  " & oDefaultTechStepForSave.Item(0).Name & vbNewLine _
                        & Globals.Strings("String30") & " " & oDefaultGroup.Name, AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Writes Tech to folder\Tech&lt;type&gt;.uprc. GetTechnologyLastUserSettingsFile reads from
    ''' UserTechnology.LastUserSettingsFolder, so both must resolve to the same folder for the file
    ''' to be found again.
    ''' </summary>
    Sub SaveLastUserSettingsTechnologyFile(ByRef Tech As Object)
        Dim FileName As String
        Dim FolderName As String

        ' Get the name of the last saved user default folder
        FolderName = EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.TechnologyLastUserSettingsFolder)

        If Not System.IO.Directory.Exists(FolderName) Then
            ' A failure to create the folder is ignored here, and the check below reports it.
            Try
                System.IO.Directory.CreateDirectory(FolderName)
            Catch ex As Exception
            End Try
        End If

        ' Show a message that technology settings will not save if the directory was not created
        If Not System.IO.Directory.Exists(FolderName) Then
            ' Throws with a localised message and the folder path, so the caller can show why the
            ' settings were not saved.
            Throw New Exception(Globals.Strings("String59") & vbNewLine & vbNewLine & FolderName)
        End If

        ' CInt makes the name use the numeric type, for example Tech273.uprc, matching the loader,
        ' which formats an Integer.
        FileName = FolderName & "\Tech" & CInt(CType(Tech, ValvaFen.Technology).TechnologyType).ToString & ".uprc"

        CType(Tech, ValvaFen.Technology).Save(FileName)
    End Sub

    ''' <summary>
    ''' Get the default ESPRIT system settings for a technology
    ''' </summary>
    ''' <param name="TechType">Technology type to retrieve its defaults</param>
    ''' <param name="Unit">English or Metric</param>
    ''' <returns></returns>
    ''' <remarks>Returns an empty string if not found</remarks>
    Function GetTechnologySystemDefaultFile(ByVal TechType As Integer, ByVal Unit As KBMDAL.Database.DataBaseConstants.espUnit) As String
        Dim utility As EspritUtils.Utility
        Dim FileName As String
        Dim FolderName As String = ""

        utility = New EspritUtils.UtilityClass
        FolderName = utility.GetInstallPath

        utility = Nothing

        ' The file name is the enum member name, an underscore, the numeric type and ".prc".
        FileName = CType(TechType, EspritConstants.espTechnologyType).ToString & "_" & TechType.ToString & ".prc"

        ' The install path is joined as it is, so it must end with a path separator.
        FolderName = FolderName & "Prog\TechnologyDefaults\" & FileName

        If System.IO.File.Exists(FolderName) Then Return FolderName

        Return ""

    End Function

    ''' <summary>
    ''' Get the cutting depth for the lathe
    ''' </summary>
    ''' <param name="Tech">The technology that needs to have the cutting depth set.</param>
    ''' <param name="ret_CutDepth"></param>
    ''' <param name="ret_CutDepthFinish">Rubberband attribute - turning only</param>
    ''' <remarks></remarks>
    Sub CutDepthFromTechnology(ByRef Tech As ValvaFen.Technology, ByRef ret_CutDepth As Double, ByRef ret_CutDepthFinish As Double, ByRef ret_CutDepthFloor As Double)

        ' Outputs are ByRef and are only ever assigned. When a needed code is missing, or the type
        ' is not listed, the caller's values stay unchanged, and a case may assign only some of
        ' the three.
        Dim techParam As Double

        ' Cases are EspritConstants.espTechnologyType values
        Select Case CInt(Tech.TechnologyType)
            Case 286
                ' For this, the cut depth is just equal to the step over
                If Tech.HasClCode(175) = False Then Exit Sub
                techParam = CDbl(Tech.Item("175").Value)
                ret_CutDepth = techParam
            ' Example: 176=5 and 174=1 give 4. With 175=2 the result is 2. With 175=0 it stays 4.
            ' When 176 equals 174, the result is 175.
            Case 273, 300, 308
                ' Here the max depth for turning = max cut depth (176)- stock amount for surface (174)
                '   unless stepover(175) is smaller, than set the depth of turning to stepover(175)
                '   unless stepover (175) = 0
                If Tech.HasClCode(176) = False Then Exit Sub
                If Tech.HasClCode(174) = False Then Exit Sub
                If Tech.HasClCode(175) = False Then Exit Sub
                'cut depth (176)- stock amount for surface (174)
                techParam = CDbl(Tech.Item("176").Value) - CDbl(Tech.Item("174").Value)
                ' Cut depth = max cut depth for turning macros otherwise equals stepover
                If techParam = 0 Then
                    techParam = CDbl(Tech.Item("175").Value)
                End If
                If CDbl(Tech.Item("175").Value) > 0 And CDbl(Tech.Item("175").Value) < techParam Then
                    techParam = CDbl(Tech.Item("175").Value)
                End If
                ret_CutDepth = techParam
            ' No stock is subtracted here. Example: 176=0 and 175=3 give 3, and 176=5 with 175=3
            ' also gives 3.
            Case 19, 287
                ' Here check parameters cut depth(176) and max stepover (175),
                '  set parameter without value or with value = 0 in the macro to be = to the other one
                If Tech.HasClCode(176) = False Then Exit Sub
                If Tech.HasClCode(175) = False Then Exit Sub
                techParam = CDbl(Tech.Item("176").Value)
                If techParam = 0 Then
                    techParam = CDbl(Tech.Item("175").Value)
                End If
                If CDbl(Tech.Item("175").Value) > 0 And CDbl(Tech.Item("175").Value) < techParam Then
                    techParam = CDbl(Tech.Item("175").Value)
                End If
                ret_CutDepth = techParam
            Case 391, 392
                If Tech.HasClCode(176) = False Then Exit Sub
                If Tech.HasClCode(174) = False Then Exit Sub
                If Tech.HasClCode(175) = False Then Exit Sub
                techParam = CDbl(Tech.Item("176").Value) - CDbl(Tech.Item("174").Value)
                ' Cut depth = max cut depth for turning macros otherwise equals stepover
                If techParam = 0 Then
                    techParam = CDbl(Tech.Item("175").Value)
                End If
                If CDbl(Tech.Item("175").Value) > 0 And CDbl(Tech.Item("175").Value) < techParam Then
                    techParam = CDbl(Tech.Item("175").Value)
                End If
                ret_CutDepth = techParam
            ' The finish depth follows the same rule with 1393 in place of 175. Example: 176=6,
            ' 174=1, 1393=2 give 2.
            Case 274, 288, 298, 302
                If Tech.HasClCode(176) = False Then Exit Sub
                If Tech.HasClCode(174) = False Then Exit Sub
                If Tech.HasClCode(175) = False Then Exit Sub
                If Tech.HasClCode(1393) = False Then Exit Sub
                techParam = CDbl(Tech.Item("176").Value) - CDbl(Tech.Item("174").Value)
                If techParam = 0 Then
                    techParam = CDbl(Tech.Item("175").Value)
                End If
                If CDbl(Tech.Item("175").Value) > 0 And CDbl(Tech.Item("175").Value) < techParam Then
                    techParam = CDbl(Tech.Item("175").Value)
                End If
                ret_CutDepth = techParam
                ' Finish cut depth uses the max cut depth for finish (1393) in the same way
                techParam = CDbl(Tech.Item("176").Value) - CDbl(Tech.Item("174").Value)
                If techParam = 0 Then
                    techParam = CDbl(Tech.Item("1393").Value)
                End If
                If CDbl(Tech.Item("1393").Value) > 0 And CDbl(Tech.Item("1393").Value) < techParam Then
                    techParam = CDbl(Tech.Item("1393").Value)
                End If
                ret_CutDepthFinish = techParam
            Case 275, 304
                If Tech.HasClCode(176) = False Then Exit Sub
                If Tech.HasClCode(174) = False Then Exit Sub
                If Tech.HasClCode(175) = False Then Exit Sub
                techParam = CDbl(Tech.Item("176").Value) - CDbl(Tech.Item("174").Value)
                If techParam = 0 Then
                    techParam = CDbl(Tech.Item("175").Value)
                End If
                If CDbl(Tech.Item("175").Value) > 0 And CDbl(Tech.Item("175").Value) < techParam Then
                    techParam = CDbl(Tech.Item("175").Value)
                End If
                ret_CutDepth = techParam
            Case 272, 309
                If Tech.HasClCode(176) = False Then Exit Sub
                If Tech.HasClCode(175) = False Then Exit Sub
                techParam = CDbl(Tech.Item("176").Value)
                If techParam = 0 Then
                    techParam = CDbl(Tech.Item("175").Value)
                End If
                If CDbl(Tech.Item("175").Value) > 0 And CDbl(Tech.Item("175").Value) < techParam Then
                    techParam = CDbl(Tech.Item("175").Value)
                End If
                ret_CutDepth = techParam
            ' Cut depth follows the 176-174 and 175 rule. The finish depth is 176-174 unless
            ' 1381=2 and 1393>0. The floor depth is 176-174 unless 1721>0. Example: 176=6, 174=1,
            ' 1381=2, 1393=1.5, 1721=0 give finish 1.5 and floor 5.
            Case 277, 301, 384, 385, 389, 390
                ' Here max depth for milling = 176 - 174 (cut depth) unless stepover(175) is smaller than 
                ' set the depth for milling to stepover (175) unless stepover (175) = 0
                If Tech.HasClCode(176) = False Then Exit Sub
                If Tech.HasClCode(174) = False Then Exit Sub
                If Tech.HasClCode(175) = False Then Exit Sub
                If Tech.HasClCode(1393) = False Then Exit Sub
                If Tech.HasClCode(1393) = False Then Exit Sub
                If Tech.HasClCode(1721) = False Then Exit Sub
                If Tech.HasClCode(1381) = False Then Exit Sub

                techParam = CDbl(Tech.Item("176").Value) - CDbl(Tech.Item("174").Value)
                ' Cut depth = max cut depth for milling macros (176) - stock amount for surfaces (174)
                ' if max cut depth for milling (176) = 0 set depth = max stepover(175)
                If techParam = 0 Then
                    techParam = CDbl(Tech.Item("175").Value)
                End If
                If CDbl(Tech.Item("175").Value) > 0 And CDbl(Tech.Item("175").Value) < techParam Then
                    techParam = CDbl(Tech.Item("175").Value)
                End If
                ret_CutDepth = techParam

                techParam = CDbl(Tech.Item("176").Value) - CDbl(Tech.Item("174").Value)
                ' for rubberband parameters
                ' only active if Strategy for Rubberbanding Depth = 2 (Level by Level)
                ' and Max Cut Depth for Finish (1393) is greater than 0
                If CDbl(Tech.Item("1381").Value) = 2 And CDbl(Tech.Item("1393").Value) > 0 Then
                    techParam = CDbl(Tech.Item("1393").Value)
                End If
                ret_CutDepthFinish = techParam

                techParam = CDbl(Tech.Item("176").Value) - CDbl(Tech.Item("174").Value)
                If CDbl(Tech.Item("1721").Value) > 0 Then
                    techParam = CDbl(Tech.Item("1721").Value)
                End If
                ret_CutDepthFloor = techParam
            ' Example: 176=6 and 218=3 give 2. If either value is zero or negative, the result is
            ' 0 rather than a division.
            Case 276, 305
                ' If 248 NIL or 0 then cut depth = max cut depth(176)/ max # of levels(218)
                If Tech.HasClCode(176) = False Then Exit Sub
                If Tech.HasClCode(218) = False Then Exit Sub
                If CDbl(Tech.Item("176").Value) > 0 And CDbl(Tech.Item("218").Value) > 0 Then
                    techParam = CDbl(Tech.Item("176").Value) / CDbl(Tech.Item("218").Value)
                Else
                    techParam = 0
                End If
                ret_CutDepth = techParam
            ' All three outputs are set to the same value, 1014.
            Case 257, 313
                ' Here the cut depth is just the one set by the user, the parameter has no tool-formating status
                If Tech.HasClCode(1014) = False Then Exit Sub
                techParam = CDbl(Tech.Item("1014").Value)
                ret_CutDepth = techParam
                ret_CutDepthFloor = techParam
                ret_CutDepthFinish = techParam
            Case 284, 303
                ' Here cut depth = stepover (175)
                If Tech.HasClCode(175) = False Then Exit Sub
                techParam = CDbl(Tech.Item("175").Value)
                ret_CutDepth = techParam
            Case 173, 317
                If Tech.HasClCode(176) = False Then Exit Sub
                If Tech.HasClCode(174) = False Then Exit Sub
                techParam = CDbl(Tech.Item("176").Value) - CDbl(Tech.Item("174").Value)
                ret_CutDepth = techParam
            ' Stepover comes first here and 176 is used only when the stepover is zero. Example:
            ' 175=0 and 176=4 give 4.
            Case 279, 306
                If Tech.HasClCode(176) = False Then Exit Sub
                If Tech.HasClCode(175) = False Then Exit Sub
                techParam = CDbl(Tech.Item("175").Value)
                If techParam = 0 Then
                    techParam = CDbl(Tech.Item("176").Value)
                End If
                If CDbl(Tech.Item("175").Value) > 0 And CDbl(Tech.Item("175").Value) < techParam Then
                    techParam = CDbl(Tech.Item("175").Value)
                End If
                ret_CutDepth = techParam
            Case 18, 310
                If Tech.HasClCode(176) = False Then Exit Sub
                techParam = CDbl(Tech.Item("176").Value)
                ret_CutDepth = techParam
            ' Ranges such as 504 To 508 include both ends.
            Case 220, 221, 285, 307, 312, 314, 502, 504 To 508, 532 To 542, 550, 551, 554
                If Tech.HasClCode(1768) = False Then Exit Sub
                techParam = CDbl(Tech.Item("1768").Value)
                ret_CutDepth = techParam
            Case 219, 311
                If Tech.HasClCode(1014) = False Then Exit Sub
                techParam = CDbl(Tech.Item("1014").Value)
                ret_CutDepth = techParam
            Case 263, 315
                If Tech.HasClCode(1014) = False Then Exit Sub
                techParam = CDbl(Tech.Item("1014").Value)
                ret_CutDepth = techParam
            ' The finish depth is the larger of 268 and 269. Example: 268=0.2 and 269=0.5 give
            ' 0.5.
            Case 149, 151, 253, 254, 388, 394, 395
                If Tech.HasClCode(217) = False Then Exit Sub
                If Tech.HasClCode(268) = False Then Exit Sub
                If Tech.HasClCode(269) = False Then Exit Sub
                techParam = CDbl(Tech.Item("217").Value)
                ret_CutDepth = techParam
                techParam = CDbl(Tech.Item("268").Value)
                If CDbl(Tech.Item("268").Value) >= CDbl(Tech.Item("269").Value) Then
                    techParam = CDbl(Tech.Item("268").Value)
                Else
                    techParam = CDbl(Tech.Item("269").Value)
                End If
                ret_CutDepthFinish = techParam
            ' The cut depth is the larger of 501 and 502.
            Case 215
                If Tech.HasClCode(501) = False Then Exit Sub
                If Tech.HasClCode(502) = False Then Exit Sub
                If Tech.HasClCode(268) = False Then Exit Sub
                techParam = CDbl(Tech.Item("501").Value)
                If CDbl(Tech.Item("501").Value) >= CDbl(Tech.Item("502").Value) Then
                    techParam = CDbl(Tech.Item("501").Value)
                Else
                    techParam = CDbl(Tech.Item("502").Value)
                End If
                ret_CutDepth = techParam
                If Tech.HasClCode(269) = False Then Exit Sub
                techParam = CDbl(Tech.Item("268").Value)
                If CDbl(Tech.Item("268").Value) >= CDbl(Tech.Item("269").Value) Then
                    techParam = CDbl(Tech.Item("268").Value)
                Else
                    techParam = CDbl(Tech.Item("269").Value)
                End If
                ret_CutDepthFinish = techParam
            Case 145, 148, 396, 397, 503, 509, 543 To 549, 552, 553, 555
                If Tech.HasClCode(1768) = False Then Exit Sub
                techParam = CDbl(Tech.Item("1768").Value)
                ret_CutDepth = techParam
            Case 150, 152, 180
                If Tech.HasClCode(176) = False Then Exit Sub
                techParam = CDbl(Tech.Item("176").Value)
                ret_CutDepth = techParam
            Case 153, 398
                If Tech.HasClCode(1768) = False Then Exit Sub
                If Tech.HasClCode(233) = False Then Exit Sub
                techParam = CDbl(Tech.Item("1768").Value)
                ret_CutDepth = techParam
                techParam = CDbl(Tech.Item("233").Value)
                ret_CutDepthFinish = techParam
        End Select

    End Sub

    ''' <summary>
    ''' Determine the calculation method to use based upon technology defaults
    ''' </summary>
    ''' <param name="Tech">The technology for which we're getting the calculation for</param>
    ''' <param name="ToolStyle"></param>
    ''' <returns> </returns>
    ''' <remarks></remarks>
    Function SpeedFeedCalculationCutStyle(ByRef Tech As ValvaFen.Technology, ByRef ToolStyle As EspritConstants.espTechnologyType) As KBMDAL.Database.DataBaseConstants.CalculationCutStyle

        ' Cases are EspritConstants.espTechnologyType values
        Select Case CInt(Tech.TechnologyType)
            '************************ Turning / Rubberband *****************************************************
            Case 129, 142, 144 To 148, 150, 151, 153, 154, 180, _
                 190 To 196, 200, 203 To 207, 215, 216, 230, 231, 242, _
                 253 To 255, 258, 278, 388, 394 To 398
                ' VB uses the first Case that matches, so a type added to more than one list takes
                ' the style of the earlier list. Types not listed anywhere return Unknown.
                Return KBMDAL.Database.DataBaseConstants.CalculationCutStyle.Turning

            Case 130, 198, 199
                Return KBMDAL.Database.DataBaseConstants.CalculationCutStyle.TurningThreading

            Case 149, 202
                Return KBMDAL.Database.DataBaseConstants.CalculationCutStyle.TurningGrooveCutoff

                '************************End Turning / Rubberband *****************************************************

            Case 1, 5 To 9, 19, 20, 22, 28, 44 To 47, 83, 169, 170, 174, 176, _
                 219 To 221, 243 To 245, 256, 257, 263, 270 To 275, 277, 279, _
                 283 To 288, 298 To 309, 384, 385, 387, 389 To 392, _
                 502 To 509, 532 To 555
                Return KBMDAL.Database.DataBaseConstants.CalculationCutStyle.Milling

            Case 276
                Return KBMDAL.Database.DataBaseConstants.CalculationCutStyle.ThreadMilling

            Case 4, 18, 37, 152, 173, 201, 310, 317
                ' ToolStyle is consulted only for these types. 160 gives TapDieThreading, 162
                ' gives Boring, and anything else gives Drilling.
                Select Case CInt(ToolStyle)
                    Case 160
                        Return KBMDAL.Database.DataBaseConstants.CalculationCutStyle.TapDieThreading
                    Case 162
                        Return KBMDAL.Database.DataBaseConstants.CalculationCutStyle.Boring
                    Case Else
                        Return KBMDAL.Database.DataBaseConstants.CalculationCutStyle.Drilling
                End Select

            Case Else
                Return KBMDAL.Database.DataBaseConstants.CalculationCutStyle.Unknown

        End Select
    End Function

End Class
End Namespace
