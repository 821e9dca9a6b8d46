' Bundles the option collections for vision settings, such as machine and wire choices, Ra, TKM
' and TE items, yes/no switches and quality-target lists. Every member is an auto-implemented
' property with no logic.
Imports System.ComponentModel
Public Class VisionModel
	Public Property Machines As IEnumerable(Of Machine)
	Public Property Workpieces As IEnumerable(Of Workpiece)
	Public Property WireDiameters As IEnumerable(Of WireDiameter)
	Public Property WireMaterials As IEnumerable(Of WireMaterial)

	Public Property RaItems As IEnumerable(Of Entities.RaItem)
	Public Property TkmItems As IEnumerable(Of Entities.TkmItem)
	Public Property TeItems As IEnumerable(Of Entities.TeItem)

	Public Property HighSpeeds As IEnumerable(Of YesNoItem)
	Public Property HighQualities As IEnumerable(Of YesNoItem)

	''' <summary>
	''' This is a BindingList rather than an IEnumerable, so adding or removing items raises
	''' ListChanged for bound controls. The three per-section lists below use the same type.
	''' </summary>
	Public Property QualityTargets As BindingList(Of Entities.QualityTargetData)

	Public Property AutomaticQTAs As IEnumerable(Of YesNoItem)
	Public Property EliminateUndercuts As IEnumerable(Of YesNoItem)
	Public Property OffsetWirePaths As IEnumerable(Of YesNoItem)
	Public Property UseFinishQualities As IEnumerable(Of YesNoItem)
	Public Property OffsetCornerBlends As IEnumerable(Of ImageDataItem)
	Public Property Variocuts As IEnumerable(Of ImageDataItem)

	Public Property UpperQualityTargets As BindingList(Of Entities.QualityTargetData)
	Public Property CylindricalQualityTargets As BindingList(Of Entities.QualityTargetData)
	Public Property LowerQualityTargets As BindingList(Of Entities.QualityTargetData)
End Class
