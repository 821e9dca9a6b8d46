Imports System.ComponentModel
Imports System.Collections.Generic
Imports BRIVORIO.TALRINIX.Managers

''' <summary>
''' Holds the option lists for the vision settings screen. Each property declared as an array of
''' lists, such as PieceHeights, is created with upper bound 2. That gives three slots, one per
''' cut section, but every slot stays Nothing until a list is assigned, so reading Count on an
''' unfilled slot throws NullReferenceException. The remaining lists, including OldVariocuts and
''' the four quality target lists, also start as Nothing. The quality target lists are
''' BindingLists, so bound controls update when entries are added or removed.
''' </summary>
Public Class Vision5Model
	''' <summary>
	''' list of Machines
	''' </summary>
	Property Machines As IList(Of Machine)
	''' <summary>
	''' list of Workpiece
	''' </summary>
	Property Workpieces As IList(Of Workpiece)
	''' <summary>
	''' list of WireDiameter
	''' </summary>
	Property WireDiameters As IList(Of WireDiameter)
	''' <summary>
	''' list of WireMaterial
	''' </summary>
	Property WireMaterials As IList(Of WireMaterial)

	''' <summary>
	''' list of PieceHeight, for each cut step one 
	''' </summary>
	Property PieceHeights As IList(Of PieceHeight)() = New List(Of PieceHeight)(2) {}

	''' <summary>
	''' list of Tolerance, for each cut step one 
	''' </summary>
	Property Tolerances As IList(Of Tolerance)() = New List(Of Tolerance)(2) {}

	''' <summary>
	''' list of TechnologyPriority, for each cut step one 
	''' </summary>
	Property TechnologyPriorities As IList(Of TechnologyPriority)() = New List(Of TechnologyPriority)(2) {}

	''' <summary>
	''' list of TaperAngle, for each cut step one 
	''' </summary>
	Property TaperAngles As IList(Of TaperAngle)() = New List(Of TaperAngle)(2) {}

	''' <summary>
	''' list of Variocut, for each cut step one 
	''' </summary>
	Property Variocuts As IList(Of Variocut)() = New List(Of Variocut)(2) {}
	''' <summary>
	''' list of Old Variocuts for LEGACY_VISION
	''' </summary>
	Property OldVariocuts As IEnumerable(Of ImageDataItem)
	''' <summary>
	''' list of SandBlast, for each cut step one 
	''' </summary>
	Property SandBlasts As IList(Of SandBlast)() = New List(Of SandBlast)(2) {}

	''' <summary>
	''' list of NozzleType, for each cut step one 
	''' </summary>
	Property NozzlePositions As IList(Of NozzleType)() = New List(Of NozzleType)(2) {}

	''' <summary>
	''' list of FormTolerance, for each cut step one 
	''' </summary>
	Property FormTolerances As IList(Of FormTolerance)() = New List(Of FormTolerance)(2) {}

	''' <summary>
	''' list of SandBlastElement, for each cut step one 
	''' </summary>
	Property SandBlastElements As IList(Of SandBlastElement)() = New List(Of SandBlastElement)(2) {}

	''' <summary>
	''' list of StrategyItem, for each cut step one 
	''' </summary>
	Property StrategyItems As IList(Of StrategyItem)() = New List(Of StrategyItem)(2) {}

	''' <summary>
	''' list of OptionElement, for each cut step one 
	''' </summary>
	Property OptionElements As IList(Of OptionElement)() = New List(Of OptionElement)(2) {}

	''' <summary>
	''' list of CutItem, for each cut step one 
	''' </summary>
	Property CutSettings As IList(Of CutItem)() = New List(Of CutItem)(2) {}

	''' <summary>
	''' list of Cut, for each cut step one 
	''' </summary>
	Property Cuts As IList(Of Cut)() = New List(Of Cut)(2) {}

	''' <summary>
	''' YesNoItem enable or disable UseUndercut
	''' </summary>
	Property EliminateUndercuts As List(Of YesNoItem)
	''' <summary>
	''' YesNoItem enable or disable TeSpecialCutPaths
	''' </summary>
	Property OffsetWirePaths As List(Of YesNoItem)
	''' <summary>
	''' YesNoItem enable or disable UseFinishQualities
	''' </summary>
	Property UseFinishQualities As List(Of YesNoItem)
	''' <summary>
	''' ImageDataItem list for UseCornerBlendings
	''' </summary>
	Property OffsetCornerBlends As List(Of ImageDataItem)

	''' <summary>
	''' quality target list for visionmainpage
	''' </summary>
	Property QualityTargets As BindingList(Of Entities.QualityTargetData)

	''' <summary>
	''' quality target list for uppert
	''' </summary>
	Property UpperQualityTargets As BindingList(Of Entities.QualityTargetData)

	''' <summary>
	''' quality target list for cylindircal
	''' </summary>
	Property CylindricalQualityTargets As BindingList(Of Entities.QualityTargetData)

	''' <summary>
	''' quality target list for lowert
	''' </summary>
	Property LowerQualityTargets As BindingList(Of Entities.QualityTargetData)
End Class
