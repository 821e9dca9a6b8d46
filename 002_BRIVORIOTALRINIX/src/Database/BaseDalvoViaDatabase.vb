' Gives every IDalvoViaDatabase member a default answer, so a concrete database class only has to
' override the queries it supports. Every query here returns Nothing, and SubmitChanges and
' IsValidFormat return False. Queries come in two shapes. The ById methods take a list of Guids,
' and the others take one parent or database id and return the items beneath it: workpieces by
' machine, wire materials by workpiece, and so on down to cuts by cut setting. Any query a
' subclass leaves alone gives callers Nothing, not an empty sequence.
Imports BRIVORIO.TALRINIX.DAO
Imports BRIVORIO.TALRINIX.Entities
Imports BRIVORIO.TALRINIX.Managers

Namespace Database
	Public MustInherit Class BaseDalvoViaDatabase
		Implements IDalvoViaDatabase
		''' <summary>
		''' Protected, so only derived classes can create an instance; the class is also
		''' MustInherit.
		''' </summary>
		Protected Sub New()
		End Sub

#Region "IDalvoViaDatabase Members"

		''' <summary>
		''' Unlike the queries, this is not Overridable, so a subclass cannot override it. Through
		''' this class it always returns False.
		''' </summary>
		Public Function SubmitChanges() As Boolean Implements IDalvoViaDatabase.SubmitChanges
			Return False
		End Function

		''' <summary>
		''' Returns Nothing rather than an empty sequence, so a For Each or LINQ call on the result
		''' throws NullReferenceException unless the caller checks first.
		''' </summary>
		Public Overridable Function GetCutsByCutSettingId(parentId As Guid) As IEnumerable(Of Cut) Implements IDalvoViaDatabase.GetCutsByCutSettingId
			Return Nothing
		End Function

		''' <summary>
		''' The ids list is ignored here; overriding classes decide how unknown ids are handled.
		''' </summary>
		Public Overridable Function GetCutsById(ids As IList(Of Guid)) As IEnumerable(Of Cut) Implements IDalvoViaDatabase.GetCutsById
			Return Nothing
		End Function

		Public Overridable Function GetCutSettingsByFormToleranceId(parentId As Guid) As IEnumerable(Of CutItem) Implements IDalvoViaDatabase.GetCutSettingsByFormToleranceId
			Return Nothing
		End Function

		Public Overridable Function GetCutSettingsById(ids As IList(Of Guid)) As IEnumerable(Of CutItem) Implements IDalvoViaDatabase.GetCutSettingsById
			Return Nothing
		End Function

		Public Overridable Function GetFormTolerancesById(ids As IList(Of Guid)) As IEnumerable(Of FormTolerance) Implements IDalvoViaDatabase.GetFormTolerancesById
			Return Nothing
		End Function

		Public Overridable Function GetFormTolerancesByNozzleTypeId(parentId As Guid) As IEnumerable(Of FormTolerance) Implements IDalvoViaDatabase.GetFormTolerancesByNozzleTypeId
			Return Nothing
		End Function

		''' <summary>
		''' Keyed by a database id rather than an item id. Workpieces are then looked up per machine
		''' through GetWorkpiecesByMachineId.
		''' </summary>
		Public Overridable Function GetMachinesByDatabaseId(databaseId As Guid) As IEnumerable(Of Machine) Implements IDalvoViaDatabase.GetMachinesByDatabaseId
			Return Nothing
		End Function

		Public Overridable Function GetMachinesById(ids As IList(Of Guid)) As IEnumerable(Of Machine) Implements IDalvoViaDatabase.GetMachinesById
			Return Nothing
		End Function

		Public Overridable Function GetNozzleTypesById(ids As IList(Of Guid)) As IEnumerable(Of NozzleType) Implements IDalvoViaDatabase.GetNozzleTypesById
			Return Nothing
		End Function

		Public Overridable Function GetNozzleTypesBySandBlastId(parentId As Guid) As IEnumerable(Of NozzleType) Implements IDalvoViaDatabase.GetNozzleTypesBySandBlastId
			Return Nothing
		End Function

		Public Overridable Function GetPieceHeightsById(ids As IList(Of Guid)) As IEnumerable(Of PieceHeight) Implements IDalvoViaDatabase.GetPieceHeightsById
			Return Nothing
		End Function

		''' <summary>
		''' There are two routes to piece heights: this one by wire diameter id, and
		''' GetPieceHeightsByWireId further down.
		''' </summary>
		Public Overridable Function GetPieceHeightsByWireDiameterId(parentId As Guid) As IEnumerable(Of PieceHeight) Implements IDalvoViaDatabase.GetPieceHeightsByWireDiameterId
			Return Nothing
		End Function

		Public Overridable Function GetSandBlastsById(ids As IList(Of Guid)) As IEnumerable(Of SandBlast) Implements IDalvoViaDatabase.GetSandBlastsById
			Return Nothing
		End Function

		Public Overridable Function GetSandBlastsByVariocutId(parentId As Guid) As IEnumerable(Of SandBlast) Implements IDalvoViaDatabase.GetSandBlastsByVariocutId
			Return Nothing
		End Function

		Public Overridable Function GetTaperAnglesById(ids As IList(Of Guid)) As IEnumerable(Of TaperAngle) Implements IDalvoViaDatabase.GetTaperAnglesById
			Return Nothing
		End Function

		Public Overridable Function GetTaperAnglesByTechnologyPriorityId(parentId As Guid) As IEnumerable(Of TaperAngle) Implements IDalvoViaDatabase.GetTaperAnglesByTechnologyPriorityId
			Return Nothing
		End Function

		Public Overridable Function GetTechnologyPrioritiesById(ids As IList(Of Guid)) As IEnumerable(Of TechnologyPriority) Implements IDalvoViaDatabase.GetTechnologyPrioritiesById
			Return Nothing
		End Function

		Public Overridable Function GetTechnologyPrioritiesByToleranceId(parentId As Guid) As IEnumerable(Of TechnologyPriority) Implements IDalvoViaDatabase.GetTechnologyPrioritiesByToleranceId
			Return Nothing
		End Function

		Public Overridable Function GetTolerancesById(ids As IList(Of Guid)) As IEnumerable(Of Tolerance) Implements IDalvoViaDatabase.GetTolerancesById
			Return Nothing
		End Function

		Public Overridable Function GetTolerancesByPieceHeightId(parentId As Guid) As IEnumerable(Of Tolerance) Implements IDalvoViaDatabase.GetTolerancesByPieceHeightId
			Return Nothing
		End Function

		Public Overridable Function GetVariocutsById(ids As IList(Of Guid)) As IEnumerable(Of Variocut) Implements IDalvoViaDatabase.GetVariocutsById
			Return Nothing
		End Function

		Public Overridable Function GetVariocutsByTaperAngleId(parentId As Guid) As IEnumerable(Of Variocut) Implements IDalvoViaDatabase.GetVariocutsByTaperAngleId
			Return Nothing
		End Function

		Public Overridable Function GetWireDiametersById(ids As IList(Of Guid)) As IEnumerable(Of WireDiameter) Implements IDalvoViaDatabase.GetWireDiametersById
			Return Nothing
		End Function

		''' <summary>
		''' Wire diameters are fetched by wire material id, and piece heights in turn by wire
		''' diameter id.
		''' </summary>
		Public Overridable Function GetWireDiametersByWireMaterialId(parentId As Guid) As IEnumerable(Of WireDiameter) Implements IDalvoViaDatabase.GetWireDiametersByWireMaterialId
			Return Nothing
		End Function

		Public Overridable Function GetWireMaterialsById(ids As IList(Of Guid)) As IEnumerable(Of WireMaterial) Implements IDalvoViaDatabase.GetWireMaterialsById
			Return Nothing
		End Function

		Public Overridable Function GetWireMaterialsByWorkpieceId(parentId As Guid) As IEnumerable(Of WireMaterial) Implements IDalvoViaDatabase.GetWireMaterialsByWorkpieceId
			Return Nothing
		End Function

		Public Overridable Function GetWorkpiecesByMachineId(parentId As Guid) As IEnumerable(Of Workpiece) Implements IDalvoViaDatabase.GetWorkpiecesByMachineId
			Return Nothing
		End Function

		''' <summary>
		''' Named GeWorkpiecesById both here and in the interface, so any override must use that
		''' exact name.
		''' </summary>
		Public Overridable Function GeWorkpiecesById(ids As IList(Of Guid)) As IEnumerable(Of Workpiece) Implements IDalvoViaDatabase.GeWorkpiecesById
			Return Nothing
		End Function

		Public Overridable Function GetPieceHeightsByWireId(parentId As Guid) As IEnumerable(Of PieceHeight) Implements IDalvoViaDatabase.GetPieceHeightsByWireId
			Return Nothing
		End Function

		''' <summary>
		''' Defaults to False, so a source whose class does not override this check is reported as
		''' not valid.
		''' </summary>
		Public Overridable Function IsValidFormat() As Boolean Implements IDalvoViaDatabase.IsValidFormat
			Return False
		End Function

#End Region
	End Class
End Namespace
