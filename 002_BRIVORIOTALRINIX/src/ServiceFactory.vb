' Builds the data layer from an IDataConnectionFactory: the constructor asks it to configure the
' data source and, only if that succeeds, to produce a repository factory for the database field.
' Each Get...Repository method then creates a new DalvoViaRepository of the matching item type
' over the same database, with no caching and no check of the configuration result, so every call
' yields an independent reader sharing one database. IsValidDatabase lets callers test the
' database before relying on those repositories.
Imports BRIVORIO.TALRINIX.Repositories

Public Class ServiceFactory
    Implements IServiceFactory

#Region "Members"
    Private _connectionFactory As IDataConnectionFactory
    Private _database As Global.BRIVORIO.TALRINIX.Database.IDalvoViaDatabase
    Private _repositoryFactory As IRepositoryFactory
    ''' <summary>
    ''' Records whether ConfigureDatasource succeeded; being ReadOnly, it is fixed once construction
    ''' ends.
    ''' </summary>
    Private ReadOnly _isValid As Boolean
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Typed as Object, so callers must cast it to IDalvoViaDatabase before calling its queries.
    ''' </summary>
    Public ReadOnly Property Database() As Object Implements IServiceFactory.Database
        Get
            Return _database
        End Get
    End Property

    Public Sub New(ByVal connectionFactory As IDataConnectionFactory)
        _connectionFactory = connectionFactory
        ' ConfigureDatasource must run before GetRepositoryFactory; if it fails,
        ' _repositoryFactory stays Nothing but the constructor still completes without throwing,
        ' and a Nothing connectionFactory fails here with NullReferenceException.
        _isValid = _connectionFactory.ConfigureDatasource()

        If _isValid Then
            _repositoryFactory = _connectionFactory.GetRepositoryFactory(_database)
        End If
    End Sub

#End Region

    Public Function GetMachineRepository() As IRepository(Of Machine) Implements IServiceFactory.GetMachineRepository
        ' Each call returns a new repository; none of these methods consult _isValid, so they
        ' still return repositories when configuration failed.
        Return New DalvoViaRepository(Of Machine)(_database)
    End Function

    Public Function GetPieceHeightRepository() As IRepository(Of PieceHeight) Implements IServiceFactory.GetPieceHeightRepository
        Return New DalvoViaRepository(Of PieceHeight)(_database)
    End Function

    Public Function GetToleranceRepository() As IRepository(Of Tolerance) Implements IServiceFactory.GetToleranceRepository
        Return New DalvoViaRepository(Of Tolerance)(_database)
    End Function

    Public Function GetWireDiameterRepository() As IRepository(Of WireDiameter) Implements IServiceFactory.GetWireDiameterRepository
        Return New DalvoViaRepository(Of WireDiameter)(_database)
    End Function

    Public Function GetWireMaterialRepository() As IRepository(Of WireMaterial) Implements IServiceFactory.GetWireMaterialRepository
        Return New DalvoViaRepository(Of WireMaterial)(_database)
    End Function

    Public Function GetWorkpieceRepository() As IRepository(Of Workpiece) Implements IServiceFactory.GetWorkpieceRepository
        Return New DalvoViaRepository(Of Workpiece)(_database)
    End Function

    Public Function GetFormToleranceRepository() As IRepository(Of FormTolerance) Implements IServiceFactory.GetFormToleranceRepository
        Return New DalvoViaRepository(Of FormTolerance)(_database)
    End Function

    Public Function GetNozzleTyperRepository() As IRepository(Of NozzleType) Implements IServiceFactory.GetNozzleTyperRepository
        Return New DalvoViaRepository(Of NozzleType)(_database)
    End Function

    Public Function GetSandBlastRepository() As IRepository(Of SandBlast) Implements IServiceFactory.GetSandBlastRepository
        Return New DalvoViaRepository(Of SandBlast)(_database)
    End Function

    Public Function GetTaperAngleRepository() As IRepository(Of TaperAngle) Implements IServiceFactory.GetTaperAngleRepository
        Return New DalvoViaRepository(Of TaperAngle)(_database)
    End Function

    Public Function GetTechnologyPriorityRepository() As IRepository(Of TechnologyPriority) Implements IServiceFactory.GetTechnologyPriorityRepository
        Return New DalvoViaRepository(Of TechnologyPriority)(_database)
    End Function

    Public Function GetVariocutRepository() As IRepository(Of Variocut) Implements IServiceFactory.GetVariocutRepository
        Return New DalvoViaRepository(Of Variocut)(_database)
    End Function

    Public Function GetCutSettingRepository() As IRepository(Of CutItem) Implements IServiceFactory.GetCutSettingRepository
        ' CutItem is the item type for cut settings, matching the CutItem branches of
        ' DalvoViaRepository, including its GetItemsById lookup.
        Return New DalvoViaRepository(Of CutItem)(_database)
    End Function

    Public Function GetCutRepository() As IRepository(Of Cut) Implements IServiceFactory.GetCutRepository
        Return New DalvoViaRepository(Of Cut)(_database)
    End Function

    ''' <summary>
    ''' Delegates the format check to the database; returns False when _database is not set.
    ''' </summary>
    Public Function IsValidDatabase() As Boolean Implements IServiceFactory.IsValidDatabase

        Return _database IsNot Nothing AndAlso _database.IsValidFormat()

    End Function
End Class
