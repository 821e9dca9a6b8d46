' Drives a data-layer import or export from the manager UI and turns the worker's progress and
' failure events into OutputMessage events with localized text. ImportData and ExportData copy
' this object's Process and Preserve flags onto a new Import or Export instance and start it with
' FileName. The handlers below raise OutputMessage for each step. Error handlers set m_HasErrors,
' and missing-dataset handling sets m_HasWarnings. The OnComplete handlers read those two flags
' and m_StartTime to choose the closing summary. OnEndOperation is raised only when a run finishes
' with neither errors nor warnings.
Imports ImportExports = BRIVORIO.KBMDAL.DataSets.ImportExport

Class ImportExport

#Region " DECLARATIONS "

    ''' <summary>
    ''' Time of day captured when the worker signals its start, so elapsed time is measured from the
    ''' worker's own begin event rather than from the public call.
    ''' </summary>
    Private m_StartTime As TimeSpan
    ''' <summary>
    ''' Run-level outcome flags shared by every handler. Any error handler sets the first; the
    ''' missing-dataset handler sets the second. Both are read once, in the completion handler, to
    ''' pick the summary message.
    ''' </summary>
    Private m_HasErrors As Boolean
    Private m_HasWarnings As Boolean

    Private m_FileName As String
    ''' <summary>
    ''' Preserve flags are handed only to the importer's PreserveDataonMerge settings. ExportData
    ''' never reads them.
    ''' </summary>
    Private m_PreserveDefaultProcessesData As Boolean
    Private m_PreserveCuttingToolData As Boolean
    ''' <summary>
    ''' Backing field for the public ProcessConstants property despite its different name. It is
    ''' passed only to the importer as ProcessConstantsData.
    ''' </summary>
    Private m_ImportConstants As Boolean
    Private m_PreserveSecurityData As Boolean
    Private m_PreserveSpeedFeedData As Boolean
    Private m_PreservePartsFeaturesProcessesData As Boolean
    ''' <summary>
    ''' Process flags choose which datasets the worker handles. They are copied to both importer and
    ''' exporter, and the missing-dataset handler also reads them to decide whether an absent
    ''' dataset deserves a warning.
    ''' </summary>
    Private m_ProcessSecurityData As Boolean
    Private m_ProcessCuttingToolData As Boolean
    Private m_ProcessDefaultProcessesData As Boolean
    Private m_ProcessPartsFeaturesProcessesData As Boolean
    Private m_ProcessSpeedFeedData As Boolean

#End Region

#Region " EVENTS "

    ''' <summary>
    ''' Listeners attach here. OutputMessage carries every progress line, and OnEndOperation marks a
    ''' run that completed with no errors or warnings.
    ''' </summary>
    Public Event OnBeginOperation(ByVal Sender As Object, ByVal e As ImportExportEventArgs)
    Public Event OutputMessage(ByVal Sender As Object, ByVal e As ImportExportEventArgs)
    Public Event OnEndOperation(ByVal Sender As Object, ByVal e As ImportExportEventArgs)

#End Region

#Region " PUBLIC ENUMS "

    ''' <summary>
    ''' Severity attached to each message. Messages built without a style argument use whatever
    ''' default ImportExportEventArgs applies.
    ''' </summary>
    Public Enum MessageOutputStyle
        CriticalError
        Warning
        Information
    End Enum

#End Region

#Region " PRIVATE PROPERTIES "

    ''' <summary>
    ''' WithEvents lets the Handles clauses below bind automatically. Assigning a new instance
    ''' detaches the handlers from the previous object and attaches them to the new one.
    ''' </summary>
    Private WithEvents m_Import As ImportExports.Import
    Private WithEvents m_Export As ImportExports.Export

#End Region

