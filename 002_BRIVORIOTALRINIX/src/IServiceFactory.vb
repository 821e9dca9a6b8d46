' Declares a factory that hands out one typed IRepository for each level of the technology
' hierarchy, from Machine through Cut. It also exposes the underlying database as an untyped
' Object and offers a Boolean validity check.
Imports BRIVORIO.TALRINIX.Repositories
Imports BRIVORIO.TALRINIX.Database

''' <summary>
''' Interface for the service factory
''' </summary>
Public Interface IServiceFactory

#Region "Database"

  ''' <summary>
  ''' Gets the database object
  ''' </summary>
  ReadOnly Property Database As Object

#End Region

#Region "Repositories"

  ''' <summary>
  ''' Each Get...Repository method fixes T to one entity; the cut-setting repository uses CutItem,
  ''' matching the database's cut-setting lookups.
  ''' </summary>
  Function GetMachineRepository() As IRepository(Of Machine)

  Function GetWorkpieceRepository() As IRepository(Of Workpiece)

  Function GetWireDiameterRepository() As IRepository(Of WireDiameter)

  Function GetWireMaterialRepository() As IRepository(Of WireMaterial)

  Function GetPieceHeightRepository() As IRepository(Of PieceHeight)

  Function GetToleranceRepository() As IRepository(Of Tolerance)

  Function GetTechnologyPriorityRepository() As IRepository(Of TechnologyPriority)

  Function GetTaperAngleRepository() As IRepository(Of TaperAngle)

  Function GetSandBlastRepository() As IRepository(Of SandBlast)

  Function GetNozzleTyperRepository() As IRepository(Of NozzleType)

  Function GetVariocutRepository() As IRepository(Of Variocut)

  Function GetFormToleranceRepository() As IRepository(Of FormTolerance)

  Function GetCutSettingRepository() As IRepository(Of CutItem)

  Function GetCutRepository() As IRepository(Of Cut)

#End Region

  ''' <summary>
  ''' Lets callers check the database as a Boolean; what counts as valid is decided by the
  ''' implementing class.
  ''' </summary>
  Function IsValidDatabase() As Boolean

End Interface
