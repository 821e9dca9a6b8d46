''' <summary>
''' Holds the data sets a report draws from and builds each one lazily: the first read of a property
''' creates the set and fills it, and later reads return the same instance. Only the general set
''' receives a path, the PartPic.jpg file in the distribution folder passed to the constructor.
''' Dispose releases each set in its own Try, so a set never read is still Nothing, throws inside
''' its block and is skipped without stopping the rest. Each disposed field goes back to Nothing, so
''' reading a property after Dispose creates and fills a fresh set.
''' </summary>
Friend Class ReportDataSets
    Implements IDisposable
    Private mvarDistributionFolder As String
    Private mvarDSGeneral As dsGeneral
    Private mvarDSMillMachineSetUp As dsMillMachineSetup
    Private mvarDSLatheMachineSetUp As dsLatheMachineSetup
    Private mvarDSEDMMachineSetUp As dsEDMMachineSetUp
    Private mvarDSTools As dsTools
    Private mvarDSOperations As dsOperations
    Friend Sub New(DistributionFolder As String)
        mvarDistributionFolder = DistributionFolder
    End Sub
    Friend ReadOnly Property DSGeneral As dsGeneral
        Get
            If mvarDSGeneral Is Nothing Then
                mvarDSGeneral = New dsGeneral
                mvarDSGeneral.Fill(mvarDistributionFolder & "\PartPic.jpg")
            End If
            Return mvarDSGeneral
        End Get
    End Property

    Friend ReadOnly Property dsMillMachineSetUp As dsMillMachineSetup
        Get
            If mvarDSMillMachineSetUp Is Nothing Then
                mvarDSMillMachineSetUp = New dsMillMachineSetup
                mvarDSMillMachineSetUp.Fill()
            End If
            Return mvarDSMillMachineSetUp
        End Get
    End Property

    Friend ReadOnly Property dsLatheMachineSetUp As dsLatheMachineSetup
        Get
            If mvarDSLatheMachineSetUp Is Nothing Then
                mvarDSLatheMachineSetUp = New dsLatheMachineSetup
                mvarDSLatheMachineSetUp.Fill()
            End If
            Return mvarDSLatheMachineSetUp
        End Get
    End Property

    Friend ReadOnly Property dsEDMMachineSetUp As dsEDMMachineSetUp
        Get
            If mvarDSEDMMachineSetUp Is Nothing Then
                mvarDSEDMMachineSetUp = New dsEDMMachineSetUp
                mvarDSEDMMachineSetUp.Fill()
            End If
            Return mvarDSEDMMachineSetUp
        End Get
    End Property

    Friend ReadOnly Property dsTools As dsTools
        Get
            If mvarDSTools Is Nothing Then
                mvarDSTools = New dsTools
                mvarDSTools.Fill()
            End If
            Return mvarDSTools
        End Get
    End Property

    Friend ReadOnly Property dsOperations As dsOperations
        Get
            If mvarDSOperations Is Nothing Then
                mvarDSOperations = New dsOperations
                mvarDSOperations.fill()
            End If
            Return mvarDSOperations
        End Get
    End Property

    Friend Sub Dispose() Implements IDisposable.Dispose
        Try
            Me.mvarDSEDMMachineSetUp.Dispose()
            mvarDSEDMMachineSetUp = Nothing
        Catch ex As Exception
        End Try
        Try
            Me.mvarDSOperations.Dispose()
            mvarDSOperations = Nothing
        Catch ex As Exception
        End Try
        Try
            Me.mvarDSTools.Dispose()
            mvarDSTools = Nothing
        Catch ex As Exception
        End Try
        Try
            Me.mvarDSLatheMachineSetUp.Dispose()
            mvarDSLatheMachineSetUp = Nothing
        Catch ex As Exception
        End Try
        Try
            Me.mvarDSMillMachineSetUp.Dispose()
            mvarDSMillMachineSetUp = Nothing
        Catch ex As Exception
        End Try
        Try
            Me.mvarDSGeneral.Dispose()
            mvarDSGeneral = Nothing
        Catch ex As Exception

        End Try
    End Sub

End Class