#Region " PUBLIC PROPERTIES "

    ''' <summary>
    ''' Readable by callers after a run. The setter is private, and the handlers write the field
    ''' directly.
    ''' </summary>
    Public Property HasErrors() As Boolean
        Get
            Return m_HasErrors
        End Get
        Private Set(ByVal value As Boolean)
            m_HasErrors = value
        End Set
    End Property

    Public Property HasWarnings() As Boolean
        Get
            Return m_HasWarnings
        End Get
        Private Set(ByVal value As Boolean)
            m_HasWarnings = value
        End Set
    End Property

    Public Property FileName() As String
        Get
            Return m_FileName
        End Get
        Set(ByVal value As String)
            m_FileName = value
        End Set
    End Property

    Public Property PreserveDefaultProcessesData() As Boolean
        Get
            Return m_PreserveDefaultProcessesData
        End Get
        Set(ByVal value As Boolean)
            m_PreserveDefaultProcessesData = value
        End Set
    End Property

    Public Property PreserveCuttingToolData() As Boolean
        Get
            Return m_PreserveCuttingToolData
        End Get
        Set(ByVal value As Boolean)
            m_PreserveCuttingToolData = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes m_ImportConstants. It affects only ImportData, where it becomes the importer's
    ''' ProcessConstantsData.
    ''' </summary>
    Public Property ProcessConstants() As Boolean
        Get
            Return m_ImportConstants
        End Get
        Set(ByVal value As Boolean)
            m_ImportConstants = value
        End Set
    End Property

    Public Property PreserveSecurityData() As Boolean
        Get
            Return m_PreserveSecurityData
        End Get
        Set(ByVal value As Boolean)
            m_PreserveSecurityData = value
        End Set
    End Property

    Public Property PreserveSpeedFeedData() As Boolean
        Get
            Return m_PreserveSpeedFeedData
        End Get
        Set(ByVal value As Boolean)
            m_PreserveSpeedFeedData = value
        End Set
    End Property

    Public Property PreservePartsFeaturesProcessesData() As Boolean
        Get
            Return m_PreservePartsFeaturesProcessesData
        End Get
        Set(ByVal value As Boolean)
            m_PreservePartsFeaturesProcessesData = value
        End Set
    End Property

    Public Property ProcessSecurityData() As Boolean
        Get
            Return m_ProcessSecurityData
        End Get
        Set(ByVal value As Boolean)
            m_ProcessSecurityData = value
        End Set
    End Property

    Public Property ProcessCuttingToolData() As Boolean
        Get
            Return m_ProcessCuttingToolData
        End Get
        Set(ByVal value As Boolean)
            m_ProcessCuttingToolData = value
        End Set
    End Property

    Public Property ProcessDefaultProcessesData() As Boolean
        Get
            Return m_ProcessDefaultProcessesData
        End Get
        Set(ByVal value As Boolean)
            m_ProcessDefaultProcessesData = value
        End Set
    End Property

    Public Property ProcessPartsFeaturesProcessesData() As Boolean
        Get
            Return m_ProcessPartsFeaturesProcessesData
        End Get
        Set(ByVal value As Boolean)
            m_ProcessPartsFeaturesProcessesData = value
        End Set
    End Property

    Public Property ProcessSpeedFeedData() As Boolean
        Get
            Return m_ProcessSpeedFeedData
        End Get
        Set(ByVal value As Boolean)
            m_ProcessSpeedFeedData = value
        End Set
    End Property

#End Region

#Region " PRIVATE METHODS "

