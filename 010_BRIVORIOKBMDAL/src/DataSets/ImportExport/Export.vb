' Builds a CYBERIODatasets container from database data and writes it to a file in one call to
' Export, with the Process* flags choosing which optional datasets are created and filled after
' the constants dataset. A single HasError flag carries failure forward: once it is set, later
' fills are skipped, serialization still runs, and only the final replacement of the destination
' depends on it. Export hands the container to the private Serialize, which writes it with
' BinaryFormatter and rethrows on failure so that Export can record the error. Callers set the
' flags before calling Export and follow its progress through the events, which are raised in the
' same order as the steps.
Option Strict Off
Option Explicit On

Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports System.Globalization

Namespace DataSets.ImportExport
    ''' <summary>
    ''' Writes the constants dataset and each optional dataset into one CYBERIODatasets object,
    ''' serializes it to a temp file, then moves that file over the destination. Each step and each
    ''' failure is reported through the events below.
    ''' </summary>
    Public Class Export
        Implements IDisposable

#Region "Export Events/Delegates"
        ''' <summary>
        ''' Raised by Export and Serialize in step order; OnBegin and OnComplete pass Nothing as
        ''' their EventArgs, so handlers must not dereference e for those two.
        ''' </summary>
        Public Event OnBegin(ByVal sender As Object, ByVal e As EventArgs)
        Public Event OnComplete(ByVal sender As Object, ByVal e As EventArgs)
        ''' <summary>
        ''' The temp and destination paths are announced before any file is touched, so a handler
        ''' knows both even if a later step fails.
        ''' </summary>
        Public Event OnSetTempFile(ByVal sender As Object, ByVal e As FileIOEventArgs)
        Public Event OnSetDestinationFile(ByVal sender As Object, ByVal e As FileIOEventArgs)
        Public Event OnFileDelete(ByVal sender As Object, ByVal e As FileIOEventArgs)
        Public Event OnFileMove(ByVal sender As Object, ByVal e As FileIOEventArgs)
        ''' <summary>
        ''' Carries the exception for any failed file step, including a failed serialization, which
        ''' also raises OnSerializeDataError without the exception.
        ''' </summary>
        Public Event OnFileIOError(ByVal sender As Object, ByVal e As FileIOEventArgs)
        Public Event OnDataSetFill(ByVal sender As Object, ByVal e As DataSetEventArgs)
        Public Event OnDataSetFillError(ByVal sender As Object, ByVal e As DataSetEventArgs)
        Public Event OnDataSetUpdate(ByVal sender As Object, ByVal e As DataSetEventArgs)
        Public Event OnDataSetUpdateError(ByVal sender As Object, ByVal e As DataSetEventArgs)
        Public Event OnSerializeData(ByVal sender As Object, ByVal e As FileIOEventArgs)
        Public Event OnSerializeDataError(ByVal sender As Object, ByVal e As FileIOEventArgs)
        Public Event OnDataSetMerge(ByVal sender As Object, ByVal e As DataSetEventArgs)
        Public Event OnDataSetMergeError(ByVal sender As Object, ByVal e As DataSetEventArgs)
#End Region 'Export Events/Delegates

#Region "Export Properties and Methods"

        Private m_Cancel As Boolean

        Public Sub Cancel()
            m_Cancel = True
        End Sub

        Private m_Processing As Boolean
        ''' <summary>
        ''' Readable by anyone, but only code inside this assembly can set it, through the Friend
        ''' setter.
        ''' </summary>
        Public Property Processing() As Boolean
            Get
                Return m_Processing
            End Get

            Friend Set(ByVal Value As Boolean)
                m_Processing = Value
            End Set
        End Property

        Private m_ProcessCuttingToolData As Boolean
        ''' <summary>
        ''' Export reads each Process* flag once; when it is True the matching dataset is created,
        ''' filled and serialized, and when it is False Export leaves that member of the container
        ''' unassigned.
        ''' </summary>
        Public Property ProcessCuttingToolData() As Boolean
            Get
                Return m_ProcessCuttingToolData
            End Get
            Set(value As Boolean)
                m_ProcessCuttingToolData = value
            End Set
        End Property

        Private m_ProcessDefaultProcessesData As Boolean
        Public Property ProcessDefaultProcessesData() As Boolean
            Get
                Return m_ProcessDefaultProcessesData
            End Get
            Set(value As Boolean)
                m_ProcessDefaultProcessesData = value
            End Set
        End Property

        Private m_ProcessSecurityData As Boolean
        Public Property ProcessSecurityData() As Boolean
            Get
                Return m_ProcessSecurityData
            End Get
            Set(value As Boolean)
                m_ProcessSecurityData = value
            End Set
        End Property

        Private m_ProcessSpeedFeedData As Boolean
        Public Property ProcessSpeedFeedData() As Boolean
            Get
                Return m_ProcessSpeedFeedData
            End Get
            Set(value As Boolean)
                m_ProcessSpeedFeedData = value
            End Set
        End Property

        Private m_ProcessPartsFeaturesProcessesData As Boolean
        Public Property ProcessPartsFeaturesProcessesData() As Boolean
            Get
                Return m_ProcessPartsFeaturesProcessesData
            End Get
            Set(value As Boolean)
                m_ProcessPartsFeaturesProcessesData = value
            End Set
        End Property

        ''' <summary>
        ''' Returns True only when every fill, the serialization, and the destination delete and
        ''' move all succeeded; a failed cleanup of the temp file does not change the result.
        ''' </summary>
        Public Function Export(ByVal FileName As String) As Boolean
            Dim mCYBERIODatasets As New CYBERIODatasets
            Dim HasError As Boolean = False

            Dim strTempFileName As String = String.Empty
            ' Raised before any file work, so handlers see it even on the early return below,
            ' which skips OnComplete.
            RaiseEvent OnBegin(Me, Nothing)

            ' The temp file takes the destination's file name inside the database temp folder,
            ' e.g. FileName "D:\exp\tools.dat" gives GetTempFolder & "\tools.dat", so two exports
            ' to same-named files in different folders share one temp path.
            strTempFileName = Database.DataBaseUtilities.GetTempFolder & "\" & Path.GetFileName(FileName)
            RaiseEvent OnSetTempFile(Me, New FileIOEventArgs(strTempFileName))
            RaiseEvent OnSetDestinationFile(Me, New FileIOEventArgs(FileName))

            ' Only FileNotFoundException is caught here; any other exception from File.Delete
            ' leaves Export without raising OnComplete or returning a value.
            Try
                'Delete temp file if it exists
                If File.Exists(strTempFileName) Then
                    RaiseEvent OnFileDelete(Me, New FileIOEventArgs(strTempFileName))
                    File.Delete(strTempFileName)
                End If
            Catch exFNF As FileNotFoundException
                RaiseEvent OnFileIOError(Me, New FileIOEventArgs(strTempFileName, exFNF))
                Return False
            End Try

            'Initialize constants dataset
            mCYBERIODatasets.dsConstants = New DataSets.Constants.dsConstants
            ' An empty culture name gives the invariant culture, so sorting, comparisons and
            ' expressions in the dataset do not depend on the machine's regional settings; every
            ' dataset below gets the same Locale and case-insensitive comparisons.
            mCYBERIODatasets.dsConstants.Locale = New CultureInfo("")
            mCYBERIODatasets.dsConstants.CaseSensitive = False

            'Fill constants dataset
            If Not HasError Then
                Try

                    RaiseEvent OnDataSetFill(Me, New DataSetEventArgs(mCYBERIODatasets.dsConstants))
                    ' RemotingFormat only has to be set before Serialize runs. Some datasets set
                    ' it before FillAll and some after. The DataSets go into the file in their XML
                    ' form: the binary form writes each length-limited column's SimpleType, which
                    ' Mono's System.Data cannot serialize.
                    mCYBERIODatasets.dsConstants.RemotingFormat = System.Data.SerializationFormat.Xml
                    mCYBERIODatasets.dsConstants.FillAll(False)

                Catch ex As Exception
                    ' Reported with both the dataset and the exception; HasError then stops every
                    ' later fill and the final move, while serialization still goes ahead.
                    RaiseEvent OnDataSetFillError(Me, New DataSetEventArgs(mCYBERIODatasets.dsConstants, ex))
                    HasError = True
                End Try
            End If

            ' Each selected optional dataset is still created and configured after an earlier
            ' failure, but its fill is skipped once HasError is set, so it is serialized unfilled.
            If ProcessCuttingToolData Then
                mCYBERIODatasets.dsCuttingTools = New DataSets.CuttingTools.dsCuttingTools
                mCYBERIODatasets.dsCuttingTools.Locale = New CultureInfo("")
                mCYBERIODatasets.dsCuttingTools.CaseSensitive = False

                'Fill cyberio dataset
                If Not HasError Then
                    Try

                        RaiseEvent OnDataSetFill(Me, New DataSetEventArgs(mCYBERIODatasets.dsCuttingTools))
                        mCYBERIODatasets.dsCuttingTools.RemotingFormat = System.Data.SerializationFormat.Xml
                        mCYBERIODatasets.dsCuttingTools.FillAll(False)

                    Catch ex As Exception
                        RaiseEvent OnDataSetFillError(Me, New DataSetEventArgs(mCYBERIODatasets.dsCuttingTools, ex))
                        HasError = True
                    End Try
                End If
            End If

            If ProcessDefaultProcessesData Then
                mCYBERIODatasets.dsDefaultTech = New DataSets.DefaultTechnology.dsDefaultTech
                mCYBERIODatasets.dsDefaultTech.Locale = New CultureInfo("")
                mCYBERIODatasets.dsDefaultTech.CaseSensitive = False

                'Fill cyberio dataset
                If Not HasError Then
                    Try

                        RaiseEvent OnDataSetFill(Me, New DataSetEventArgs(mCYBERIODatasets.dsDefaultTech))
                        mCYBERIODatasets.dsDefaultTech.RemotingFormat = System.Data.SerializationFormat.Xml
                        mCYBERIODatasets.dsDefaultTech.FillAll(False)

                    Catch ex As Exception
                        RaiseEvent OnDataSetFillError(Me, New DataSetEventArgs(mCYBERIODatasets.dsDefaultTech, ex))
                        HasError = True
                    End Try
                End If
            End If

            If ProcessSecurityData Then
                mCYBERIODatasets.dsSecurity = New DataSets.Security.dsSecurity
                mCYBERIODatasets.dsSecurity.Locale = New CultureInfo("")
                mCYBERIODatasets.dsSecurity.CaseSensitive = False
                'Fill security dataset
                If Not HasError Then
                    Try
                        RaiseEvent OnDataSetFill(Me, New DataSetEventArgs(mCYBERIODatasets.dsSecurity))
                        mCYBERIODatasets.dsSecurity.FillAll(False)
                        mCYBERIODatasets.dsSecurity.RemotingFormat = System.Data.SerializationFormat.Xml
                    Catch ex As Exception
                        RaiseEvent OnDataSetFillError(Me, New DataSetEventArgs(mCYBERIODatasets.dsSecurity, ex))
                        HasError = True
                    End Try
                End If
            End If

            If ProcessPartsFeaturesProcessesData Then
                mCYBERIODatasets.dsPartsFeaturesProcesses = New DataSets.PartsFeaturesProcesses.dsPartsFeaturesProcesses
                mCYBERIODatasets.dsPartsFeaturesProcesses.Locale = New CultureInfo("")
                mCYBERIODatasets.dsPartsFeaturesProcesses.CaseSensitive = False

                'Fill cyberio dataset
                If Not HasError Then
                    Try

                        RaiseEvent OnDataSetFill(Me, New DataSetEventArgs(mCYBERIODatasets.dsPartsFeaturesProcesses))
                        mCYBERIODatasets.dsPartsFeaturesProcesses.FillAll(False)
                        mCYBERIODatasets.dsPartsFeaturesProcesses.RemotingFormat = System.Data.SerializationFormat.Xml

                    Catch ex As Exception
                        RaiseEvent OnDataSetFillError(Me, New DataSetEventArgs(mCYBERIODatasets.dsPartsFeaturesProcesses, ex))
                        HasError = True
                    End Try
                End If
            End If

            If ProcessSpeedFeedData Then
                mCYBERIODatasets.dsSpeedFeeds = New DataSets.SpeedFeeds.dsSpeedFeeds
                mCYBERIODatasets.dsSpeedFeeds.Locale = New CultureInfo("")
                mCYBERIODatasets.dsSpeedFeeds.CaseSensitive = False

                'Fill cyberio dataset
                If Not HasError Then
                    Try

                        RaiseEvent OnDataSetFill(Me, New DataSetEventArgs(mCYBERIODatasets.dsSpeedFeeds))
                        mCYBERIODatasets.dsSpeedFeeds.FillAll(False)
                        mCYBERIODatasets.dsSpeedFeeds.RemotingFormat = System.Data.SerializationFormat.Xml

                    Catch ex As Exception
                        RaiseEvent OnDataSetFillError(Me, New DataSetEventArgs(mCYBERIODatasets.dsSpeedFeeds, ex))
                        HasError = True
                    End Try
                End If
            End If

            'Serialize to temp file

            Try

                ' Serialization runs even when a fill failed. HasError then skips the move below,
                ' so the destination file is left as it was. A failure in Serialize is recorded
                ' here and reported as a file error.
                Serialize(mCYBERIODatasets, strTempFileName)
            Catch ex As Exception
                ' Covers every failure that comes out of Serialize, including opening the
                ' FileStream and the BinaryFormatter error that Serialize rethrows.
                RaiseEvent OnFileIOError(Me, New FileIOEventArgs(strTempFileName, ex))
                HasError = True
            End Try

            'move temp file to destination file

            If Not (HasError) AndAlso File.Exists(strTempFileName) Then
                'Remove existing destination file
                Try
                    ' If this delete fails, the move below is still attempted; File.Move throws
                    ' when the destination already exists, so that failure is caught and reported
                    ' as well.
                    If File.Exists(FileName) Then
                        RaiseEvent OnFileDelete(Me, New FileIOEventArgs(FileName))
                        File.Delete(FileName)
                    End If
                Catch ex As Exception
                    RaiseEvent OnFileIOError(Me, New FileIOEventArgs(FileName, ex))
                    HasError = True
                End Try

                'Move temp file to destination file
                Try
                    RaiseEvent OnFileMove(Me, New FileIOEventArgs(strTempFileName))
                    ' After a successful move the temp file no longer exists, so the cleanup step
                    ' below only does work when the move failed.
                    File.Move(strTempFileName, FileName)
                Catch ex As Exception
                    RaiseEvent OnFileIOError(Me, New FileIOEventArgs(strTempFileName, ex))
                    HasError = True
                End Try

                'Remove temp file if it exists
                Try
                    If File.Exists(strTempFileName) Then
                        RaiseEvent OnFileDelete(Me, New FileIOEventArgs(strTempFileName))
                        File.Delete(strTempFileName)
                    End If
                Catch ex As Exception
                    RaiseEvent OnFileIOError(Me, New FileIOEventArgs(strTempFileName, ex))
                    'Dont report error here, let it go, not a blocking error
                End Try
            End If

            ' Raised on both success and failure on this path; callers tell the two apart by the
            ' Boolean result.
            RaiseEvent OnComplete(Me, Nothing)
            Return Not HasError

        End Function

