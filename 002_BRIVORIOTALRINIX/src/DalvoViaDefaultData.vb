' Holds the common job fields and per-section vision settings for a parameter set made of three
' DBParams sections (upper, cylindrical, lower), each keeping its values in a hashtable under
' integer keys. The constructor stores the three sections, passes each with its own settings and
' offsets objects to SetSpecialInfo, and then reads the common fields from the upper section only.
' Callers then read or change the properties and call UpdateChanges, which writes the common
' fields plus each section's settings and offsets back into all three sections. Several multi-part
' values use a "first;second" string format, which the read code splits and the write code
' rebuilds.
Imports BRIVORIO.TALRINIX.Managers

Partial Public Class DalvoViaDefaultData
	''' <summary>
	''' Created in the constructor and used in both directions: it looks up a machine index from a
	''' machine name on read, and it maps priority, sandblast and nozzle values to their companion
	''' text on write.
	''' </summary>
	Private _dataMapper As FileDataMapper
	''' <summary>
	''' Keeps the caller's object, so UpdateChanges writes into the same DBParams that was passed
	''' in. A section that is Nothing is replaced by a new DBParams at write time.
	''' </summary>
	Private _upperParams As DBParams
	Private _cylindricalParams As DBParams
	Private _lowerParams As DBParams
	''' <summary>
	''' Set only by UpdateChanges and read by UpdateParams to choose between the single-value layout
	''' and the "first;second" layout.
	''' </summary>
	Private _isOldVisionUpdate As Boolean

	Public ReadOnly Property UpperParams() As DBParams
		Get
			Return _upperParams
		End Get
	End Property
	Public ReadOnly Property CylindricalParams() As DBParams
		Get
			Return _cylindricalParams
		End Get
	End Property
	Public ReadOnly Property LowerParams() As DBParams
		Get
			Return _lowerParams
		End Get
	End Property

	''' <summary>
	''' Chains to the three-section constructor with fresh DBParams objects, so UpdateChanges always
	''' has non-null sections to fill.
	''' </summary>
	Sub New()
		Me.New(New DBParams(), New DBParams(), New DBParams())
	End Sub


	''' <summary>
	''' The host may pass Nothing for any section (a null upperData throws ArgumentNullException
	''' below) and values it got back may be Nothing; the sections are read first, so such an
	''' exception leaves only the remaining common fields at their defaults.
	''' </summary>
	Sub New(ByVal upperData As DBParams, ByVal cylindricalData As DBParams, ByVal lowerData As DBParams)
		Try
			_dataMapper = New FileDataMapper()
			_upperParams = upperData
			_cylindricalParams = cylindricalData
			_lowerParams = lowerData

			' The sections are handled before the common data, so an exception thrown while
			' reading the upper section's common fields cannot skip any section. The settings and
			' offsets fields already exist here because field initializers run before this body.
			SetSpecialInfo(_upperParams, _upperTaperSettings, _upperOffsets)
			SetSpecialInfo(_cylindricalParams, _cylindricalSettings, _cylindricalOffsets)
			SetSpecialInfo(_lowerParams, _lowerTaperSettings, _lowerOffsets)

			' Only the upper section is read for common fields; the same keys in the cylindrical
			' and lower sections are ignored here, but UpdateParams overwrites them.
			InitializeCommonDataFromHashtable(_upperParams)

		Catch e As Exception

		End Try

	End Sub

	''' <summary>
	''' Kept when key 27 is absent. If key 27 is present but blank or not numeric, the value becomes
	''' the enum value for 0 instead.
	''' </summary>
	Private _database As DalvoViaEnums.DatabaseType = DalvoViaEnums.DatabaseType.DalvoViaDefaultDatabase
	Public Property DatabaseType() As DalvoViaEnums.DatabaseType
		Get
			Return _database
		End Get
		Set(ByVal value As DalvoViaEnums.DatabaseType)
			_database = value
		End Set
	End Property
	Private _technolologyType As DalvoViaEnums.UpdateType
	Public Property TechnologyType() As DalvoViaEnums.UpdateType
		Get
			Return _technolologyType
		End Get
		Set(ByVal value As DalvoViaEnums.UpdateType)
			_technolologyType = value
		End Set
	End Property
	Private _modeType As DalvoViaEnums.VisionSettingsMode
	Public Property ModeType() As DalvoViaEnums.VisionSettingsMode
		Get
			Return _modeType
		End Get
		Set(ByVal value As DalvoViaEnums.VisionSettingsMode)
			_modeType = value
		End Set
	End Property
	Private _loadType As DalvoViaEnums.ExpertSystemLoadType
	Public Property LoadType() As DalvoViaEnums.ExpertSystemLoadType
		Get
			Return _loadType
		End Get
		Set(ByVal value As DalvoViaEnums.ExpertSystemLoadType)
			_loadType = value
		End Set
	End Property

	Private _cuttype As DalvoViaEnums.ExpertSystemCutType
	Public Property CutType() As DalvoViaEnums.ExpertSystemCutType
		Get
			Return _cuttype
		End Get
		Set(ByVal value As DalvoViaEnums.ExpertSystemCutType)
			_cuttype = value
		End Set
	End Property

	Private _control As String
	Public Property Control() As String
		Get
			Return _control
		End Get
		Set(ByVal value As String)
			_control = value
		End Set
	End Property
	Private _machine As String
	Public Property Machine() As String
		Get
			Return _machine
		End Get
		Set(ByVal value As String)
			_machine = value
		End Set
	End Property
	Private _machineIndex As String
	Public Property MachineIndex() As String
		Get
			Return _machineIndex
		End Get
		Set(ByVal value As String)
			_machineIndex = value
		End Set
	End Property
	Private _workpiece As String
	Public Property Workpiece() As String
		Get
			Return _workpiece
		End Get
		Set(ByVal value As String)
			_workpiece = value
		End Set
	End Property
	''' <summary>
	''' The wire fields start as String.Empty so the "{0};{1}" write in UpdateParams gives, for
	''' example, "0.25;" rather than failing when no second wire was read.
	''' </summary>
	Private _wireDiameter As String = String.Empty
	Public Property WireDiameter() As String
		Get
			Return _wireDiameter
		End Get
		Set(ByVal value As String)
			_wireDiameter = value
		End Set
	End Property
	Private _wireMaterial As String = String.Empty
	Public Property WireMaterial() As String
		Get
			Return _wireMaterial
		End Get
		Set(ByVal value As String)
			_wireMaterial = value
		End Set
	End Property
	Private _wireDiameter2 As String = String.Empty
	Public Property WireDiameter2() As String
		Get
			Return _wireDiameter2
		End Get
		Set(ByVal value As String)
			_wireDiameter2 = value
		End Set
	End Property
	Private _wireMaterial2 As String = String.Empty
	Public Property WireMaterial2() As String
		Get
			Return _wireMaterial2
		End Get
		Set(ByVal value As String)
			_wireMaterial2 = value
		End Set
	End Property

	Private _variocut As Integer
	Public Property Variocut() As Integer
		Get
			Return _variocut
		End Get
		Set(ByVal value As Integer)
			_variocut = value
		End Set
	End Property

	Private _offsetCornerBlend As Integer
	Public Property OffsetCornerBlend() As Integer
		Get
			Return _offsetCornerBlend
		End Get
		Set(ByVal value As Integer)
			_offsetCornerBlend = value
		End Set
	End Property

	Private _offsetWirePath As Boolean
	Public Property OffsetWirePath() As Boolean
		Get
			Return _offsetWirePath
		End Get
		Set(ByVal value As Boolean)
			_offsetWirePath = value
		End Set
	End Property

	Private _eliminateUndercut As Boolean
	Public Property EliminateUndercut() As Boolean
		Get
			Return _eliminateUndercut
		End Get
		Set(ByVal value As Boolean)
			_eliminateUndercut = value
		End Set
	End Property

	Private _automaticQTA As Boolean
	Public Property AutomaticQTA() As Boolean
		Get
			Return _automaticQTA
		End Get
		Set(ByVal value As Boolean)
			_automaticQTA = value
		End Set
	End Property
	Private _useFinishQuality As Boolean
	Public Property UseFinishQuality() As Boolean
		Get
			Return _useFinishQuality
		End Get
		Set(ByVal value As Boolean)
			_useFinishQuality = value
		End Set
	End Property

	''' <summary>
	''' These six settings and offsets objects are created here, before the constructor body runs,
	''' so SetSpecialInfo and UpdateParams always receive instances unless a caller later assigns
	''' Nothing.
	''' </summary>
	Private _upperTaperSettings As New VisionSettingInfo()
	Public Property UpperTaperSettings() As VisionSettingInfo
		Get
			Return _upperTaperSettings
		End Get
		Set(ByVal value As VisionSettingInfo)
			_upperTaperSettings = value
		End Set
	End Property

	Private _upperOffsets As New VisionOffsetInfo()
	Public Property UpperOffsets() As VisionOffsetInfo
		Get
			Return _upperOffsets
		End Get
		Set(ByVal value As VisionOffsetInfo)
			_upperOffsets = value
		End Set
	End Property


	Private _cylindricalSettings As New VisionSettingInfo()
	Public Property CylindricalSettings() As VisionSettingInfo
		Get
			Return _cylindricalSettings
		End Get
		Set(ByVal value As VisionSettingInfo)
			_cylindricalSettings = value
		End Set
	End Property

	Private _cylindricalOffsets As New VisionOffsetInfo()
	Public Property CylindricalOffsets() As VisionOffsetInfo
		Get
			Return _cylindricalOffsets
		End Get
		Set(ByVal value As VisionOffsetInfo)
			_cylindricalOffsets = value
		End Set
	End Property

	Private _lowerTaperSettings As New VisionSettingInfo()
	Public Property LowerTaperSettings() As VisionSettingInfo
		Get
			Return _lowerTaperSettings
		End Get
		Set(ByVal value As VisionSettingInfo)
			_lowerTaperSettings = value
		End Set
	End Property

	Private _lowerOffsets As New VisionOffsetInfo()
	Public Property LowerOffsets() As VisionOffsetInfo
		Get
			Return _lowerOffsets
		End Get
		Set(ByVal value As VisionOffsetInfo)
			_lowerOffsets = value
		End Set
	End Property

	''' <summary>
	''' Folds a technology type into a mode: NewEntry and ExistingEntry give RequestMode. UserEntry
	''' gives UserMode and turns into NewEntry, while ExistingUser gives UserMode but keeps its
	''' type, unlike the read path below.
	''' </summary>
	Private Sub UpdateTechnologyTypeAndMode()
		If _technolologyType = DalvoViaEnums.UpdateType.NewEntry Then
			_modeType = DalvoViaEnums.VisionSettingsMode.RequestMode
		ElseIf _technolologyType = DalvoViaEnums.UpdateType.UserEntry Then
			_modeType = DalvoViaEnums.VisionSettingsMode.UserMode
			_technolologyType = DalvoViaEnums.UpdateType.NewEntry
		ElseIf _technolologyType = DalvoViaEnums.UpdateType.ExistingEntry Then
			_modeType = DalvoViaEnums.VisionSettingsMode.RequestMode
		ElseIf _technolologyType = DalvoViaEnums.UpdateType.ExistingUser Then
			_modeType = DalvoViaEnums.VisionSettingsMode.UserMode
		End If
	End Sub

	Private Sub InitializeCommonDataFromHashtable(ByVal params As DBParams)
		If params Is Nothing Then
			Throw New ArgumentNullException("Params")
		End If

		Dim paramtable As Hashtable = params.GetParamsHashTable()

		If Not paramtable Is Nothing Then

			' The lookup key is a boxed Integer, and Hashtable matches keys by Equals, so entries
			' stored under a Long or a string with the same number would not be found.
			If paramtable.Contains(Convert.ToInt32(27)) Then
				' GetIntegerFromValue returns 0 for Nothing, empty or non-numeric text, and that
				' integer is cast to the enum without a range check.
				_database = CType(GetIntegerFromValue(paramtable(Convert.ToInt32(27)), 0), DalvoViaEnums.DatabaseType)
			End If

			If paramtable.Contains(Convert.ToInt32(20)) Then
				_technolologyType = CType(GetIntegerFromValue(paramtable(Convert.ToInt32(20)), 0), DalvoViaEnums.UpdateType)
				' Splits the stored code into a type/mode pair. The two user cases fold their type
				' to NewEntry or ExistingEntry and set UserMode, which lets UpdateParams rebuild
				' the code from _modeType plus whether the type is NewEntry.
				If _technolologyType = DalvoViaEnums.UpdateType.NewEntry Then
					_modeType = DalvoViaEnums.VisionSettingsMode.RequestMode
				ElseIf _technolologyType = DalvoViaEnums.UpdateType.ExistingEntry Then
					_modeType = DalvoViaEnums.VisionSettingsMode.RequestMode
				ElseIf _technolologyType = DalvoViaEnums.UpdateType.ExistingUser Then
					_technolologyType = DalvoViaEnums.UpdateType.ExistingEntry
					_modeType = DalvoViaEnums.VisionSettingsMode.UserMode
				ElseIf _technolologyType = DalvoViaEnums.UpdateType.UserEntry Then
					_technolologyType = DalvoViaEnums.UpdateType.NewEntry
					_modeType = DalvoViaEnums.VisionSettingsMode.UserMode
				End If
			End If


			If paramtable.Contains(Convert.ToInt32(0)) Then
				_control = paramtable(Convert.ToInt32(0)).ToString()
			End If

			' Stored as "name;index". Because empty parts are dropped, "M1;" gives one part,
			' so Machine becomes "M1" and the index is looked up by that name. Parts
			' after the second are ignored.
			If paramtable.Contains(Convert.ToInt32(1)) Then
				Dim machine As String = paramtable(Convert.ToInt32(1)).ToString()
				Dim splits() As String = machine.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
				If (splits.Length > 1) Then
					Me._machine = paramtable(Convert.ToInt32(1)).ToString()
					'Machine = value;MachineIndex
					Me._machine = splits(0)
					Me._machineIndex = splits(1)
				Else
					' The split here keeps empty parts. For ";5", the filtered split gives just
					' "5", so this branch runs, Machine becomes "", and the index is looked up for
					' "".
					Me._machine = machine.Split(New Char() {";"c})(0)
					'Machine = inchworm5000; Index = ??? take the machineIndex from the machineList
					Me._machineIndex = CStr(Me._dataMapper.GetMachineValueFromName(Me._machine))
				End If
			End If

			If paramtable.Contains(Convert.ToInt32(2)) Then
				Dim section As String = paramtable(Convert.ToInt32(2)).ToString()
				' Only the text before the first colon is kept: "W1:A" gives "W1". Text with no
				' colon is stored unchanged.
				If section.Contains(":") Then
					Dim resultsplits() As String = section.Split(New Char() {":"c}, StringSplitOptions.None)
					Me._workpiece = resultsplits(0)
				Else
					Me._workpiece = section
				End If

			End If


			If paramtable.Contains(Convert.ToInt32(4)) Then
				Dim section As String = paramtable(Convert.ToInt32(4)).ToString()
				' "0.25;0.30" sets both diameters. Text without ";" sets only the first and leaves
				' the second at its earlier value, "0.25;" sets the second to "", and parts after
				' the second are ignored.
				If section.Contains(";") Then
					Dim resultsplits() As String = section.Split(New Char() {";"c}, StringSplitOptions.None)
					Me._wireDiameter = resultsplits(0)
					Me._wireDiameter2 = resultsplits(1)
				Else
					Me._wireDiameter = section
				End If
			End If

			If paramtable.Contains(Convert.ToInt32(3)) Then
				' Follows the same splitting rules as the wire diameter above, applied to the two
				' wire materials.
				Dim section As String = paramtable(Convert.ToInt32(3)).ToString()
				If section.Contains(";") Then
					Dim resultsplits() As String = section.Split(New Char() {";"c}, StringSplitOptions.None)
					Me._wireMaterial = resultsplits(0)
					Me._wireMaterial2 = resultsplits(1)
				Else
					Me._wireMaterial = section
				End If
			End If



			If paramtable.Contains(Convert.ToInt32(24)) Then
				' Only the exact text "1" means True; "true", "01" or " 1" all give False. The
				' same rule holds for keys 23, 21 and 31 below.
				Me._automaticQTA = If(paramtable(Convert.ToInt32(24)).ToString() = "1", True, False)
			End If

			If paramtable.Contains(Convert.ToInt32(25)) Then
				' Unlike keys 27 and 20, a blank or non-numeric value here defaults to 1, not 0;
				' for example, "x" gives 1 and "3" gives 3.
				Me._variocut = GetIntegerFromValue(paramtable(Convert.ToInt32(25)).ToString(), 1)
			End If

			If paramtable.Contains(Convert.ToInt32(22)) Then
				Me._offsetCornerBlend = GetIntegerFromValue(paramtable(Convert.ToInt32(22)).ToString(), 1)
			End If

			If paramtable.Contains(Convert.ToInt32(23)) Then
				Me._offsetWirePath = If(paramtable(Convert.ToInt32(23)).ToString() = "1", True, False)
			End If

			If paramtable.Contains(Convert.ToInt32(21)) Then
				Me._eliminateUndercut = If(paramtable(Convert.ToInt32(21)).ToString() = "1", True, False)
			End If

			If paramtable.Contains(Convert.ToInt32(31)) Then
				Me._useFinishQuality = If(paramtable(Convert.ToInt32(31)).ToString() = "1", True, False)
			End If
		End If
	End Sub


	''' <summary>
	''' Returns the parsed number when the text of value is a valid Integer, and defaultValue
	''' otherwise: Nothing, "" , "abc" and "99999999999" (overflow) all give defaultValue, while
	''' "-4" gives -4.
	''' </summary>
	Private Function GetIntegerFromValue(ByVal value As Object, ByVal defaultValue As Integer) As Integer
		If value Is Nothing OrElse (String.IsNullOrEmpty(value.ToString())) Then
			Return defaultValue
		Else
			Dim count As Integer = 0
			If Integer.TryParse(value.ToString(), count) Then
				Return count
			End If
			Return defaultValue
		End If
	End Function


	''' <summary>
	''' Meant to be called after the properties have been edited. It records the format flag first,
	''' because UpdateParams reads it, and then writes upper, cylindrical and lower in that order.
	''' </summary>
	Public Sub UpdateChanges(ByVal isOldVision As Boolean)
		_isOldVisionUpdate = isOldVision
		UpdateParams(_upperParams, UpperTaperSettings, UpperOffsets)
		UpdateParams(_cylindricalParams, CylindricalSettings, CylindricalOffsets)
		UpdateParams(_lowerParams, LowerTaperSettings, LowerOffsets)
	End Sub

	''' <summary>
	''' params is ByRef so that, when a section field is Nothing, the new DBParams created here is
	''' stored back into that field.
	''' </summary>
	Private Sub UpdateParams(ByRef params As DBParams, ByVal settingInfo As VisionSettingInfo, ByVal offsetInfo As VisionOffsetInfo)

		If params Is Nothing Then
			params = New DBParams()
		End If

		' Cut count, offsets, powers and feedrates come from the section's own offsets object,
		' while everything after this comes from the shared common fields or the section's
		' settings.
		params.NumberOfCuts = offsetInfo.NumberOfCuts

		params.Offsets = offsetInfo.Offsets
		params.Powers = offsetInfo.Powers
		params.Feedrates = offsetInfo.Feedrates

		UpdateKey(params, Convert.ToInt32(27), CInt(Me.DatabaseType))

		' Writes key 20 as 0 (RequestMode, NewEntry), 1 (RequestMode, other type), 2 (UserMode,
		' NewEntry) or 3 (UserMode, other type), using the pair the read path produced.
		If (Me._modeType = TALRINIX.Managers.DalvoViaEnums.VisionSettingsMode.RequestMode) Then
			If (Me.TechnologyType = TALRINIX.Managers.DalvoViaEnums.UpdateType.NewEntry) Then
				UpdateKey(params, Convert.ToInt32(20), 0)
			Else
				UpdateKey(params, Convert.ToInt32(20), 1)
			End If
		Else
			If (Me.TechnologyType = TALRINIX.Managers.DalvoViaEnums.UpdateType.NewEntry) Then
				UpdateKey(params, Convert.ToInt32(20), 2)
			Else
				UpdateKey(params, Convert.ToInt32(20), 3)
			End If
		End If

		UpdateKey(params, Convert.ToInt32(0), Me.Control)
		' Rebuilds the "name;index" form the reader expects. Machine "M1" with an empty
		' MachineIndex is written as "M1;", which on reading is looked up by name again.
		UpdateKey(params, Convert.ToInt32(1), String.Format("{0};{1}", Me.Machine, Me.MachineIndex))
		UpdateKey(params, Convert.ToInt32(2), Me.Workpiece)

		' The newer layout stores both wires as "first;second". The old layout stores only the
		' first wire, so WireMaterial2 and WireDiameter2 are not written.
		If Not _isOldVisionUpdate Then
			UpdateKey(params, Convert.ToInt32(3), String.Format("{0};{1}", Me.WireMaterial, Me.WireMaterial2))
			UpdateKey(params, Convert.ToInt32(4), String.Format("{0};{1}", Me.WireDiameter, Me.WireDiameter2))
		Else
			UpdateKey(params, Convert.ToInt32(3), Me.WireMaterial)
			UpdateKey(params, Convert.ToInt32(4), Me.WireDiameter)
		End If

		' When settings are enabled, the values for the chosen layout are written. When they are
		' disabled, the same keys are written as empty, so stale values from an earlier save do
		' not remain.
		If (settingInfo.IsEnabled) Then
			If Not _isOldVisionUpdate Then
				UpdateKey(params, Convert.ToInt32(10), settingInfo.PieceHeight)
				UpdateKey(params, Convert.ToInt32(11), settingInfo.Tolerance)
				' Stored as "priority;text", where the text comes from the mapper's table indexed
				' by the priority value; for example, priority 2 gives "2;" followed by the table
				' entry for 2.
				UpdateKey(params, Convert.ToInt32(12), String.Format("{0};{1}", settingInfo.TechnologyPriority, Me._dataMapper.TechnologyPriorityHT(settingInfo.TechnologyPriority)))
				UpdateKey(params, Convert.ToInt32(13), settingInfo.TaperAngle)
				UpdateKey(params, Convert.ToInt32(15), String.Format("Variocut{0}", settingInfo.Variocut))
				UpdateKey(params, Convert.ToInt32(14), String.Format("{0};{1}", settingInfo.Sandblast, Me._dataMapper.sandBlastHT(settingInfo.Sandblast)))
				UpdateKey(params, Convert.ToInt32(16), String.Format("{0};{1}", settingInfo.NozzlePosition, Me._dataMapper.nozzleTypeHT(settingInfo.NozzlePosition)))
				' Both halves hold FormTolerance, so a tolerance of 5 is written as "5;5".
				UpdateKey(params, Convert.ToInt32(17), String.Format("{0};{1}", settingInfo.FormTolerance, settingInfo.FormTolerance.ToString()))

				UpdateKey(params, Convert.ToInt32(29), settingInfo.SandblastElement)
				UpdateKey(params, Convert.ToInt32(28), settingInfo.OptionElement)
				UpdateKey(params, Convert.ToInt32(19), settingInfo.Strategy)
			Else
				UpdateKey(params, Convert.ToInt32(8), settingInfo.HighSpeed)
				UpdateKey(params, Convert.ToInt32(9), settingInfo.HighQuality)
			End If
			UpdateKey(params, Convert.ToInt32(18), settingInfo.QualityTargetName)
		Else
			If Not _isOldVisionUpdate Then
				UpdateKey(params, Convert.ToInt32(10), String.Empty)
				' Tolerance is still written even when the section is disabled; the other
				' new-layout keys are cleared.
				UpdateKey(params, Convert.ToInt32(11), settingInfo.Tolerance)
				UpdateKey(params, Convert.ToInt32(12), String.Empty)
				UpdateKey(params, Convert.ToInt32(13), String.Empty)
				UpdateKey(params, Convert.ToInt32(15), String.Empty)
				UpdateKey(params, Convert.ToInt32(14), String.Empty)
				UpdateKey(params, Convert.ToInt32(16), String.Empty)
				UpdateKey(params, Convert.ToInt32(17), String.Empty)

				UpdateKey(params, Convert.ToInt32(29), String.Empty)
				UpdateKey(params, Convert.ToInt32(28), String.Empty)
				UpdateKey(params, Convert.ToInt32(19), String.Empty)
			Else
				UpdateKey(params, Convert.ToInt32(8), String.Empty)
				UpdateKey(params, Convert.ToInt32(9), String.Empty)
			End If
			UpdateKey(params, Convert.ToInt32(18), String.Empty)
		End If

		' Ra, Tkm and Te are written for every section whether or not its settings are enabled.
		UpdateKey(params, Convert.ToInt32(5), settingInfo.Ra)
		UpdateKey(params, Convert.ToInt32(6), settingInfo.Tkm)
		UpdateKey(params, Convert.ToInt32(7), settingInfo.Te)


		' OffsetCornerBlend and Variocut are stored as Integer objects; the reader converts them
		' back through ToString and GetIntegerFromValue.
		UpdateKey(params, Convert.ToInt32(22), OffsetCornerBlend)
		' Flags are written as "1" or "0" to match the reader, which treats only "1" as True.
		UpdateKey(params, Convert.ToInt32(23), If(OffsetWirePath, "1", "0"))
		UpdateKey(params, Convert.ToInt32(24), If(AutomaticQTA, "1", "0"))
		UpdateKey(params, Convert.ToInt32(21), If(EliminateUndercut, "1", "0"))
		UpdateKey(params, Convert.ToInt32(31), If(UseFinishQuality, "1", "0"))
		UpdateKey(params, Convert.ToInt32(25), Variocut)
	End Sub


	''' <summary>
	''' Inserts the key or overwrites its value, so repeated saves replace entries rather than
	''' adding new ones. A section that is Nothing is skipped without error.
	''' </summary>
	Private Sub UpdateKey(ByVal params As DBParams, ByVal key As Integer, ByVal val As Object)
		If (Not params Is Nothing) Then
			Dim paramsTable As Hashtable = params.GetParamsHashTable()
			If (paramsTable.ContainsKey(key)) Then
				paramsTable(key) = val
			Else
				paramsTable.Add(key, val)
			End If
		End If
	End Sub


	''' <summary>
	''' Parses "number;text" into a pair. "3;Fine" gives (3, "Fine"), and "x;Fine" gives (0, "Fine")
	''' because a failed TryParse sets result to 0. Text without ";" keeps the whole string and
	''' takes its number from mapper.
	''' </summary>
	Private Function ExtractIntegerStringPairData(ByVal data As String, ByVal defaultValue As Integer, ByVal mapper As Func(Of String, Integer)) As PairData
		Dim str As String = data
		If str.Contains(";") Then
			Dim splits() As String = str.Split(New Char() {";"c}, StringSplitOptions.None)
			Dim result As Integer = -1
			Integer.TryParse(splits(0), result)
			Return New PairData(result, splits(1))
		Else
			Return New PairData(mapper(data), data)
		End If
	End Function

	Public Class PairData
		Public IntegerValue As Integer
		Public StringValue As String
		Public Sub New(ByVal intVal As Integer, ByVal strVal As String)
			IntegerValue = intVal
			StringValue = strVal
		End Sub
	End Class

	''' <summary>
	''' Joins every entry as "key;value" with no separator between entries, in the hashtable's own
	''' enumeration order; for example, a single entry 0 -&gt; "C1" gives "0;C1".
	''' </summary>
	Private Function VerboseData(ByVal param As DBParams) As String
		Dim trace As String = String.Empty
		Dim paramtable As Hashtable = param.GetParamsHashTable()
		For Each key As Object In paramtable.Keys
			trace &= String.Format("{0};{1}", key.ToString(), paramtable(key).ToString())
		Next
		Return trace
	End Function

End Class