#Region " IMPORT / EXPORT "

    Private Sub m_Import_OnCancelledByUser(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_Import.OnCancelledByUser

    End Sub

    ''' <summary>
    ''' Reports each file the importer deserializes, as the resource text followed by a space and
    ''' the file's full path.
    ''' </summary>
    Private Sub m_Import_OnDeSerializeData(ByVal sender As Object, ByVal e As ImportExports.FileIOEventArgs) Handles m_Import.OnDeSerializeData
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String516 & " " & e.FileInfo.FullName))
    End Sub

    ''' <summary>
    ''' Deserialization failures are reported as critical and pass the worker's exception along. The
    ''' error flag is set so that the completion summary reports failure.
    ''' </summary>
    Private Sub m_Import_OnDeSerializeDataError(ByVal sender As Object, ByVal e As ImportExports.FileIOEventArgs) Handles m_Import.OnDeSerializeDataError
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String517 & " " & e.FileInfo.FullName, ImportExport.MessageOutputStyle.CriticalError, e.Exception))
        m_HasErrors = True
    End Sub

    ''' <summary>
    ''' Clears both outcome flags a second time and starts the timer, so a run's summary reflects
    ''' only events raised after this begin signal.
    ''' </summary>
    Private Sub m_Import_OnBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_Import.OnBegin
        m_HasErrors = False
        m_HasWarnings = False
        m_StartTime = DateTime.Now.TimeOfDay
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String518))
    End Sub

    ''' <summary>
    ''' Chooses exactly one closing outcome. Only the clean case raises OnEndOperation and the
    ''' elapsed-time line. The three failure or warning cases emit just a single summary message.
    ''' </summary>
    Private Sub m_Import_OnComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_Import.OnComplete
        ' Elapsed time is the difference of two times of day. For example, a start at 10:15:00 and
        ' a completion at 10:15:42.5 give a span whose ToString is 00:00:42.5000000.
        Dim Time As TimeSpan = DateTime.Now.TimeOfDay.Subtract(m_StartTime)
        Dim TimeString As String = Time.ToString

        ' The combined case must be tested first. Otherwise a run with both errors and warnings
        ' would fall into the errors-only branch and report the wrong summary.
        If m_HasErrors AndAlso m_HasWarnings Then
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String519, ImportExport.MessageOutputStyle.CriticalError))

        ElseIf m_HasErrors Then
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String520, ImportExport.MessageOutputStyle.CriticalError))

        ElseIf m_HasWarnings Then
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String521, ImportExport.MessageOutputStyle.Warning))

        Else
            RaiseEvent OnEndOperation(Me, New ImportExportEventArgs(My.Resources.String522, ImportExport.MessageOutputStyle.Information))
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String523 & " " & TimeString, ImportExport.MessageOutputStyle.Information))

        End If

    End Sub

    ''' <summary>
    ''' Each known dataset name is checked on its own, but a warning is raised only when that
    ''' dataset's Process flag is on. For example, if dsSpeedFeeds is missing while
    ''' ProcessSpeedFeedData is False, nothing is reported. Names outside these five, such as a
    ''' constants dataset, never produce a warning here.
    ''' </summary>
    Private Sub m_Import_OnMissingDataSet(ByVal sender As Object, ByVal e As ImportExports.DataSetEventArgs) Handles m_Import.OnMissingDataSet
        If e.DataSet.DataSetName = "dsCuttingTools" AndAlso ProcessCuttingToolData Then
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String524, ImportExport.MessageOutputStyle.Warning))
            m_HasWarnings = True
        End If

        If e.DataSet.DataSetName = "dsDefaultTech" AndAlso ProcessDefaultProcessesData Then
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String525, ImportExport.MessageOutputStyle.Warning))
            m_HasWarnings = True
        End If

        If e.DataSet.DataSetName = "dsPartsFeaturesProcesses" AndAlso ProcessPartsFeaturesProcessesData Then
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String526, ImportExport.MessageOutputStyle.Warning))
            m_HasWarnings = True
        End If

        If e.DataSet.DataSetName = "dsSecurity" AndAlso ProcessSecurityData Then
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String527, ImportExport.MessageOutputStyle.Warning))
            m_HasWarnings = True
        End If

        If e.DataSet.DataSetName = "dsSpeedFeeds" AndAlso ProcessSpeedFeedData Then
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String528, ImportExport.MessageOutputStyle.Warning))
            m_HasWarnings = True
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the import begin handler: both flags are reset and timing restarts, with an
    ''' export-specific start message.
    ''' </summary>
    Private Sub m_Export_OnBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_Export.OnBegin
        m_HasErrors = False
        m_HasWarnings = False
        m_StartTime = DateTime.Now.TimeOfDay
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String529))

    End Sub

    ''' <summary>
    ''' Unlike the import summary, every branch here also reports elapsed time. OnEndOperation is
    ''' still raised only when there were no errors or warnings.
    ''' </summary>
    Private Sub m_Export_OnComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_Export.OnComplete
        Dim Time As TimeSpan = DateTime.Now.TimeOfDay.Subtract(m_StartTime)
        Dim TimeString As String = Time.ToString

        ' Same precedence as the import summary: both flags first, then errors alone, then
        ' warnings alone.
        If m_HasErrors AndAlso m_HasWarnings Then
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String530, ImportExport.MessageOutputStyle.CriticalError))
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String523 & " " & TimeString, ImportExport.MessageOutputStyle.Information))

        ElseIf m_HasErrors Then
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String531, ImportExport.MessageOutputStyle.CriticalError))
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String523 & " " & TimeString, ImportExport.MessageOutputStyle.Information))

        ElseIf m_HasWarnings Then
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String532, ImportExport.MessageOutputStyle.Warning))
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String523 & " " & TimeString, ImportExport.MessageOutputStyle.Information))

        Else
            RaiseEvent OnEndOperation(Me, New ImportExportEventArgs(My.Resources.String533, ImportExport.MessageOutputStyle.Information))
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String523 & " " & TimeString, ImportExport.MessageOutputStyle.Information))

        End If

    End Sub

    ''' <summary>
    ''' Fill, merge and update notices reuse the same resource texts as the import handlers,
    ''' followed by the dataset's name.
    ''' </summary>
    Private Sub m_Export_OnDataSetFill(ByVal sender As Object, ByVal e As ImportExports.DataSetEventArgs) Handles m_Export.OnDataSetFill
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String534 & " " & e.DataSet.DataSetName))
    End Sub

    ''' <summary>
    ''' A dataset fill failure marks the run as failed and forwards the exception, so the completion
    ''' handler reports an error summary.
    ''' </summary>
    Private Sub m_Export_OnDataSetFillError(ByVal sender As Object, ByVal e As ImportExports.DataSetEventArgs) Handles m_Export.OnDataSetFillError
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String536 & " " & e.DataSet.DataSetName, ImportExport.MessageOutputStyle.CriticalError, e.Exception))
        m_HasErrors = True
    End Sub

    Private Sub m_Export_OnDataSetMerge(ByVal sender As Object, ByVal e As ImportExports.DataSetEventArgs) Handles m_Export.OnDataSetMerge
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String535 & " " & e.DataSet.DataSetName))
    End Sub

    Private Sub m_Export_OnDataSetMergeError(ByVal sender As Object, ByVal e As ImportExports.DataSetEventArgs) Handles m_Export.OnDataSetMergeError
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String537 & " " & e.DataSet.DataSetName, ImportExport.MessageOutputStyle.CriticalError, e.Exception))
        m_HasErrors = True
    End Sub

    ''' <summary>
    ''' Import-side dataset notices share resource texts with the export side, so listeners see
    ''' identical wording for both directions.
    ''' </summary>
    Private Sub m_Import_OnDataSetFill(ByVal sender As Object, ByVal e As ImportExports.DataSetEventArgs) Handles m_Import.OnDataSetFill
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String534 & " " & e.DataSet.DataSetName))
    End Sub

    Private Sub m_Import_OnDataSetFillError(ByVal sender As Object, ByVal e As ImportExports.DataSetEventArgs) Handles m_Import.OnDataSetFillError
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String536 & " " & e.DataSet.DataSetName, ImportExport.MessageOutputStyle.CriticalError, e.Exception))
        m_HasErrors = True
    End Sub

    Private Sub m_Import_OnDataSetMerge(ByVal sender As Object, ByVal e As ImportExports.DataSetEventArgs) Handles m_Import.OnDataSetMerge
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String535 & " " & e.DataSet.DataSetName))
    End Sub

    ''' <summary>
    ''' Every import dataset error handler sets m_HasErrors. A single failed dataset is enough to
    ''' turn the final summary into an error.
    ''' </summary>
    Private Sub m_Import_OnDataSetMergeError(ByVal sender As Object, ByVal e As ImportExports.DataSetEventArgs) Handles m_Import.OnDataSetMergeError
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String537 & " " & e.DataSet.DataSetName, ImportExport.MessageOutputStyle.CriticalError, e.Exception))
        m_HasErrors = True
    End Sub

    Private Sub m_Import_OnDataSetUpdate(ByVal sender As Object, ByVal e As ImportExports.DataSetEventArgs) Handles m_Import.OnDataSetUpdate
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String538 & " " & e.DataSet.DataSetName))
    End Sub

    Private Sub m_Import_OnDataSetUpdateError(ByVal sender As Object, ByVal e As ImportExports.DataSetEventArgs) Handles m_Import.OnDataSetUpdateError
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String539 & " " & e.DataSet.DataSetName, ImportExport.MessageOutputStyle.CriticalError, e.Exception))
        m_HasErrors = True
    End Sub

    Private Sub m_Export_OnDataSetUpdate(ByVal sender As Object, ByVal e As ImportExports.DataSetEventArgs) Handles m_Export.OnDataSetUpdate
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String538 & " " & e.DataSet.DataSetName))
    End Sub

    Private Sub m_Export_OnDataSetUpdateError(ByVal sender As Object, ByVal e As ImportExports.DataSetEventArgs) Handles m_Export.OnDataSetUpdateError
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String539 & " " & e.DataSet.DataSetName, ImportExport.MessageOutputStyle.CriticalError, e.Exception))
        m_HasErrors = True
    End Sub

    ''' <summary>
    ''' File delete, move, destination and temp-file notices report the path involved, using each
    ''' event's FileInfo.FullName.
    ''' </summary>
    Private Sub m_Export_OnFileDelete(ByVal sender As Object, ByVal e As ImportExports.FileIOEventArgs) Handles m_Export.OnFileDelete
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String540 & " " & e.FileInfo.FullName))
    End Sub

    ''' <summary>
    ''' Any file operation failure during export is critical, carries the exception, and marks the
    ''' run as failed.
    ''' </summary>
    Private Sub m_Export_OnFileIOError(ByVal sender As Object, ByVal e As ImportExports.FileIOEventArgs) Handles m_Export.OnFileIOError
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String541 & " " & e.FileInfo.FullName, ImportExport.MessageOutputStyle.CriticalError, e.Exception))
        m_HasErrors = True
    End Sub

    Private Sub m_Export_OnFileMove(ByVal sender As Object, ByVal e As ImportExports.FileIOEventArgs) Handles m_Export.OnFileMove
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String542 & " " & e.FileInfo.FullName))
    End Sub

    Private Sub m_Export_OnSetDestinationFile(ByVal sender As Object, ByVal e As ImportExports.FileIOEventArgs) Handles m_Export.OnSetDestinationFile
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String543 & " " & e.FileInfo.FullName))
    End Sub

    Private Sub m_Export_OnSetTempFile(ByVal sender As Object, ByVal e As ImportExports.FileIOEventArgs) Handles m_Export.OnSetTempFile
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String544 & " " & e.FileInfo.FullName))
    End Sub

    Private Sub m_Export_OnSerializeData(ByVal sender As Object, ByVal e As ImportExports.FileIOEventArgs) Handles m_Export.OnSerializeData
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String545 & " " & e.FileInfo.FullName))
    End Sub

    ''' <summary>
    ''' Serialization failures follow the same pattern as the other export errors: a critical
    ''' message with the exception, and the error flag set for the summary.
    ''' </summary>
    Private Sub m_Export_OnSerializeDataError(ByVal sender As Object, ByVal e As ImportExports.FileIOEventArgs) Handles m_Export.OnSerializeDataError
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String546 & " " & e.FileInfo.FullName, ImportExport.MessageOutputStyle.CriticalError, e.Exception))
        m_HasErrors = True
    End Sub

