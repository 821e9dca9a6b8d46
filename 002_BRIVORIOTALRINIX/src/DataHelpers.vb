' Supplies the fixed lists that fill the form's combo boxes, the file paths of the master and user
' technology databases, helpers that bind, read and select combo box items from any thread, a
' wire-name lookup, and factory methods that return preset DalvoViaDefaultData records. The
' literal list builders create a new list on every call. Each item's Index or ItemValue is fixed
' either by its position or by a literal. The combo box helpers check InvokeRequired and, when
' called off the control's thread, re-call themselves through Control.Invoke using the private
' delegates declared at the top. The only state kept between calls is the WireCodes dictionary,
' which is built on the first GetWireCode call and grows with every unknown name it is asked for.
Imports BRIVORIO.TALRINIX.Managers
Imports BRIVORIO.TALRINIX.IxriRia
Imports System.IO

''' <summary>
''' All members are Shared and the class keeps no instance state; WireCodes is the only field.
''' </summary>
Public Class DataHelpers
    ''' <summary>
    ''' Matches GetCurrentEntity(Of T) exactly, so that method can hand itself to cb.Invoke and run
    ''' again on the control's thread.
    ''' </summary>
    Private Delegate Function GetCurrentEntityDelegate(Of T As DataItem)(ByVal cb As ComboBox) As T
    ''' <summary>
    ''' Matches SetCurrentEntities(Of T), except that valueMember is not optional here, so the
    ''' marshalled call always passes the value it received.
    ''' </summary>
    Private Delegate Sub SetCurrentEntitiesDelegate(Of T As DataItem)(ByVal entities As IEnumerable(Of T), _
                                                                               ByVal cb As ComboBox, _
                                                                               ByVal displayMember As String, _
                                                                               ByVal valueMember As String)
    ''' <summary>
    ''' Matches the MethodInvoker overload of SetCurrentEntity; AddressOf picks that overload
    ''' because of these three parameters.
    ''' </summary>
    Private Delegate Sub SetCurrentEntityDelegate(ByVal cb As ComboBox, _
                                                  ByVal entity As DataItem, _
                                                  ByVal methodCall As MethodInvoker)
    ''' <summary>
    ''' Matches the Action(Of Object) overload of SetCurrentEntity; the four parameters make
    ''' AddressOf bind to that overload rather than the three-parameter one.
    ''' </summary>
    Private Delegate Sub SetAdvancedCurrentEntityDelegate(ByVal cb As ComboBox, _
                                                  ByVal entity As DataItem, _
                                                  ByVal methodCall As Action(Of Object), ByVal param As Object)

#Region "Database Types"

    Public Shared Function GetDatabases() As IList(Of DatabaseItem)
        Dim results As IList(Of DatabaseItem) = New List(Of DatabaseItem)

        ' Index equals the item's position in the list (0, then 1), so a combo box's SelectedIndex
        ' and the selected item's Index agree.
        results.Add(New DatabaseItem With {.Index = 0, .DatabaseType = DalvoViaEnums.DatabaseType.DalvoViaDefaultDatabase, _
                                           .Description = My.Resources.Resources.DefaultText})
        results.Add(New DatabaseItem With {.Index = 1, .DatabaseType = DalvoViaEnums.DatabaseType.UserDefinedDatabase, _
                                   .Description = My.Resources.Resources.CustomText})

        Return results
    End Function

#End Region

#Region "Technology Sources"

    Public Shared Function GetTechnologySources() As IList(Of SourceItem)
        Dim results As IList(Of SourceItem) = New List(Of SourceItem)

        ' Same layout as GetDatabases: Index 0 is a new entry and Index 1 an existing one, with
        ' the descriptions taken from resource strings.
        results.Add(New SourceItem With {.Index = 0, .TechnologyType = DalvoViaEnums.UpdateType.NewEntry, _
                                           .Description = My.Resources.Resources.bNew})
        results.Add(New SourceItem With {.Index = 1, .TechnologyType = DalvoViaEnums.UpdateType.ExistingEntry, _
                                   .Description = My.Resources.Resources.bExisting})

        Return results
    End Function

#End Region

#Region "Vision Modes"

    Public Shared Function GetModeTypes() As IList(Of ModeItem)
        Dim results As IList(Of ModeItem) = New List(Of ModeItem)

        ' Request mode sits at position 0 and user mode at position 1, and each Index repeats that
        ' position.
        results.Add(New ModeItem With {.Index = 0, .ModeType = DalvoViaEnums.VisionSettingsMode.RequestMode, _
                                       .Description = My.Resources.Resources.RequestMode})
        results.Add(New ModeItem With {.Index = 1, .ModeType = DalvoViaEnums.VisionSettingsMode.UserMode, _
                               .Description = My.Resources.Resources.UserMode})

        Return results
    End Function

#End Region

#Region "Yes or No list"

    Public Shared Function GetYesNoList() As List(Of YesNoItem)
        Dim results As List(Of YesNoItem) = New List(Of YesNoItem)

        ' No is listed first with value 0 and Yes second with value 1, so ItemValue also equals
        ' the list position.
        results.Add(New YesNoItem With {.Description = My.Resources.Resources.No, .ItemValue = 0})
        results.Add(New YesNoItem With {.Description = My.Resources.Resources.Yes, .ItemValue = 1})

        Return results
    End Function

#End Region

#Region "Offset Cuts Strategy"
    Public Shared Function GetOffsetCutsList() As List(Of StrategyItem)
        Dim results As List(Of StrategyItem) = New List(Of StrategyItem)
        ' Rough always comes first, with value 1; the loop below continues the numbering from 2.
        results.Add(New StrategyItem With {.Description = My.Resources.Resources.Rough, .ItemValue = 1})

        ' Adds nine more items, each one value higher than its loop counter. For example, i = 3
        ' reads resource key "rs_3" and stores ItemValue 4, so the finished list holds ten items
        ' with values 1 to 10.
        For i As Integer = 1 To 9
            Dim item As New StrategyItem()
            ' ResourceManager.GetString returns Nothing when a key is absent, so a missing "rs_n"
            ' entry yields an item whose Description is Nothing rather than an exception.
            item.Description = My.Resources.Resources.ResourceManager.GetString("rs_" + i.ToString())
            item.ItemValue = i + 1
            results.Add(item)
        Next
       
        Return results
    End Function
#End Region

#Region "Controls"

    Public Shared Function GetVisionControls() As IList(Of ControlItem)
        Dim results As IList(Of ControlItem) = New List(Of ControlItem)

        ' These descriptions are literals, not resource strings, so they stay the same under every
        ' UI culture.
        results.Add(New ControlItem() With {.Index = 0, .Description = "VISION"})
        results.Add(New ControlItem() With {.Index = 1, .Description = "VISION-5"})

        Return results
    End Function

#End Region

#Region "Machines"

    Public Shared Function GetOldVisionMachines() As IList(Of Machine)
        Dim results As IList(Of Machine) = New List(Of Machine)

        ' Returns a single entry with only its Description set.
        results.Add(New Machine() With {.Description = "Vision Machines"})

        Return results
    End Function

#End Region


#Region "SandBlast and Options"

    ''' <summary>
    ''' Builds one element per distinct index and returns them sorted by value. For example, {2, 1,
    ''' 1, 0} becomes No (0), Yes (1) and Irrelevant(Yes or No) (2).
    ''' </summary>
    Public Shared Function GetSandBlastItems(ByVal indexes as Integer()) As List(Of SandBlastElement)
        Dim results As List(Of SandBlastElement) = New List(Of SandBlastElement)

        ' An empty array returns the empty list straight away.
        If indexes.Count <= 0 Then
            Return results
        End If

        ' Distinct drops repeated indexes, so each value appears at most once in the result.
        For Each index As Integer In indexes.Distinct
            Dim item As New SandBlastElement()
            Dim description As String
            Select Case index
                Case 1
                    description = "Yes"

                Case 0
                    description = "No"

                ' Any value other than 0 or 1, including negatives, gets the "irrelevant"
                ' description but keeps its own number as ItemValue.
                Case Else
                    description = "Irrelevant(Yes or No)"
            End Select
            item.Description = description
            item.ItemValue = index
            results.Add(item)
        Next

        ' Sorting happens after deduplication, so the input order has no effect on the output.
        Return results.OrderBy(Function(p) p.ItemValue).ToList
    End Function

    ''' <summary>
    ''' Only 1, 2 and 4 have their own text; every other value, such as 0, 3 or 6, returns
    ''' "R&amp;SF-Module".
    ''' </summary>
    Public Shared Function GetOptionDescription(ByVal value as Integer) as String
        Select Case value
            Case 1
                Return "None"
            Case 2
                Return "R-Module"
            Case 4
                Return "SF-Module"
            Case Else
                Return "R&SF-Module"
        End Select
    End Function

    ''' <summary>
    ''' Unlike GetSandBlastItems, this keeps the input order and any duplicates, and an empty array
    ''' simply yields an empty list.
    ''' </summary>
    Public Shared Function GetOptionsItems(ByVal indexes as Integer()) As IList(Of OptionElement)
        Dim results As List(Of OptionElement) = New List(Of OptionElement)

        For Each index As Integer In indexes
            results.Add(New OptionElement() With {
                            .Description = GetOptionDescription(index),
                            .ItemValue = index
                        })
        Next

        Return results
    End Function
#End Region

#Region "Conversion Methods"
    ''' <summary>
    ''' The master folder sits under the application data technology folder, in the relative subpath
    ''' "DalvoVia\CYBERIO".
    ''' </summary>
    Public Shared Function GetMasterDatabaseFolder() As String
        Dim appPath = EspritInfo.GetAppDataPath(EspritInfo.ESPRITDataPaths.TechnologyFolder)
        Return Path.Combine(appPath, "DalvoVia\CYBERIO")
    End Function

    ''' <summary>
    ''' The user folder is the user-databases data path itself, with no subfolder added.
    ''' </summary>
    Public Shared Function GetUserDatabaseFolder() As String
        Return EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.UserDatabases)
    End Function
    
    '---------       EDM Database Path        -----------------
    Public Shared Function GetMasterPath() As String
        Dim appPath As String = EspritInfo.GetAppDataPath(EspritInfo.ESPRITDataPaths.TechnologyFolder)
        ' This is the same folder that GetMasterDatabaseFolder returns, with the database file
        ' name appended.
        Return Path.Combine(appPath, "DalvoVia\CYBERIO\DalvoVia-EDM.mdb")
    End Function

    Public Shared Function GetUserPath() As String
        Dim userPath As String = EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.UserDatabases)
        ' The user database file lies directly in the folder returned by GetUserDatabaseFolder.
        Return Path.Combine(userPath, "UDalvoVia-EDM.mdb")
    End Function

    Public Shared Function GetOldVisionWorkpieces(ByVal isUser As Boolean) As IList(Of Workpiece)
        ' isUser is passed through unchanged; all of the loading is done by VisionDataManager.
        Return VisionDataManager.LoadVisionMaterial(isUser)
    End Function
   
    Public Shared Function GetOldVisionWireMaterials(ByVal isUser As Boolean) As IList(Of WireMaterial)
        Return VisionDataManager.LoadVisionWire(isUser)
    End Function

    '-----------    Get Entity from ComboBox  --------------------

    Public Shared Function GetCurrentEntity(Of T As DataItem)(ByVal cb As ComboBox) As T
        ' Called off the UI thread, this re-enters itself through Invoke. On the control's thread
        ' InvokeRequired is False, so the second pass reads SelectedItem directly and its result
        ' is returned here.
        If cb.InvokeRequired Then
            Return CType(cb.Invoke(New GetCurrentEntityDelegate(Of T)(AddressOf GetCurrentEntity(Of T)), _
                                        cb), T)
        End If

        ' Returns Nothing when nothing is selected. A selected item that is not a T makes CType
        ' throw InvalidCastException.
        Return CType(cb.SelectedItem, T)
    End Function

    '--------------------   Set Entities with new ComboBox source List  -------------------

    Public Shared Sub SetCurrentEntities(Of T As DataItem)(ByVal entities As IEnumerable(Of T), _
                                                                    ByVal cb As ComboBox, _
                                                                    ByVal displayMember As String, _
                                                                    Optional ByVal valueMember As String = "")
    
        ' Binding happens only when both the combo box and the entities are present.
        If cb IsNot Nothing AndAlso entities IsNot Nothing Then
            ' New List(Of T)(entities) copies the sequence, so later changes to the caller's
            ' collection do not show in the combo box.
            Dim src As BindingSource = New BindingSource(New List(Of T)(entities), displayMember)

            ' On the marshalled path the BindingSource built above is discarded; the call on the
            ' UI thread builds its own from the same entities.
            If (cb.InvokeRequired) Then
                cb.Invoke(New SetCurrentEntitiesDelegate(Of T)(AddressOf SetCurrentEntities(Of T)), _
                          entities, cb, displayMember, valueMember)
            Else
                ' An empty valueMember leaves any ValueMember already on the combo box unchanged.
                If Not String.IsNullOrEmpty(valueMember) Then
                    cb.ValueMember = valueMember
                End If

                ' The combo box is bound to the copied list itself, and DisplayMember is applied
                ' after the data source is set.
                cb.DataSource = src.DataSource
                cb.DisplayMember = displayMember
            End If
        Else
            cb.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Selects entity in cb and then runs methodCall, but only if the selection actually took
    ''' effect. The call is marshalled to the control's thread when needed.
    ''' </summary>
    Public Shared Sub SetCurrentEntity(ByVal cb As ComboBox, ByVal entity As DataItem, ByVal methodCall As MethodInvoker)
        ' A Nothing entity does nothing at all: the selection stays as it is and methodCall is not
        ' run.
        If entity Is Nothing Then
            Return
        End If

        If (cb.InvokeRequired) Then
            cb.Invoke(New SetCurrentEntityDelegate(AddressOf SetCurrentEntity), cb, entity, methodCall)
        Else
            cb.SelectedItem = entity

            ' Is compares references, so an equal but distinct instance, or an object that is not
            ' in the bound list, fails this check and the callback is skipped.
            If cb.SelectedItem Is entity Then
                methodCall.Invoke()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the MethodInvoker overload, except that the callback receives param when the
    ''' selection succeeds.
    ''' </summary>
    Public Shared Sub SetCurrentEntity(ByVal cb As ComboBox, ByVal entity As DataItem, ByVal methodCall As Action(Of Object), ByVal param As Object)
        If entity Is Nothing Then
            Return
        End If

        If (cb.InvokeRequired) Then
            cb.Invoke(New SetAdvancedCurrentEntityDelegate(AddressOf SetCurrentEntity), cb, entity, methodCall, param)
        Else
            cb.SelectedItem = entity

            ' As in the other overload, methodCall runs only when the combo box now holds this
            ' exact instance.
            If cb.SelectedItem Is entity Then
                methodCall.Invoke(param)
            End If
        End If
    End Sub
