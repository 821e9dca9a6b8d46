Imports BRIVORIO.TALRINIX.Managers

Partial Public Class DalvoViaDefaultData

	''' <summary>
	''' Reads one section's own keys from its table, the reverse of what UpdateParams writes:
	''' Ra, Tkm and Te (5 to 7), the old layout's high speed and high quality (8, 9), the new
	''' layout's piece height to form tolerance (10 to 17, "code;text" pairs where UpdateParams
	''' writes them), the quality target name (18), strategy (19), option and sand blast outputs
	''' (28, 29), and the cut data (number of cuts, powers, feed rates, offsets). A key that is
	''' absent leaves the setting as it was.
	''' </summary>
	Private Sub SetSpecialInfo(ByVal params As DBParams, ByVal settingInfo As VisionSettingInfo, ByVal offsetInfo As VisionOffsetInfo)
		If params Is Nothing Then
			Return
		End If
		Dim paramtable As Hashtable = params.GetParamsHashTable()

		If paramtable IsNot Nothing Then
			Dim text = Function(key As Integer) As String
						   Return If(paramtable(key), String.Empty).ToString()
					   End Function

			If paramtable.Contains(Convert.ToInt32(5)) Then settingInfo.Ra = text(5)
			If paramtable.Contains(Convert.ToInt32(6)) Then settingInfo.Tkm = text(6)
			If paramtable.Contains(Convert.ToInt32(7)) Then settingInfo.Te = text(7)
			If paramtable.Contains(Convert.ToInt32(8)) Then settingInfo.HighSpeed = text(8)
			If paramtable.Contains(Convert.ToInt32(9)) Then settingInfo.HighQuality = text(9)
			If paramtable.Contains(Convert.ToInt32(10)) Then settingInfo.PieceHeight = text(10)
			If paramtable.Contains(Convert.ToInt32(11)) Then settingInfo.Tolerance = text(11)
			If paramtable.Contains(Convert.ToInt32(12)) Then
				settingInfo.TechnologyPriority = ExtractIntegerStringPairData(text(12), -1, AddressOf _dataMapper.GetTechnologyPriorityValueFromName).IntegerValue
			End If
			If paramtable.Contains(Convert.ToInt32(13)) Then settingInfo.TaperAngle = text(13)
			If paramtable.Contains(Convert.ToInt32(14)) Then
				settingInfo.Sandblast = ExtractIntegerStringPairData(text(14), -1, AddressOf _dataMapper.GetSandblastValueFromName).IntegerValue
			End If
			' Written as "Variocut<n>", which the mapper reads back as n.
			If paramtable.Contains(Convert.ToInt32(15)) Then
				settingInfo.Variocut = _dataMapper.GetVariocutValueFromName(text(15))
			End If
			If paramtable.Contains(Convert.ToInt32(16)) Then
				settingInfo.NozzlePosition = ExtractIntegerStringPairData(text(16), -1, AddressOf _dataMapper.GetNozzleValueFromName).IntegerValue
			End If
			If paramtable.Contains(Convert.ToInt32(17)) Then
				settingInfo.FormTolerance = ExtractIntegerStringPairData(text(17), -1, AddressOf _dataMapper.GetFormToleranceValueFromName).IntegerValue
			End If
			If paramtable.Contains(Convert.ToInt32(18)) Then settingInfo.QualityTargetName = text(18)
			If paramtable.Contains(Convert.ToInt32(19)) Then settingInfo.Strategy = text(19)
			If paramtable.Contains(Convert.ToInt32(28)) Then settingInfo.OptionElement = text(28)
			If paramtable.Contains(Convert.ToInt32(29)) Then settingInfo.SandblastElement = text(29)
		End If

		' The count first: setting it makes new, empty arrays, which the given ones then replace.
		offsetInfo.NumberOfCuts = params.NumberOfCuts
		If params.Powers IsNot Nothing Then offsetInfo.Powers = params.Powers
		If params.Feedrates IsNot Nothing Then offsetInfo.Feedrates = params.Feedrates
		If params.Offsets IsNot Nothing Then offsetInfo.Offsets = params.Offsets
	End Sub

End Class
