' Declares the contract for a store of cutting-technology data that forms a single chain of parent
' and child levels, running from Machine down to Cut. Each level can be read in two ways: as
' records fetched for a list of Guid ids, or as all children of one parent Guid. Walking the chain
' means feeding the ids returned by one level into the next level's parent lookup. SubmitChanges
' and IsValidFormat each report their outcome as a Boolean rather than returning data.
Namespace Database
  ''' <summary>
  ''' Represents exchange format
  ''' </summary>
  Public Interface IDalvoViaDatabase
    ''' <summary>
    ''' Submit changes to files
    ''' </summary>
    ''' <returns>true if success else false</returns>
    Function SubmitChanges() As Boolean

    ''' <summary>
    ''' The batch lookups take an IList of Guid ids and return a sequence of entities of that level;
    ''' they do not need the parent chain.
    ''' </summary>
    Function GetMachinesById(ByVal ids As IList(Of Guid)) As IEnumerable(Of Machine)

    Function GeWorkpiecesById(ByVal ids As IList(Of Guid)) As IEnumerable(Of Workpiece)

    Function GetWireMaterialsById(ByVal ids As IList(Of Guid)) As IEnumerable(Of WireMaterial)

    Function GetWireDiametersById(ByVal ids As IList(Of Guid)) As IEnumerable(Of WireDiameter)

    Function GetPieceHeightsById(ByVal ids As IList(Of Guid)) As IEnumerable(Of PieceHeight)

    Function GetTolerancesById(ByVal ids As IList(Of Guid)) As IEnumerable(Of Tolerance)

    Function GetTechnologyPrioritiesById(ByVal ids As IList(Of Guid)) As IEnumerable(Of TechnologyPriority)

    Function GetTaperAnglesById(ByVal ids As IList(Of Guid)) As IEnumerable(Of TaperAngle)

    Function GetVariocutsById(ByVal ids As IList(Of Guid)) As IEnumerable(Of Variocut)

    Function GetSandBlastsById(ByVal ids As IList(Of Guid)) As IEnumerable(Of SandBlast)

    Function GetNozzleTypesById(ByVal ids As IList(Of Guid)) As IEnumerable(Of NozzleType)

    Function GetFormTolerancesById(ByVal ids As IList(Of Guid)) As IEnumerable(Of FormTolerance)

    Function GetCutSettingsById(ByVal ids As IList(Of Guid)) As IEnumerable(Of CutItem)

    Function GetCutsById(ByVal ids As IList(Of Guid)) As IEnumerable(Of Cut)


    ''' <summary>
    ''' Parent lookups start here from a database Guid, and each later method takes an id from the
    ''' level above. For example, a machine id feeds GetWorkpiecesByMachineId, whose workpiece ids
    ''' then feed GetWireMaterialsByWorkpieceId.
    ''' </summary>
    Function GetMachinesByDatabaseId(ByVal databaseId As Guid) As IEnumerable(Of Machine)

    Function GetWorkpiecesByMachineId(ByVal parentId As Guid) As IEnumerable(Of Workpiece)

    Function GetWireMaterialsByWorkpieceId(ByVal parentId As Guid) As IEnumerable(Of WireMaterial)

    Function GetWireDiametersByWireMaterialId(ByVal parentId As Guid) As IEnumerable(Of WireDiameter)

    Function GetPieceHeightsByWireDiameterId(ByVal parentId As Guid) As IEnumerable(Of PieceHeight)

    ''' <summary>
    ''' Offers a second route to piece heights, keyed by a wire id instead of a wire diameter id;
    ''' both routes return the same PieceHeight type.
    ''' </summary>
    Function GetPieceHeightsByWireId(ByVal parentId As Guid) As IEnumerable(Of PieceHeight)

    Function GetTolerancesByPieceHeightId(ByVal parentId As Guid) As IEnumerable(Of Tolerance)

    Function GetTechnologyPrioritiesByToleranceId(ByVal parentId As Guid) As IEnumerable(Of TechnologyPriority)

    Function GetTaperAnglesByTechnologyPriorityId(ByVal parentId As Guid) As IEnumerable(Of TaperAngle)

    Function GetVariocutsByTaperAngleId(ByVal parentId As Guid) As IEnumerable(Of Variocut)

    Function GetSandBlastsByVariocutId(ByVal parentId As Guid) As IEnumerable(Of SandBlast)

    Function GetNozzleTypesBySandBlastId(ByVal parentId As Guid) As IEnumerable(Of NozzleType)

    Function GetFormTolerancesByNozzleTypeId(ByVal parentId As Guid) As IEnumerable(Of FormTolerance)

    ''' <summary>
    ''' Cut settings are typed as CutItem, and their ids are the parents passed to
    ''' GetCutsByCutSettingId.
    ''' </summary>
    Function GetCutSettingsByFormToleranceId(ByVal parentId As Guid) As IEnumerable(Of CutItem)

    Function GetCutsByCutSettingId(ByVal parentId As Guid) As IEnumerable(Of Cut)


    Function IsValidFormat() As Boolean

  End Interface
End Namespace