#End Region

#Region "Variocut list"
    ''' <summary>
    ''' Names and ItemValues run from 0 to 3, and each one uses the image with the same number.
    ''' </summary>
    Public Shared Function GetOldVariocutList() As List(Of ImageDataItem)
        Dim assembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()

        Dim items As New List(Of ImageDataItem)
        items.Add(New ImageDataItem("Variocut0", 0, ResourceService.Instance.Variocut0))
        items.Add(New ImageDataItem("Variocut1", 1, ResourceService.Instance.Variocut1))
        items.Add(New ImageDataItem("Variocut2", 2, ResourceService.Instance.Variocut2))
        items.Add(New ImageDataItem("Variocut3", 3, ResourceService.Instance.Variocut3))

        Return items
    End Function

    ''' <summary>
    ''' Numbering is shifted by one compared with GetOldVariocutList. For example, the item named
    ''' "Variocut1" with value 1 shows the Variocut0 image, so values run from 1 to 4 over the same
    ''' four images.
    ''' </summary>
    Public Shared Function GetVariocutList() As List(Of ImageDataItem)
        Dim assembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()

        Dim items As New List(Of ImageDataItem)
        items.Add(New ImageDataItem("Variocut1", 1, ResourceService.Instance.Variocut0))
        items.Add(New ImageDataItem("Variocut2", 2, ResourceService.Instance.Variocut1))
        items.Add(New ImageDataItem("Variocut3", 3, ResourceService.Instance.Variocut2))
        items.Add(New ImageDataItem("Variocut4", 4, ResourceService.Instance.Variocut3))

        Return items
    End Function