#End Region

#End Region

#Region " PUBLIC METHODS "

    ''' <summary>
    ''' Resets both outcome flags before the worker exists, so a run that never raises OnBegin still
    ''' starts from a clean state. It then configures a fresh importer and runs it against FileName.
    ''' </summary>
    Public Sub ImportData()
        m_HasErrors = False
        m_HasWarnings = False
        ' A new importer per call keeps settings from earlier runs from carrying over. The
        ' WithEvents assignment also rebinds every m_Import handler to this instance.
        m_Import = New ImportExports.Import
        With m_Import
            ' Constants are always merged without preserving existing data, whatever the Preserve
            ' properties say.
            .dsConstantsPreserveDataonMerge = False ' treat Constants as core data
            .dsDefaultTechPreserveDataonMerge = PreserveDefaultProcessesData
            .dsCuttingToolsPreserveDataonMerge = PreserveCuttingToolData
            .dsPartsFeaturesProcessesPreserveDataonMerge = PreservePartsFeaturesProcessesData
            .dsSpeedFeedsPreserveDataonMerge = PreserveSpeedFeedData
            .dsSecurityPreserveDataonMerge = PreserveSecurityData
            .ProcessCuttingToolData = ProcessCuttingToolData
            .ProcessDefaultProcessesData = ProcessDefaultProcessesData
            .ProcessPartsFeaturesProcessesData = ProcessPartsFeaturesProcessesData
            .ProcessSecurityData = ProcessSecurityData
            .ProcessSpeedFeedData = ProcessSpeedFeedData
            .ProcessConstantsData = ProcessConstants
        End With
        ' FileName is passed through unchecked. Any validation or error on an empty or bad path is
        ' left to the importer and surfaces through its error events.
        m_Import.ImportData(FileName, True)

        ' Runs after the importer call returns, whether or not errors were reported. It is skipped
        ' only if ImportData throws.
        BRIVORIO.KBMDAL.Collections.CuttingTools.CuttingToolUtilities.FixCommas()
    End Sub

    ''' <summary>
    ''' Export takes only the Process flags. The Preserve flags and ProcessConstants are not applied
    ''' to the exporter.
    ''' </summary>
    Public Sub ExportData()
        m_HasErrors = False
        m_HasWarnings = False
        ' A fresh exporter per call rebinds the m_Export handlers through WithEvents, the same way
        ' ImportData does for the importer.
        m_Export = New ImportExports.Export
        With m_Export
            .ProcessCuttingToolData = ProcessCuttingToolData
            .ProcessDefaultProcessesData = ProcessDefaultProcessesData
            .ProcessPartsFeaturesProcessesData = ProcessPartsFeaturesProcessesData
            .ProcessSecurityData = ProcessSecurityData
            .ProcessSpeedFeedData = ProcessSpeedFeedData
        End With
        ' Progress, errors and the closing summary for this run arrive through the m_Export
        ' handlers above, not through a return value.
        m_Export.Export(FileName)
    End Sub

#End Region

End Class
