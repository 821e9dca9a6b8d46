''' <summary>
''' Holds database, control, technology source and mode collections plus the current edition mode,
''' with no logic of its own.
''' </summary>
Public Class DalvoViaModel
	Property Databases As IEnumerable(Of DatabaseItem)

	Property VisionControls As IEnumerable(Of ControlItem)
	Property TechnologySources As IEnumerable(Of SourceItem)
	Property TechnologyModes As IEnumerable(Of ModeItem)

	Property EditionMode As Managers.DalvoViaEnums.EditionMode
End Class