#End Region

#Region "Offset corner and blend list"
    Public Shared Function GetOffsetCornerBlendList() As List(Of ImageDataItem)
        Dim assembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()

        Dim items As New List(Of ImageDataItem)
        ' ItemValues 1, 2 and 3 stand for arc, chamfer and none, and each uses a resource-string
        ' name together with its matching image.
        items.Add(New ImageDataItem(My.Resources.Resources.Arc, 1, ResourceService.Instance.OffsetCornerBlendArc))
        items.Add(New ImageDataItem(My.Resources.Resources.Chamfer, 2, ResourceService.Instance.OffsetCornerBlendChamfer))
        items.Add(New ImageDataItem(My.Resources.Resources.None, 3, ResourceService.Instance.OffsetCornerBlendNone))

        Return items
    End Function

#End Region

    ''' <summary>
    ''' Maps wire names to display codes. It stays Nothing until the first GetWireCode call and is
    ''' shared by every caller.
    ''' </summary>
    Private Shared WireCodes As Dictionary(Of String, String)
    ''' <summary>
    ''' Replaces WireCodes with a new dictionary holding the fifteen fixed pairs; the keys are
    ''' distinct, so no Add here throws.
    ''' </summary>
    Private Shared Sub CreateWireCodeMap()
        WireCodes = New Dictionary(Of String, String)
        WireCodes.Add("Tp-A", "Cobra Cut A")
        WireCodes.Add("Tp-D", "Cobra Cut D")
        WireCodes.Add("Br-H", "Berco Cut")
        WireCodes.Add("Tp-S", "Cobra Cut S")
        WireCodes.Add("W", "TWS-")
        WireCodes.Add("Tp-W", "Cobra Cut W")
        WireCodes.Add("Tp-SP", "SP Wire")
        WireCodes.Add("Tp-G", "Cobra Cut G")
        WireCodes.Add("Tp-TSW", "Thermo-Speed")
        WireCodes.Add("Tp-V", "Cobra Cut V")
        WireCodes.Add("Tp-HIS", "HIS")
        WireCodes.Add("Tp-SCC", "Cobra Cut")
        WireCodes.Add("Tp-Gamma", "Topas_H")
        WireCodes.Add("Tp-AH", "AC Cut AH")
        WireCodes.Add("SBr-H", "SBr-H")
    End Sub
    ''' <summary>
    ''' Returns the mapped string for a known key. An unknown name is returned unchanged and is also
    ''' stored as mapping to itself, so later calls find it directly. A Nothing wireName makes
    ''' ContainsKey throw ArgumentNullException.
    ''' </summary>
    Public Shared Function GetWireCode(wireName As String) As Object
        ' Lazy creation: the map is built only once, when it is first needed.
        If WireCodes Is Nothing Then
            CreateWireCodeMap()
        End If
        If Not WireCodes.ContainsKey(wireName) Then
            WireCodes.Add(wireName, wireName)
            Return wireName
        End If
        Return WireCodes(wireName)
    End Function

#Region "DefaultDataGeneration"
    ''' <summary>
    ''' Builds the default record, which uses the default database, request mode, a new entry, and a
    ''' cylindrical cut with Contour2 loading. Most numeric settings are stored as strings.
    ''' </summary>
    Public Shared Function GenerateDefaultData() As DalvoViaDefaultData
        Dim data = New DalvoViaDefaultData
        With data
            .DatabaseType = DalvoViaEnums.DatabaseType.DalvoViaDefaultDatabase
            .Control = "1"
            .CutType = DalvoViaEnums.ExpertSystemCutType.Cylindrical
            .LoadType = DalvoViaEnums.ExpertSystemLoadType.Contour2
            .ModeType = DalvoViaEnums.VisionSettingsMode.RequestMode
            .TechnologyType = DalvoViaEnums.UpdateType.NewEntry
            .Machine = "VERTEX"
            .Workpiece = "Cold Die Steel"
            .CylindricalSettings = New VisionSettingInfo()
            With .CylindricalSettings
                .PieceHeight = "10"
                .Tolerance = "0.25"
                .TechnologyPriority = 1001
                .TaperAngle = "0"
                .Variocut = 1
                .Sandblast = 0
                .NozzlePosition = 1001
                .FormTolerance = 0
                .QualityTargetName = "default_test"
                .Strategy = "4"
                .SandblastElement = "0"
                .OptionElement = ""
            End With

        End With

        Return data
    End Function

    ''' <summary>
    ''' Same as GenerateDefaultData except for a TaperIn cut, Pocket loading and TechnologyPriority
    ''' 2008 instead of 1001.
    ''' </summary>
    Public Shared Function Generate_default_data_for_pocket() As DalvoViaDefaultData
        Dim data = New DalvoViaDefaultData
        With data
            .DatabaseType = DalvoViaEnums.DatabaseType.DalvoViaDefaultDatabase
            .Control = "1"
            .CutType = DalvoViaEnums.ExpertSystemCutType.TaperIn
            .LoadType = DalvoViaEnums.ExpertSystemLoadType.Pocket
            .ModeType = DalvoViaEnums.VisionSettingsMode.RequestMode
            .TechnologyType = DalvoViaEnums.UpdateType.NewEntry
            .Machine = "VERTEX"
            .Workpiece = "Cold Die Steel"
            .CylindricalSettings = New VisionSettingInfo()
            With .CylindricalSettings
                .PieceHeight = "10"
                .Tolerance = "0.25"
                .TechnologyPriority = 2008
                .TaperAngle = "0"
                .Variocut = 1
                .Sandblast = 0
                .NozzlePosition = 1001
                .FormTolerance = 0
                .QualityTargetName = "default_test"
                .Strategy = "4"
                .SandblastElement = "0"
                .OptionElement = ""
            End With

        End With

        Return data
    End Function

    ''' <summary>
    ''' A record for an existing entry in the user-defined database. Only piece height, tolerance
    ''' 0.6 and the quality target are set inside CylindricalSettings.
    ''' </summary>
    Public Shared Function request_existing_data_with_existing_file_and_matching_info_should_load_correctly() As DalvoViaDefaultData
        Dim data = New DalvoViaDefaultData
        With data
            .DatabaseType = DalvoViaEnums.DatabaseType.UserDefinedDatabase
            .Control = "1"
            .CutType = DalvoViaEnums.ExpertSystemCutType.Cylindrical
            .LoadType = DalvoViaEnums.ExpertSystemLoadType.Contour2
            .ModeType = DalvoViaEnums.VisionSettingsMode.RequestMode
            .TechnologyType = DalvoViaEnums.UpdateType.ExistingEntry
            .Machine = "VERTEX 2/3"
            .Workpiece = "Electrolytic Cu"
            .WireMaterial = "Br-H"
            .WireDiameter = "0.2"
            .CylindricalSettings = New VisionSettingInfo()
            With .CylindricalSettings
                .PieceHeight = "50"
                .Tolerance = "0.6"
                .QualityTargetName = "toto"
            End With
        End With

        Return data
    End Function

    ''' <summary>
    ''' Identical to the previous record except for Tolerance, which is 0.5 instead of 0.6.
    ''' </summary>
    Public Shared Function request_existing_data_with_existing_file_and_matching_info_should_load_correctly_2() As DalvoViaDefaultData
        Dim data = New DalvoViaDefaultData
        With data
            .DatabaseType = DalvoViaEnums.DatabaseType.UserDefinedDatabase
            .Control = "1"
            .CutType = DalvoViaEnums.ExpertSystemCutType.Cylindrical
            .LoadType = DalvoViaEnums.ExpertSystemLoadType.Contour2
            .ModeType = DalvoViaEnums.VisionSettingsMode.RequestMode
            .TechnologyType = DalvoViaEnums.UpdateType.ExistingEntry
            .Machine = "VERTEX 2/3"
            .Workpiece = "Electrolytic Cu"
            .WireMaterial = "Br-H"
            .WireDiameter = "0.2"
            .CylindricalSettings = New VisionSettingInfo()
            With .CylindricalSettings
                .PieceHeight = "50"
                .Tolerance = "0.5"
                .QualityTargetName = "toto"
            End With
        End With

        Return data
    End Function

    ''' <summary>
    ''' Same machine, workpiece and wire as the two records above, but CylindricalSettings carries
    ''' only the quality target name, with no height or tolerance.
    ''' </summary>
    Public Shared Function request_existing_data_with_missing_file_should_default_to_new_with_warning() As DalvoViaDefaultData
        Dim data = New DalvoViaDefaultData
        With data
            .DatabaseType = DalvoViaEnums.DatabaseType.UserDefinedDatabase
            .Control = "1"
            .CutType = DalvoViaEnums.ExpertSystemCutType.Cylindrical
            .LoadType = DalvoViaEnums.ExpertSystemLoadType.Contour2
            .ModeType = DalvoViaEnums.VisionSettingsMode.RequestMode
            .TechnologyType = DalvoViaEnums.UpdateType.ExistingEntry
            .Machine = "VERTEX 2/3"
            .Workpiece = "Electrolytic Cu"
            .WireMaterial = "Br-H"
            .WireDiameter = "0.2"
            .CylindricalSettings = New VisionSettingInfo()
            With .CylindricalSettings
                .QualityTargetName = "blondy"
            End With
        End With

        Return data
    End Function

    ''' <summary>
    ''' A new-entry record that also carries CylindricalOffsets. Powers, Feedrates and Offsets each
    ''' hold four values.
    ''' </summary>
    Public Shared Function request_new_data_with_matching_input_and_cuts_should_load_all_fields() As DalvoViaDefaultData
        Dim data = New DalvoViaDefaultData
        With data
            .DatabaseType = DalvoViaEnums.DatabaseType.UserDefinedDatabase
            .Control = "1"
            .CutType = DalvoViaEnums.ExpertSystemCutType.Cylindrical
            .LoadType = DalvoViaEnums.ExpertSystemLoadType.Contour2
            .ModeType = DalvoViaEnums.VisionSettingsMode.RequestMode
            .TechnologyType = DalvoViaEnums.UpdateType.NewEntry
            .Machine = "VERTEX 2/3"
            .Workpiece = "Electrolytic Cu"
            .WireMaterial = "Br-H"
            .WireDiameter = "0.2"
            .CylindricalSettings = New VisionSettingInfo()
            With .CylindricalSettings
                .PieceHeight = "50"
                .Tolerance = "0.5"
                .TechnologyPriority = 1
            End With

            .CylindricalOffsets = New VisionOffsetInfo()
            With .CylindricalOffsets
                .Powers = New Double() {1.0, 1.0, 1.0, 1.0}
                .Feedrates = New Double() {3.492, 7.384, 5.912, 5.5}
                .Offsets = New Double() {0.2111, 0.1465, 0.1205, 0.1035}
            End With
        End With

        Return data
    End Function

    ''' <summary>
    ''' Differs from the record above only by Strategy "4" and a last offset of 0.1036 instead of
    ''' 0.1035.
    ''' </summary>
    Public Shared Function request_new_data_with_matching_input_but_different_cuts_should_display_data_warning() As DalvoViaDefaultData
        Dim data = New DalvoViaDefaultData
        With data
            .DatabaseType = DalvoViaEnums.DatabaseType.UserDefinedDatabase
            .Control = "1"
            .CutType = DalvoViaEnums.ExpertSystemCutType.Cylindrical
            .LoadType = DalvoViaEnums.ExpertSystemLoadType.Contour2
            .ModeType = DalvoViaEnums.VisionSettingsMode.RequestMode
            .TechnologyType = DalvoViaEnums.UpdateType.NewEntry
            .Machine = "VERTEX 2/3"
            .Workpiece = "Electrolytic Cu"
            .WireMaterial = "Br-H"
            .WireDiameter = "0.2"
            .CylindricalSettings = New VisionSettingInfo()
            With .CylindricalSettings
                .PieceHeight = "50"
                .Tolerance = "0.5"
                .TechnologyPriority = 1
                .Strategy = "4"
            End With

            .CylindricalOffsets = New VisionOffsetInfo()
            With .CylindricalOffsets
                .Powers = New Double() {1.0, 1.0, 1.0, 1.0}
                .Feedrates = New Double() {3.492, 7.384, 5.912, 5.5}
                .Offsets = New Double() {0.2111, 0.1465, 0.1205, 0.1036}
            End With
        End With

        Return data
    End Function

    ''' <summary>
    ''' Same as the record above except for WireDiameter, which is "0.1" instead of "0.2".
    ''' </summary>
    Public Shared Function request_new_data_with_NON_matching_input_should_display_input_warning() As DalvoViaDefaultData
        Dim data = New DalvoViaDefaultData
        With data
            .DatabaseType = DalvoViaEnums.DatabaseType.UserDefinedDatabase
            .Control = "1"
            .CutType = DalvoViaEnums.ExpertSystemCutType.Cylindrical
            .LoadType = DalvoViaEnums.ExpertSystemLoadType.Contour2
            .ModeType = DalvoViaEnums.VisionSettingsMode.RequestMode
            .TechnologyType = DalvoViaEnums.UpdateType.NewEntry
            .Machine = "VERTEX 2/3"
            .Workpiece = "Electrolytic Cu"
            .WireMaterial = "Br-H"
            .WireDiameter = "0.1"
            .CylindricalSettings = New VisionSettingInfo()
            With .CylindricalSettings
                .PieceHeight = "50"
                .Tolerance = "0.5"
                .TechnologyPriority = 1
                .Strategy = "4"
            End With

            .CylindricalOffsets = New VisionOffsetInfo()
            With .CylindricalOffsets
                .Powers = New Double() {1.0, 1.0, 1.0, 1.0}
                .Feedrates = New Double() {3.492, 7.384, 5.912, 5.5}
                .Offsets = New Double() {0.2111, 0.1465, 0.1205, 0.1036}
            End With
        End With

        Return data
    End Function

    ''' <summary>
    ''' Sets MachineIndex "512" alongside the machine name "VERTEX", with TechnologyPriority 0 and
    ''' tolerance 1.5.
    ''' </summary>
    Public Shared Function request_new_data_with_old_machine_naming_VERTEX_should_open_cut_1000() As DalvoViaDefaultData
        Dim data = New DalvoViaDefaultData
        With data
            .DatabaseType = DalvoViaEnums.DatabaseType.UserDefinedDatabase
            .Control = "1"
            .CutType = DalvoViaEnums.ExpertSystemCutType.Cylindrical
            .LoadType = DalvoViaEnums.ExpertSystemLoadType.Contour2
            .ModeType = DalvoViaEnums.VisionSettingsMode.RequestMode
            .TechnologyType = DalvoViaEnums.UpdateType.NewEntry
            .Machine = "VERTEX"
            .MachineIndex = "512"
            .Workpiece = "Cold Die Steel"
            .WireMaterial = "Br-H"
            .WireDiameter = "0.2"
            .CylindricalSettings = New VisionSettingInfo()
            With .CylindricalSettings
                .PieceHeight = "10"
                .Tolerance = "1.5"
                .TechnologyPriority = 0
            End With
        End With

        Return data
    End Function

    ''' <summary>
    ''' A user-mode, new-entry record on the default database, with no workpiece or wire. Only
    ''' Strategy and the quality target are set in CylindricalSettings.
    ''' </summary>
    Public Shared Function request_user_new_data() As DalvoViaDefaultData
        Dim data = New DalvoViaDefaultData
        With data
            .DatabaseType = DalvoViaEnums.DatabaseType.DalvoViaDefaultDatabase
            .Control = "1"

            .CutType = DalvoViaEnums.ExpertSystemCutType.Cylindrical
            .LoadType = DalvoViaEnums.ExpertSystemLoadType.Contour2
            .ModeType = DalvoViaEnums.VisionSettingsMode.UserMode
            .TechnologyType = DalvoViaEnums.UpdateType.NewEntry
            .Machine = "VERTEX_V2"

            .CylindricalSettings = New VisionSettingInfo()
            With .CylindricalSettings
                .Strategy = "4"
                .QualityTargetName = "local_test_data"
            End With

        End With

        Return data
    End Function

    ''' <summary>
    ''' Same as request_user_new_data except that it is an existing entry with a different quality
    ''' target and no Strategy.
    ''' </summary>
    Public Shared Function request_user_existing_data() As DalvoViaDefaultData
        Dim data = New DalvoViaDefaultData
        With data
            .DatabaseType = DalvoViaEnums.DatabaseType.DalvoViaDefaultDatabase
            .Control = "1"

            .CutType = DalvoViaEnums.ExpertSystemCutType.Cylindrical
            .LoadType = DalvoViaEnums.ExpertSystemLoadType.Contour2
            .ModeType = DalvoViaEnums.VisionSettingsMode.UserMode
            .TechnologyType = DalvoViaEnums.UpdateType.ExistingEntry
            .Machine = "VERTEX_V2"

            .CylindricalSettings = New VisionSettingInfo()
            With .CylindricalSettings
                .QualityTargetName = "beton"
            End With

        End With

        Return data
    End Function

    ''' <summary>
    ''' A user-mode, existing-entry record on the user-defined database, identified by machine
    ''' "VERTEX" and MachineIndex "512", and using the same quality target as
    ''' request_user_existing_data.
    ''' </summary>
    Public Shared Function request_user_existing_data_with_missing_qt_should_default_to_user_new_and_display_warning() As DalvoViaDefaultData
        Dim data = New DalvoViaDefaultData
        With data
            .DatabaseType = DalvoViaEnums.DatabaseType.UserDefinedDatabase
            .Control = "1"

            .CutType = DalvoViaEnums.ExpertSystemCutType.Cylindrical
            .LoadType = DalvoViaEnums.ExpertSystemLoadType.Contour2
            .ModeType = DalvoViaEnums.VisionSettingsMode.UserMode
            .TechnologyType = DalvoViaEnums.UpdateType.ExistingEntry
            .Machine = "VERTEX"
            .MachineIndex = "512"

            .CylindricalSettings = New VisionSettingInfo()
            With .CylindricalSettings
                .QualityTargetName = "beton"
            End With

        End With

        Return data
    End Function
#End Region
End Class
