' Shared helpers that read an Esprit document: the Z feed-rate factor, the turrets and their
' stations as name and id pairs, and the conversion of a value between the tool's unit and the
' document's unit. A null document gives an empty list, or N unchanged for the conversion.
Imports BRIVORIO.KBMDAL

Public Class TechHelper

	Public Sub New()
	End Sub


#Region "AdvancedZ function for speedfeed"
	''' <summary>
	''' A value is taken in order from the document's custom property, then the saved setting, then
	''' 50, and it must lie in 1..1000. A default of 50 is saved back for later calls. The percent
	''' is returned as a fraction, e.g. 75 gives 0.75.
	''' </summary>
	Friend Shared Function GetDocZFeedrateFactor(ByVal Doc As Esprit.Document) As Double

		Dim AppSetting As New BRIVORIO.KBMDAL.CYBERIOSettings.SpeedFeeds()
		Dim fac As Double = -1
		fac = BRIVORIO.Controls.CustomPropUtilities.ZFeedRateFactor(Doc)

		If fac < 1 OrElse fac > 1000 Then
			fac = AppSetting.ZFeedRateFactor
		End If

		If fac < 1 OrElse fac > 1000 Then
			'set default to be 50
			fac = 50
			AppSetting.ZFeedRateFactor = 50
			AppSetting.Save()
		End If
		fac /= 100
		Return fac
	End Function
#End Region
	''' <summary>
	''' Get the stations of a turret in the Doc
	''' </summary>
	''' <param name="Doc">The document whose machine setup is read</param>
	''' <param name="Turretid">The turret whose stations are listed</param>
	''' <returns>The stations as name and id pairs</returns>
	Public Shared Function GetStations(ByVal Doc As Esprit.Document, ByVal Turretid As Integer) As NameIdPair()

		' Machining types other than lathe, combo and mill give an empty array.
		Dim list As New List(Of NameIdPair)()


		If Doc Is Nothing Then
			Return list.ToArray()
		End If

		Select Case Doc.MachiningType
			Case EspritConstants.espMachiningType.espMachiningTypeLathe, EspritConstants.espMachiningType.espMachiningTypeCombo
				Dim turrets As Esprit.Turrets = Doc.LatheMachineSetup.Turrets
				' Esprit collections are indexed from 1 to Count.
				For i As Integer = 1 To turrets.Count
					Dim turret As Esprit.Turret = turrets(i)
					If turret.TurretID = Turretid Then
						For j As Integer = 1 To turret.Stations.Count
							Dim station As Esprit.Station = turret.Stations(j)
							list.Add(New NameIdPair(station.Name, station.StationID))
						Next
					End If
				Next
			Case EspritConstants.espMachiningType.espMachiningTypeMill
				' On a mill any positive id lists the custom turret stations, which matches the
				' Head entry with id 1 from GetTurrets; id 0 (Unmounted) lists none.
				If Turretid > 0 Then
					'' Get head stations here.
					Dim stations As Esprit.Stations = Doc.MillMachineSetup.CustomTurretStations
					For i As Integer = 1 To stations.Count
						Dim station As Esprit.Station = stations(i)
						list.Add(New NameIdPair(station.Name, station.StationID))
					Next

				End If

		End Select
		Return list.ToArray()
	End Function

	Public Shared Function GetTurrets(ByVal Doc As Esprit.Document) As NameIdPair()
		' Get the turrets in the Doc
		Dim list As New List(Of NameIdPair)()
		If Doc Is Nothing Then
			Return list.ToArray()
		End If
		Select Case Doc.MachiningType
			Case EspritConstants.espMachiningType.espMachiningTypeLathe, EspritConstants.espMachiningType.espMachiningTypeCombo
				Dim turrets As Esprit.Turrets = Doc.LatheMachineSetup.Turrets
				For i As Integer = 1 To turrets.Count
					list.Add(New NameIdPair(turrets(i).Name, turrets(i).TurretID))
				Next
				' The lathe and combo list ends with an Unmounted entry with id 0.
				list.Add(New NameIdPair(My.Resources.Unmounted, 0))

			Case EspritConstants.espMachiningType.espMachiningTypeMill
				list.Add(New NameIdPair(My.Resources.Head, 1))
				list.Add(New NameIdPair(My.Resources.Unmounted, 0))

		End Select
		Return list.ToArray()
	End Function
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Friend Shared Function CoverttoSysUnit(ByVal Doc As Esprit.Document, ByVal N As Double, ByVal ToolUnit As Integer, ByVal AppUnit As EspritConstants.espUnitType) As Double
		' Unit codes outside 70..71 give 0, as do unmatched pairs. Zero, and a tool unit equal to
		' the system unit, return N unchanged; otherwise N is divided or multiplied by 25.4
		' depending on the pair, e.g. AppUnit 70 with ToolUnit 71 turns 50.8 into 2.
		If Doc Is Nothing Then Return N
		If ToolUnit < 70 Or ToolUnit > 71 Then
			Return 0
		End If

		If N = 0 Then Return N
		If ToolUnit = Doc.SystemUnit Then Return N ' no need to convert
		If AppUnit = 70 And ToolUnit = 71 Then
			Return N / 25.4
		End If

		If AppUnit = 71 And ToolUnit = 70 Then
			Return N * 25.4
		End If

		'just return 0
		Return 0
	End Function
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
End Class
