Imports BRIVORIO.KBMDAL.DataSets
Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary

Namespace DataSets.ImportExport
''' <summary>
''' Runs an import. ImportData has Deserialize read an export file into a CYBERIODatasets. Then, for
''' each DataSet whose Process flag is set, it fills the same DataSet type from the database, merges
''' the imported rows into it through MergeData and, if asked, writes the result back. Progress and
''' failures reach the caller through the events below rather than through exceptions, except when
''' Deserialize is called directly.
''' </summary>
Public Class Import
    Implements IDisposable

    ''' <summary>
    ''' All events are raised synchronously on the caller's thread. OnBegin starts every ImportData
    ''' call, while OnComplete is raised only when deserialization succeeded, even if a later fill,
    ''' merge or update failed.
    ''' </summary>
    Public Event OnBegin(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event OnComplete(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event OnCancelledByUser(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised when the file lacks a DataSet that a set Process flag asks for. e.DataSet is then the
    ''' new, unfilled DataSet created for the database side.
    ''' </summary>
    Public Event OnMissingDataSet(ByVal sender As Object, ByVal e As DataSetEventArgs)
    ''' <summary>
    ''' The fill and update events fire before the call they announce, so a handler sees e.DataSet
    ''' before it is loaded or saved. The matching error events carry the caught exception in
    ''' e.Exception.
    ''' </summary>
    Public Event OnDataSetFill(ByVal sender As Object, ByVal e As DataSetEventArgs)
    Public Event OnDataSetFillError(ByVal sender As Object, ByVal e As DataSetEventArgs)
    Public Event OnDataSetUpdate(ByVal sender As Object, ByVal e As DataSetEventArgs)
    Public Event OnDataSetUpdateError(ByVal sender As Object, ByVal e As DataSetEventArgs)
    Public Event OnDeSerializeData(ByVal sender As Object, ByVal e As FileIOEventArgs)
    Public Event OnDeSerializeDataError(ByVal sender As Object, ByVal e As FileIOEventArgs)
    ''' <summary>
    ''' Raised by MergeData with the imported DataSet as sender and the database-side DataSet in
    ''' e.DataSet, not with this Import as sender.
    ''' </summary>
    Public Event OnDataSetMerge(ByVal sender As Object, ByVal e As DataSetEventArgs)
    Public Event OnDataSetMergeError(ByVal sender As Object, ByVal e As DataSetEventArgs)

    Private m_Cancel As Boolean
    Private m_Processing As Boolean
    ''' <summary>
    ''' Each of these is passed to DataSet.Merge as preserveChanges for the matching DataSet. When
    ''' True, a database row with the same primary key as an imported row keeps its current values,
    ''' and the imported values only become its original values. When False, the imported values
    ''' overwrite the current ones.
    ''' </summary>
    Dim m_dsCuttingToolsPreserveDataonMerge As Boolean
    Dim m_dsDefaultTechPreserveDataonMerge As Boolean
    Dim m_dsSpeedFeedsPreserveDataonMerge As Boolean
    Dim m_dsPartsFeaturesProcessesPreserveDataonMerge As Boolean
    Dim m_dsSecurityPreserveDataonMerge As Boolean
    Dim m_dsConstantsPreserveDataonMerge As Boolean
    ''' <summary>
    ''' These flags choose which DataSets ImportData handles. All start False, so an ImportData call
    ''' with none set reads the file, changes nothing and returns True.
    ''' </summary>
    Dim m_ProcessCuttingToolData As Boolean
    Dim m_ProcessConstantsData As Boolean
    Dim m_ProcessDefaultProcessesData As Boolean
    Dim m_ProcessSecurityData As Boolean
    Dim m_ProcessSpeedFeedData As Boolean
    Dim m_ProcessPartsFeaturesProcessesData As Boolean

    Public Sub Cancel()
        m_Cancel = True
    End Sub

    Public Property Processing() As Boolean
        Get
            Return m_Processing
        End Get
        Set(ByVal Value As Boolean)
            m_Processing = Value
        End Set
    End Property
    Public Property dsCuttingToolsPreserveDataonMerge() As Boolean
        Get
            Return m_dsCuttingToolsPreserveDataonMerge
        End Get
        Set(ByVal Value As Boolean)
            m_dsCuttingToolsPreserveDataonMerge = Value
        End Set
    End Property
    Public Property dsDefaultTechPreserveDataonMerge() As Boolean
        Get
            Return m_dsDefaultTechPreserveDataonMerge
        End Get
        Set(ByVal Value As Boolean)
            m_dsDefaultTechPreserveDataonMerge = Value
        End Set
    End Property
    Public Property dsSpeedFeedsPreserveDataonMerge() As Boolean
        Get
            Return m_dsSpeedFeedsPreserveDataonMerge
        End Get
        Set(ByVal Value As Boolean)
            m_dsSpeedFeedsPreserveDataonMerge = Value
        End Set
    End Property
    Public Property dsPartsFeaturesProcessesPreserveDataonMerge() As Boolean
        Get
            Return m_dsPartsFeaturesProcessesPreserveDataonMerge
        End Get
        Set(ByVal Value As Boolean)
            m_dsPartsFeaturesProcessesPreserveDataonMerge = Value
        End Set
    End Property
    Public Property dsSecurityPreserveDataonMerge() As Boolean
        Get
            Return m_dsSecurityPreserveDataonMerge
        End Get
        Set(ByVal Value As Boolean)
            m_dsSecurityPreserveDataonMerge = Value
        End Set
    End Property
    Public Property dsConstantsPreserveDataonMerge() As Boolean
        Get
            Return m_dsConstantsPreserveDataonMerge
        End Get
        Set(ByVal Value As Boolean)
            m_dsConstantsPreserveDataonMerge = Value
        End Set
    End Property

    Public Property ProcessCuttingToolData() As Boolean
        Get
            Return m_ProcessCuttingToolData
        End Get
        Set(ByVal Value As Boolean)
            m_ProcessCuttingToolData = Value
        End Set
    End Property
    Public Property ProcessConstantsData() As Boolean
        Get
            Return m_ProcessConstantsData
        End Get
        Set(ByVal Value As Boolean)
            m_ProcessConstantsData = Value
        End Set
    End Property
    Public Property ProcessDefaultProcessesData() As Boolean
        Get
            Return m_ProcessDefaultProcessesData
        End Get
        Set(ByVal Value As Boolean)
            m_ProcessDefaultProcessesData = Value
        End Set
    End Property
    Public Property ProcessSecurityData() As Boolean
        Get
            Return m_ProcessSecurityData
        End Get
        Set(ByVal Value As Boolean)
            m_ProcessSecurityData = Value
        End Set
    End Property
    Public Property ProcessSpeedFeedData() As Boolean
        Get
            Return m_ProcessSpeedFeedData
        End Get
        Set(ByVal Value As Boolean)
            m_ProcessSpeedFeedData = Value
        End Set
    End Property
    Public Property ProcessPartsFeaturesProcessesData() As Boolean
        Get
            Return m_ProcessPartsFeaturesProcessesData
        End Get
        Set(ByVal Value As Boolean)
            m_ProcessPartsFeaturesProcessesData = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns True only if every DataSet that was both flagged and present in the file was filled,
    ''' merged and, with Update True, saved. Returns False at once, without OnComplete, if the file
    ''' could not be read. With Update False the merge happens only in memory and is discarded on
    ''' dispose, so the call reports whether the data would merge without touching the database.
    ''' </summary>
    Public Function ImportData(ByVal FileName As String, ByVal Update As Boolean) As Boolean
        'returns true if success
        RaiseEvent OnBegin(Me, New System.EventArgs)

        ' Deserialize fills this container's properties. A Nothing FileName leaves all six
        ' Nothing, so each flagged section then raises OnMissingDataSet and the call still returns
        ' True.
        Dim ImportedDatasets As New CYBERIODatasets
        Try
            ' Failure to open the file, a type rejected by the binder or surrogate, and an
            ' unreadable stream all end in this catch. The exception is passed on in the event
            ' args.
            Deserialize(ImportedDatasets, FileName)
        Catch ex As Exception
            RaiseEvent OnDeSerializeDataError(Me, New FileIOEventArgs(FileName, ex))
            Return False
        End Try

        ' One event-args object serves every section. Its DataSet is reassigned per section, but
        ' an Exception set by an earlier failure is never cleared, so later events may still carry
        ' it.
        Dim DataSetEventArgs As New DataSetEventArgs
        DataSetEventArgs.DataSet = Nothing
        Dim MergeSuccess As Boolean
        Dim FileLocationDatasets As CYBERIODatasets

        Dim dsuTable As KBMDAL.DataSets.Security.dsSecurity.tblDatabaseRightsRow
        Dim PreserveData As Boolean
        Dim FillSuccess As Boolean
        ' Starts True and is only ever set to False. One failed section therefore fails the whole
        ' call, while the remaining sections still run.
        Dim ImportSuccess As Boolean = True
        MergeSuccess = False
        PreserveData = False
        ' Database-side container. Each section creates its DataSet here, loads the current rows
        ' with FillAll and merges the imported rows into that copy. The Nothing checks that follow
        ' always create a new DataSet because this container is new.
        FileLocationDatasets = New CYBERIODatasets

        ' Sections run in a fixed order: constants, cutting tools, default technology,
        ' parts/features/processes, speed feeds, security. Each repeats the same fill, merge and
        ' update steps with its own preserve flag and UpdateAll arguments.
        If Me.ProcessConstantsData Then
            If FileLocationDatasets.dsConstants Is Nothing Then
                FileLocationDatasets.dsConstants = New KBMDAL.DataSets.Constants.dsConstants
            End If
            If Not ImportedDatasets.dsConstants Is Nothing Then
                'get all the current data from the FileLocationDatabase and merge the Imported data into it the way we want
                PreserveData = dsConstantsPreserveDataonMerge
                DataSetEventArgs.DataSet = FileLocationDatasets.dsConstants
                FillSuccess = False
                Try
                    RaiseEvent OnDataSetFill(Me, DataSetEventArgs)
                    FileLocationDatasets.dsConstants.FillAll(True)
                    FillSuccess = True
                Catch ex As Exception
                    DataSetEventArgs.Exception = ex
                    RaiseEvent OnDataSetFillError(Me, DataSetEventArgs)
                End Try
                ' AndAlso skips MergeData when the fill failed, so a DataSet that could not be
                ' loaded is never merged or saved. Example: FillAll throws, FillSuccess stays
                ' False, MergeSuccess is False and ImportSuccess becomes False.
                MergeSuccess = FillSuccess AndAlso MergeData(FileLocationDatasets.dsConstants, ImportedDatasets.dsConstants, PreserveData)
                If Not MergeSuccess Then ImportSuccess = False
                'if MergeSuccess then commit changes to that dataset to the database
                If MergeSuccess Then
                    'update the database
                    If Update Then
                        Try
                            RaiseEvent OnDataSetUpdate(Me, DataSetEventArgs)
                            ' The constants section is the only one passing True as UpdateAll's
                            ' first argument, and the speed feeds section the only one passing
                            ' True as its second.
                            FileLocationDatasets.dsConstants.UpdateAll(True, False)
                        Catch ex As Exception
                            DataSetEventArgs.Exception = ex
                            RaiseEvent OnDataSetUpdateError(Me, DataSetEventArgs)
                            ImportSuccess = False
                        End Try
                    End If
                End If
            Else
                ' A missing DataSet leaves ImportSuccess as it was, and nothing is filled or saved
                ' for it.
                DataSetEventArgs.DataSet = FileLocationDatasets.dsConstants
                RaiseEvent OnMissingDataSet(Me, DataSetEventArgs)
            End If
        End If

        If Me.ProcessCuttingToolData Then
            If FileLocationDatasets.dsCuttingTools Is Nothing Then
                FileLocationDatasets.dsCuttingTools = New KBMDAL.DataSets.CuttingTools.dsCuttingTools
            End If
            If Not ImportedDatasets.dsCuttingTools Is Nothing Then
                'get all the current data from the FileLocationDatabase and merge the Imported data into it the way we want
                PreserveData = dsCuttingToolsPreserveDataonMerge
                DataSetEventArgs.DataSet = FileLocationDatasets.dsCuttingTools
                FillSuccess = False
                Try
                    RaiseEvent OnDataSetFill(Me, DataSetEventArgs)
                    FileLocationDatasets.dsCuttingTools.FillAll(True)
                    FillSuccess = True
                Catch ex As Exception
                    DataSetEventArgs.Exception = ex
                    RaiseEvent OnDataSetFillError(Me, DataSetEventArgs)
                End Try
                MergeSuccess = FillSuccess AndAlso MergeData(FileLocationDatasets.dsCuttingTools, ImportedDatasets.dsCuttingTools, PreserveData)
                If Not MergeSuccess Then ImportSuccess = False
                'if MergeSuccess then commit changes to that dataset to the database
                If MergeSuccess Then
                    'update the database
                    If Update Then
                        Try
                            RaiseEvent OnDataSetUpdate(Me, DataSetEventArgs)
                            FileLocationDatasets.dsCuttingTools.UpdateAll(False, False)
                        Catch ex As Exception
                            DataSetEventArgs.Exception = ex
                            RaiseEvent OnDataSetUpdateError(Me, DataSetEventArgs)
                            ImportSuccess = False
                        End Try
                    End If
                End If

            Else
                DataSetEventArgs.DataSet = FileLocationDatasets.dsCuttingTools
                RaiseEvent OnMissingDataSet(Me, DataSetEventArgs)
            End If
        End If

        If Me.ProcessDefaultProcessesData Then
            If FileLocationDatasets.dsDefaultTech Is Nothing Then
                FileLocationDatasets.dsDefaultTech = New KBMDAL.DataSets.DefaultTechnology.dsDefaultTech
            End If
            If Not ImportedDatasets.dsDefaultTech Is Nothing Then
                'get all the current data from the FileLocationDatabase and merge the Imported data into it the way we want
                PreserveData = dsDefaultTechPreserveDataonMerge
                DataSetEventArgs.DataSet = FileLocationDatasets.dsDefaultTech
                FillSuccess = False
                Try
                    RaiseEvent OnDataSetFill(Me, DataSetEventArgs)
                    FileLocationDatasets.dsDefaultTech.FillAll(True)
                    FillSuccess = True
                Catch ex As Exception
                    DataSetEventArgs.Exception = ex
                    RaiseEvent OnDataSetFillError(Me, DataSetEventArgs)
                End Try
                MergeSuccess = FillSuccess AndAlso MergeData(FileLocationDatasets.dsDefaultTech, ImportedDatasets.dsDefaultTech, PreserveData)
                If Not MergeSuccess Then ImportSuccess = False
                'if MergeSuccess then commit changes to that dataset to the database
                If MergeSuccess Then
                    'update the database
                    If Update Then
                        Try
                            RaiseEvent OnDataSetUpdate(Me, DataSetEventArgs)
                            FileLocationDatasets.dsDefaultTech.UpdateAll(False, False)
                        Catch ex As Exception
                            DataSetEventArgs.Exception = ex
                            RaiseEvent OnDataSetUpdateError(Me, DataSetEventArgs)
                            ImportSuccess = False
                        End Try
                    End If
                End If
            Else
                DataSetEventArgs.DataSet = FileLocationDatasets.dsDefaultTech
                RaiseEvent OnMissingDataSet(Me, DataSetEventArgs)
            End If
        End If

        If Me.ProcessPartsFeaturesProcessesData Then
            If FileLocationDatasets.dsPartsFeaturesProcesses Is Nothing Then
                FileLocationDatasets.dsPartsFeaturesProcesses = New KBMDAL.DataSets.PartsFeaturesProcesses.dsPartsFeaturesProcesses
            End If
            If Not ImportedDatasets.dsPartsFeaturesProcesses Is Nothing Then
                'get all the current data from the FileLocationDatabase and merge the Imported data into it the way we want
                PreserveData = dsPartsFeaturesProcessesPreserveDataonMerge
                DataSetEventArgs.DataSet = FileLocationDatasets.dsPartsFeaturesProcesses
                FillSuccess = False
                Try
                    RaiseEvent OnDataSetFill(Me, DataSetEventArgs)
                    FileLocationDatasets.dsPartsFeaturesProcesses.FillAll(True)
                    FillSuccess = True
                Catch ex As Exception
                    DataSetEventArgs.Exception = ex
                    RaiseEvent OnDataSetFillError(Me, DataSetEventArgs)
                End Try
                MergeSuccess = FillSuccess AndAlso MergeData(FileLocationDatasets.dsPartsFeaturesProcesses, ImportedDatasets.dsPartsFeaturesProcesses, PreserveData)
                If Not MergeSuccess Then ImportSuccess = False
                'if MergeSuccess then commit changes to that dataset to the database
                If MergeSuccess Then
                    'update the database
                    If Update = True Then
                        Try
                            RaiseEvent OnDataSetUpdate(Me, DataSetEventArgs)
                            FileLocationDatasets.dsPartsFeaturesProcesses.UpdateAll(False, False)
                        Catch ex As Exception
                            DataSetEventArgs.Exception = ex
                            RaiseEvent OnDataSetUpdateError(Me, DataSetEventArgs)
                            ImportSuccess = False
                        End Try
                    End If
                End If
            Else
                DataSetEventArgs.DataSet = FileLocationDatasets.dsPartsFeaturesProcesses
                RaiseEvent OnMissingDataSet(Me, DataSetEventArgs)
            End If
        End If

        If Me.ProcessSpeedFeedData Then
            If FileLocationDatasets.dsSpeedFeeds Is Nothing Then
                FileLocationDatasets.dsSpeedFeeds = New KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds
            End If
            If Not ImportedDatasets.dsSpeedFeeds Is Nothing Then
                'get all the current data from the FileLocationDatabase and merge the Imported data into it the way we want
                PreserveData = dsSpeedFeedsPreserveDataonMerge
                DataSetEventArgs.DataSet = FileLocationDatasets.dsSpeedFeeds
                FillSuccess = False
                Try
                    RaiseEvent OnDataSetFill(Me, DataSetEventArgs)
                    ' Both sides are made case-sensitive before the fill. String comparisons
                    ' during the merge, primary-key matching included, then treat values that
                    ' differ only in letter case as different rows.
                    FileLocationDatasets.dsSpeedFeeds.CaseSensitive = True
                    ImportedDatasets.dsSpeedFeeds.CaseSensitive = True
                    FileLocationDatasets.dsSpeedFeeds.FillAll(True)
                    FillSuccess = True
                Catch ex As Exception
                    DataSetEventArgs.Exception = ex
                    RaiseEvent OnDataSetFillError(Me, DataSetEventArgs)
                End Try
                MergeSuccess = FillSuccess AndAlso MergeData(FileLocationDatasets.dsSpeedFeeds, ImportedDatasets.dsSpeedFeeds, PreserveData)
                If Not MergeSuccess Then ImportSuccess = False
                'if MergeSuccess then commit changes to that dataset to the database
                If MergeSuccess Then
                    'update the database
                    If Update Then
                        Try
                            RaiseEvent OnDataSetUpdate(Me, DataSetEventArgs)
                            FileLocationDatasets.dsSpeedFeeds.UpdateAll(False, True)
                        Catch ex As Exception
                            DataSetEventArgs.Exception = ex
                            RaiseEvent OnDataSetUpdateError(Me, DataSetEventArgs)
                            ImportSuccess = False
                        End Try
                    End If
                End If
            Else
                DataSetEventArgs.DataSet = FileLocationDatasets.dsSpeedFeeds
                RaiseEvent OnMissingDataSet(Me, DataSetEventArgs)
            End If
        End If

        ' Security is handled last, after every other flagged DataSet has been merged and, with
        ' Update True, saved.
        If Me.ProcessSecurityData Then
            If FileLocationDatasets.dsSecurity Is Nothing Then
                FileLocationDatasets.dsSecurity = New KBMDAL.DataSets.Security.dsSecurity
            End If
            If Not ImportedDatasets.dsSecurity Is Nothing Then
                'get all the current data from the FileLocationDatabase and merge the Imported data into it the way we want
                PreserveData = dsSecurityPreserveDataonMerge
                DataSetEventArgs.DataSet = FileLocationDatasets.dsSecurity
                FillSuccess = False
                Try
                    RaiseEvent OnDataSetFill(Me, DataSetEventArgs)
                    FileLocationDatasets.dsSecurity.FillAll(True)
                    FillSuccess = True
                Catch ex As Exception
                    DataSetEventArgs.Exception = ex
                    RaiseEvent OnDataSetFillError(Me, DataSetEventArgs)
                End Try
                MergeSuccess = FillSuccess AndAlso MergeData(FileLocationDatasets.dsSecurity, ImportedDatasets.dsSecurity, PreserveData)
                If Not MergeSuccess Then ImportSuccess = False
                'if MergeSuccess then commit changes to that dataset to the database
                If MergeSuccess Then
                    'update the database
                    If Update Then
                        Try
                            RaiseEvent OnDataSetUpdate(Me, DataSetEventArgs)
                            For Each dsuTable In FileLocationDatasets.dsSecurity.tblDatabaseRights
                            Next
                            FileLocationDatasets.dsSecurity.UpdateAll(False, False)
                        Catch ex As Exception
                            DataSetEventArgs.Exception = ex
                            RaiseEvent OnDataSetUpdateError(Me, DataSetEventArgs)
                            ImportSuccess = False
                        End Try
                    End If
                End If
            Else
                DataSetEventArgs.DataSet = FileLocationDatasets.dsSecurity
                RaiseEvent OnMissingDataSet(Me, DataSetEventArgs)
            End If
        End If

        RaiseEvent OnComplete(Me, New System.EventArgs)
        'dispose of the datasets
        FileLocationDatasets.Dispose()
        ' Disposing both containers disposes each DataSet they hold, the merged ones included, so
        ' no merged data outlives this call.
        ImportedDatasets.Dispose()
        ImportData = ImportSuccess
    End Function


    ''' <summary>
    ''' Merges NewDataSet's rows into BaseDataset and returns True, or raises OnDataSetMergeError
    ''' and returns False instead of throwing. MissingSchemaAction.Ignore drops tables and columns
    ''' of the imported DataSet that BaseDataset's schema lacks, so the file cannot add structure to
    ''' the database-side DataSet.
    ''' </summary>
    Private Function MergeData(ByRef BaseDataset As System.Data.DataSet, ByRef NewDataSet As System.Data.DataSet, ByVal PreserveOriginalData As Boolean) As Boolean
        Dim DataSetEventArgs As New DataSetEventArgs
        DataSetEventArgs.Exception = Nothing
        DataSetEventArgs.DataSet = BaseDataset
        Try
            RaiseEvent OnDataSetMerge(NewDataSet, DataSetEventArgs)
            BaseDataset.Merge(NewDataSet, PreserveOriginalData, Data.MissingSchemaAction.Ignore)
            MergeData = True
        Catch ex As Exception
            DataSetEventArgs.Exception = ex
            RaiseEvent OnDataSetMergeError(NewDataSet, DataSetEventArgs)
            MergeData = False
        End Try
    End Function

    ''' <summary>
    ''' Reads an export file into the given container by copying the six DataSet references of the
    ''' deserialized CYBERIODatasets into it. A Nothing Filename returns without any change. Unlike
    ''' ImportData, this throws on failure after raising OnDeSerializeDataError without an
    ''' exception.
    ''' </summary>
    Public Sub Deserialize(ByVal mCYBERIODatasets As CYBERIODatasets, ByVal Filename As String)
        'This procedure deserializes the binary data from a filename into
        'the given datasets. The calling application should destroy 
        'the datasets when they are no longer needed.

        If Filename Is Nothing Then
            Exit Sub
        Else
            Dim mDataSet As New DataSet
            ' The file is opened before the Try, so a missing or locked file throws straight to
            ' the caller without this method raising OnDeSerializeDataError.
            Dim mfsFile As New FileStream(Filename, FileMode.Open, _
            FileAccess.Read)
            Dim objData As [Object] = Nothing
            Try
                RaiseEvent OnDeSerializeData(Me, New FileIOEventArgs(Filename))
                Dim bfFormatter As New BinaryFormatter()
                ' Binder and surrogate limit what the stream may build. A disallowed type name, or
                ' a DataSet whose schema has a disallowed column type, aborts Deserialize with a
                ' SerializationException before that object is built.
                bfFormatter.Binder = New ImportBinder()
                bfFormatter.SurrogateSelector = New ImportSurrogate()
                objData = bfFormatter.Deserialize(CType(mfsFile, Stream))
                If Not objData Is Nothing Then
                    Dim ExportedData As CYBERIODatasets = Nothing
                    ' CType throws InvalidCastException if the root object is some other type from
                    ' this library, which also ends in the catch below.
                    ExportedData = CType(objData, CYBERIODatasets)
                    If Not ExportedData Is Nothing Then
                        With ExportedData
                            mCYBERIODatasets.dsConstants = .dsConstants
                            mCYBERIODatasets.dsCuttingTools = .dsCuttingTools
                            mCYBERIODatasets.dsDefaultTech = .dsDefaultTech
                            mCYBERIODatasets.dsSecurity = .dsSecurity
                            mCYBERIODatasets.dsPartsFeaturesProcesses = .dsPartsFeaturesProcesses
                            mCYBERIODatasets.dsSpeedFeeds = .dsSpeedFeeds
                            .Dispose()
                        End With
                    End If
                End If
                ' Closed here on success and again in Finally, where the nested Try ignores any
                ' error from that second close.
                mfsFile.Close()
                mfsFile.Dispose()
            Catch ex As Exception
                ' When ImportData is the caller, it raises the same event again with the
                ' exception, so handlers see two error events for one failure.
                RaiseEvent OnDeSerializeDataError(Me, New FileIOEventArgs(Filename))
                Throw ex
            Finally
                Try
                    mfsFile.Close()
                    mfsFile.Dispose()
                Catch ex As Exception
                End Try
            End Try
        End If
    End Sub

    'only lets the export file load types of this library and the Version that each DataSet's
    'XML form is written with
    Private NotInheritable Class ImportBinder
        Inherits SerializationBinder

        ''' <summary>
        ''' Returning Nothing lets the formatter resolve the type from the names in the stream as
        ''' usual. Anything else throws and stops deserialization. Only the simple name is compared,
        ''' so Version, Culture or PublicKeyToken parts of the assembly name never decide the check.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Dim simpleName As String = New AssemblyName(assemblyName).Name
            ' Allowed are any type from this library's own assembly and System.Version from the
            ' core library. For example, a Hashtable from the core library is rejected because its
            ' type name is not Version.
            If simpleName = GetType(Import).Assembly.GetName().Name OrElse (simpleName = GetType(Object).Assembly.GetName().Name AndAlso typeName = GetType(Version).FullName) Then
                Return Nothing
            End If
            Throw New SerializationException("Type not allowed in import file: " & typeName)
        End Function
    End Class

    'reads the schema that a DataSet of the export file carries before the DataSet does: a column
    'may only be of a type that this library's DataSets give their columns (xs:anyType is Object)
    Private NotInheritable Class ImportSurrogate
        Implements ISurrogateSelector, ISerializationSurrogate

        ''' <summary>
        ''' Column types the schema check accepts, matched against the type named by a column's
        ''' msdata:DataType attribute.
        ''' </summary>
        Private Shared ReadOnly ColumnTypes() As Type = {GetType(String), GetType(Integer), GetType(Double), GetType(Boolean), GetType(Guid)}

        ''' <summary>
        ''' Handles every DataSet-derived type, typed DataSets included, and returns Nothing for all
        ''' other types so the formatter builds them normally. The selector out parameter is set to
        ''' this instance.
        ''' </summary>
        Public Function GetSurrogate(ByVal type As Type, ByVal context As StreamingContext, ByRef selector As ISurrogateSelector) As ISerializationSurrogate Implements ISurrogateSelector.GetSurrogate
            selector = Me
            If GetType(DataSet).IsAssignableFrom(type) Then Return Me
            Return Nothing
        End Function

        Public Function SetObjectData(ByVal obj As Object, ByVal info As SerializationInfo, ByVal context As StreamingContext, ByVal selector As ISurrogateSelector) As Object Implements ISerializationSurrogate.SetObjectData
            ' XmlSchema is the entry in which a binary-serialized DataSet keeps its schema as XSD
            ' text. It is scanned here before any row data is loaded.
            Dim schema As New System.Xml.XmlTextReader(New StringReader(info.GetString("XmlSchema")))
            ' Every node of the schema is checked, not only column elements, so any element
            ' carrying a disallowed type fails the DataSet.
            While schema.Read()
                Dim columnType As String = schema.GetAttribute("DataType", "urn:schemas-microsoft-com:xml-msdata")
                Dim xsdType As String = schema.GetAttribute("type")
                ' Two tests. First, a msdata:DataType attribute must name a listed type;
                ' Type.GetType returns Nothing for an unknown name, and IndexOf then gives -1.
                ' Second, an xs type whose local part is anyType, an Object column, is refused.
                ' Example: in "xs:anyType" the last colon is at 3, so Mid from 4 gives "anyType"
                ' and the import throws. A bare "anyType" gives InStrRev 0 and Mid from 1, with
                ' the same result.
                If (columnType IsNot Nothing AndAlso Array.IndexOf(ColumnTypes, Type.GetType(columnType, False)) < 0) OrElse Mid(xsdType, InStrRev(xsdType, ":") + 1) = "anyType" Then
                    Throw New SerializationException("Type not allowed in import file: " & If(columnType, xsdType))
                End If
            End While
            ' After the check, the DataSet is built through its non-public (SerializationInfo,
            ' StreamingContext) constructor, which loads schema and rows from info. A type without
            ' such a constructor makes Activator throw and the import fail. The returned instance
            ' is what the formatter uses in place of obj.
            Return Activator.CreateInstance(obj.GetType(), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Object() {info, context}, Nothing)
        End Function

        ''' <summary>
        ''' The surrogate is only used for reading; nothing in this class serializes.
        ''' </summary>
        Public Sub GetObjectData(ByVal obj As Object, ByVal info As SerializationInfo, ByVal context As StreamingContext) Implements ISerializationSurrogate.GetObjectData
            Throw New NotSupportedException()
        End Sub

        ''' <summary>
        ''' Chaining is refused and GetNextSelector returns Nothing, so this is the only selector
        ''' consulted.
        ''' </summary>
        Public Sub ChainSelector(ByVal selector As ISurrogateSelector) Implements ISurrogateSelector.ChainSelector
            Throw New NotSupportedException()
        End Sub

        Public Function GetNextSelector() As ISurrogateSelector Implements ISurrogateSelector.GetNextSelector
            Return Nothing
        End Function
    End Class


    Private disposedValue As Boolean = False        ' To detect redundant calls

    ''' <summary>
    ''' Import holds no disposable resources, so this only records that Dispose ran.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

End Class
End Namespace
