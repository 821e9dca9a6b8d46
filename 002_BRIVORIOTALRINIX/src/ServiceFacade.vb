Imports BRIVORIO.TALRINIX.Repositories

''' <summary>
''' Single entry point giving one repository per level of the technology chain. Every repository
''' property is Nothing until SetupService has run.
''' </summary>
Public Class ServiceFacade

#Region "Members"
    ''' <summary>
    ''' Only SetupService reads this field, to hand it to the new ServiceFactory. Each call
    ''' overwrites it, so it always matches the factory in _serviceFacto.
    ''' </summary>
    Private _connectionFactory As IDataConnectionFactory
    ''' <summary>
    ''' Each repository field is assigned only in SetupService, from the factory made in the same
    ''' call. Its property hands back the stored instance unchanged.
    ''' </summary>
    Private _machineRepo As IRepository(Of Machine)
    Private _workpieceRepo As IRepository(Of Workpiece)
    Private _wireMaterialRepo As IRepository(Of WireMaterial)
    Private _wireDiameterRepo As IRepository(Of WireDiameter)
    Private _pieceHeightRepo As IRepository(Of PieceHeight)
    Private _toleranceRepo As IRepository(Of Tolerance)
    Private _technologyPriorityRepo As IRepository(Of TechnologyPriority)
    Private _taperAngleRepo As IRepository(Of TaperAngle)
    Private _sandBlastRepo As IRepository(Of SandBlast)
    Private _nozzleTypeRepo As IRepository(Of NozzleType)
    Private _variocutRepo As IRepository(Of Variocut)
    Private _formToleranceRepo As IRepository(Of FormTolerance)
    ''' <summary>
    ''' The field and its property use the cut-setting name, but the repository is typed over
    ''' CutItem, not over a CutSetting type.
    ''' </summary>
    Private _cutSettingRepo As IRepository(Of CutItem)
    Private _cutRepo As IRepository(Of Cut)

    ''' <summary>
    ''' This factory is kept after setup because IsValidDatabaseFormat calls it later. Unlike the
    ''' repositories, it has no public property.
    ''' </summary>
    Private _serviceFacto As IServiceFactory

#End Region

#Region "Constructor"
    ''' <summary>
    ''' The constructor sets nothing, so every field starts as Nothing. Calling
    ''' IsValidDatabaseFormat before SetupService dereferences a Nothing _serviceFacto and throws
    ''' NullReferenceException.
    ''' </summary>
    Public Sub New()
    End Sub
#End Region

#Region "Setup Service"
    ''' <summary>
    ''' isUserDatabase selects which data connection the factory builds. Calling this again replaces
    ''' every repository, but references callers already hold keep pointing at the old ones.
    ''' </summary>
    Public Sub SetupService(ByVal isUserDatabase As Boolean)
        ' The connection factory is built first, so the service factory and every repository below
        ' share one connection choice. A first call with False and a later call with True leaves
        ' the facade built entirely on the True connection.
        _connectionFactory = FactoryCreator.CreateDataConnectionFactory(isUserDatabase)
        ' The service factory must exist before the repositories are assigned, since each
        ' repository comes from it.
        _serviceFacto = New ServiceFactory(_connectionFactory)

        ' Each getter result is stored straight into its field without checks. If a factory method
        ' returns Nothing, the matching property returns Nothing too.
        _machineRepo = _serviceFacto.GetMachineRepository()
        _workpieceRepo = _serviceFacto.GetWorkpieceRepository()
        _wireMaterialRepo = _serviceFacto.GetWireMaterialRepository()
        _wireDiameterRepo = _serviceFacto.GetWireDiameterRepository()
        _pieceHeightRepo = _serviceFacto.GetPieceHeightRepository()
        _toleranceRepo = _serviceFacto.GetToleranceRepository()
        _technologyPriorityRepo = _serviceFacto.GetTechnologyPriorityRepository()
        _taperAngleRepo = _serviceFacto.GetTaperAngleRepository()
        _sandBlastRepo = _serviceFacto.GetSandBlastRepository()
        _variocutRepo = _serviceFacto.GetVariocutRepository()
        ' GetNozzleTyperRepository is the name the factory interface declares.
        _nozzleTypeRepo = _serviceFacto.GetNozzleTyperRepository()
        _formToleranceRepo = _serviceFacto.GetFormToleranceRepository()
        _cutSettingRepo = _serviceFacto.GetCutSettingRepository()
        _cutRepo = _serviceFacto.GetCutRepository()

    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' The getters do no work and never call the factory. Repeated reads between two SetupService
    ''' calls return the same instance, and a read after a new SetupService call returns the new
    ''' one.
    ''' </summary>
    Public ReadOnly Property MachineRepository() As IRepository(Of Machine)
        Get
            Return _machineRepo
        End Get
    End Property

    Public ReadOnly Property WorkpieceRepository() As IRepository(Of Workpiece)
        Get
            Return _workpieceRepo
        End Get
    End Property

    Public ReadOnly Property WireMaterialRepository() As IRepository(Of WireMaterial)
        Get
            Return _wireMaterialRepo
        End Get
    End Property

    Public ReadOnly Property WireDiameterRepository() As IRepository(Of WireDiameter)
        Get
            Return _wireDiameterRepo
        End Get
    End Property

    Public ReadOnly Property PieceHeightRepository() As IRepository(Of PieceHeight)
        Get
            Return _pieceHeightRepo
        End Get
    End Property

    Public ReadOnly Property ToleranceRepository() As IRepository(Of Tolerance)
        Get
            Return _toleranceRepo
        End Get
    End Property

    Public ReadOnly Property TechnologyPriorityRepository() As IRepository(Of TechnologyPriority)
        Get
            Return _technologyPriorityRepo
        End Get
    End Property

    Public ReadOnly Property TaperAngleRepository() As IRepository(Of TaperAngle)
        Get
            Return _taperAngleRepo
        End Get
    End Property

    Public ReadOnly Property SandBlastRepository() As IRepository(Of SandBlast)
        Get
            Return _sandBlastRepo
        End Get
    End Property

    Public ReadOnly Property NozzleTypeRepository() As IRepository(Of NozzleType)
        Get
            Return _nozzleTypeRepo
        End Get
    End Property


    Public ReadOnly Property FormToleranceRepository() As IRepository(Of FormTolerance)
        Get
            Return _formToleranceRepo
        End Get
    End Property

    ''' <summary>
    ''' The CutItem repository is exposed under the cut-setting name, so callers look for it here
    ''' rather than under a CutItem name.
    ''' </summary>
    Public ReadOnly Property CutSettingRepository() As IRepository(Of CutItem)
        Get
            Return _cutSettingRepo
        End Get
    End Property

    Public ReadOnly Property CutRepository() As IRepository(Of Cut)
        Get
            Return _cutRepo
        End Get
    End Property

    ''' <summary>
    ''' The Variocut repository is assigned before the nozzle-type one in SetupService. The property
    ''' order here does not follow the setup order and has no effect on it.
    ''' </summary>
    Public ReadOnly Property VariocutRepository() As IRepository(Of Variocut)
        Get
            Return _variocutRepo
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Must run after SetupService, because _serviceFacto is only set there. The Boolean result is
    ''' returned boxed as Object.
    ''' </summary>
    Public Function IsValidDatabaseFormat() As Object
        ' The check goes to the factory from the most recent SetupService call. After switching
        ' isUserDatabase, it examines the newly chosen database rather than the earlier one.
        Return _serviceFacto.IsValidDatabase()
    End Function

End Class
