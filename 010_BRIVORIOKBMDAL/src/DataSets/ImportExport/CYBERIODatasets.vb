Imports BRIVORIO.KBMDAL.DataSets
Imports BRIVORIO.KBMDAL.DataSets.Constants
Imports BRIVORIO.KBMDAL.DataSets.CuttingTools
Imports BRIVORIO.KBMDAL.DataSets.DefaultTechnology
Imports BRIVORIO.KBMDAL.DataSets.PartsFeaturesProcesses
Imports BRIVORIO.KBMDAL.DataSets.Security
Imports BRIVORIO.KBMDAL.DataSets.SpeedFeeds

Namespace DataSets.ImportExport
''' <summary>
''' Serializable holder for the six typed DataSets that make up one export file. Import's binary
''' formatter rebuilds an object of this class from the file and then reads each DataSet through
''' these properties. Any one of them may be Nothing when the file did not carry it.
''' </summary>
<Serializable()> Public Class CYBERIODatasets
    Implements IDisposable

#Region " IDisposable Support "
    ''' <summary>
    ''' Set after the first Dispose call so that later calls release nothing.
    ''' </summary>
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ''' <summary>
    ''' Disposes only the DataSets currently held, skipping each one that is Nothing, and only when
    ''' reached through Dispose(). disposedValue becomes True in either case, so a second call, even
    ''' with disposing True, does nothing.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                If Not dsConstants Is Nothing Then
                    dsConstants.Dispose()
                End If
                If Not dsCuttingTools Is Nothing Then
                    dsCuttingTools.Dispose()
                End If
                If Not dsDefaultTech Is Nothing Then
                    dsDefaultTech.Dispose()
                End If
                If Not dsSecurity Is Nothing Then
                    dsSecurity.Dispose()
                End If
                If Not dsPartsFeaturesProcesses Is Nothing Then
                    dsPartsFeaturesProcesses.Dispose()
                End If
                If Not dsSpeedFeeds Is Nothing Then
                    dsSpeedFeeds.Dispose()
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        ' The class declares no Finalize, so this only tells the garbage collector it may skip the
        ' object.
        GC.SuppressFinalize(Me)
    End Sub
#End Region
    ''' <summary>
    ''' Each property is a plain reference holder. The setter replaces the stored DataSet without
    ''' disposing the one it held, so that DataSet stays with whoever else references it.
    ''' </summary>
    Dim m_dsDefaultTech As dsDefaultTech
    Public Property dsDefaultTech() As dsDefaultTech
        Get
            Return m_dsDefaultTech
        End Get
        Set(ByVal Value As dsDefaultTech)
            m_dsDefaultTech = Value
        End Set
    End Property
    Dim m_dsSpeedFeeds As dsSpeedFeeds
    Public Property dsSpeedFeeds() As dsSpeedFeeds
        Get
            Return m_dsSpeedFeeds
        End Get
        Set(ByVal Value As dsSpeedFeeds)
            m_dsSpeedFeeds = Value
        End Set
    End Property
    Dim m_dsPartsFeaturesProcesses As dsPartsFeaturesProcesses
    Public Property dsPartsFeaturesProcesses() As dsPartsFeaturesProcesses
        Get
            Return m_dsPartsFeaturesProcesses
        End Get
        Set(ByVal Value As dsPartsFeaturesProcesses)
            m_dsPartsFeaturesProcesses = Value
        End Set
    End Property
    Dim m_dsCuttingTools As dsCuttingTools
    Public Property dsCuttingTools() As dsCuttingTools
        Get
            Return m_dsCuttingTools
        End Get
        Set(ByVal Value As dsCuttingTools)
            m_dsCuttingTools = Value
        End Set
    End Property
    Dim m_dsSecurity As dsSecurity
    Public Property dsSecurity() As dsSecurity
        Get
            Return m_dsSecurity
        End Get
        Set(ByVal Value As dsSecurity)
            m_dsSecurity = Value
        End Set
    End Property
    Dim m_dsConstants As dsConstants
    Public Property dsConstants() As dsConstants
        Get
            Return m_dsConstants
        End Get
        Set(ByVal Value As dsConstants)
            m_dsConstants = Value
        End Set
    End Property
End Class
End Namespace
