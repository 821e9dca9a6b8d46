''' <summary>
''' Groups untyped common data with three VisionSettingInfo sections for upper taper, vertical and
''' lower taper.
''' </summary>
Public Class OldVisionCutData
	Property CommonData As Object
	Property UpperTaperSettingsInfo As VisionSettingInfo
	Property VerticalSettingsInfo As VisionSettingInfo
	Property LowerTaperSettingsInfo As VisionSettingInfo
End Class