#Region "Model Serialization and Deserialization"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Serialize the model 
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Private Sub Serialize(ByVal mCYBERIODatasets As CYBERIODatasets, ByVal Filename As String)
            ' Any existing file at Filename is removed first because FileMode.CreateNew throws an
            ' IOException when the file exists; an error opening the stream propagates to Export,
            ' which reports it.
            Dim serializationStream As FileStream = Nothing
            Dim binaryFormatter As BinaryFormatter


            If File.Exists(Filename) Then
                Try
                    File.Delete(Filename)
                Catch ex As Exception
                    Throw ex
                End Try
            End If

            serializationStream = New FileStream(Filename, FileMode.CreateNew)
            binaryFormatter = New BinaryFormatter
            Try
                RaiseEvent OnSerializeData(Me, New FileIOEventArgs(Filename))
                ' BinaryFormatter writes the whole object graph reachable from the container, so
                ' every dataset in it, each with its Xml RemotingFormat, must be serializable.
                binaryFormatter.Serialize(serializationStream, mCYBERIODatasets)

            Catch ex As Exception
                ' This event carries only the file name; the exception is rethrown after the
                ' stream is closed and reaches Export's OnFileIOError. The partial temp file stays
                ' on disk until the next Export deletes it.
                RaiseEvent OnSerializeDataError(Me, New FileIOEventArgs(Filename))
                serializationStream.Close()
                serializationStream.Dispose()
                Throw ex
            End Try

            Try
                ' Runs only after a successful Serialize call; an error while closing is ignored,
                ' so it neither fails the export nor reaches the caller.
                serializationStream.Close()
                serializationStream.Dispose()
            Catch ex As Exception
                'don't bother the user with this
            End Try

        End Sub 'Serialize

#End Region 'Model Serialization and Deserialization


#End Region 'Export Properties and Methods

#Region "IDisposable Support"
        Private disposedValue As Boolean = False        ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            ' No resources are released here; Dispose only records that it has run.
            If Not Me.disposedValue Then
            End If
            Me.disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region
    End Class 'Export
End Namespace
