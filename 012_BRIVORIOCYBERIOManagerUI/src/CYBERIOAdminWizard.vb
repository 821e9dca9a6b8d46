' Supports running data import, export and database setup with no wizard screens.
' ImportExportEventArgs carries one message, its output style, an optional exception and the time
' it was raised. ImportExportSilent builds a fresh ImportExport for each call, copies the caller's
' flags onto it and runs it straight away. SilentDatabaseSetup runs DatabaseSetup and collects
' every event it raises into a text log. When setup ends, that log is written to the TEMP folder
' and success is reported from the setup's error state.
Imports System
Imports System.ComponentModel
Imports System.Text
Imports BRIVORIO.BAL
Imports System.Windows.Forms
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Collections
Imports BRIVORIO.KBMDAL.Collections.SDL
Imports BRIVORIO.KBMDAL.Collections.CuttingTools
Imports Infragistics.Win.UltraWinTabbedMdi
Imports BRIVORIO.KBMDAL.Collections.SpeedsAndFeeds
Imports BRIVORIO.KBMDAL.SqlAssistance
Imports System.IO
Imports BRIVORIO.KBMDAL.Collections.StaticLists
Imports BRIVORIO.CYBERIORuleProcessor
Imports BRIVORIO.KBMDAL.Collections.Materials
Imports BRIVORIO.BAL.Classes.Reports

''' <summary>
''' The time is taken as a long-time string inside the constructor, so it records when the event was
''' created rather than when it is logged.
''' </summary>
Friend Class ImportExportEventArgs
    Inherits EventArgs

    Public Sub New(ByVal Message As String, ByVal MessageType As ImportExport.MessageOutputStyle, ByVal Ex As Exception)
        m_Exception = Ex
        m_Message = Message
        m_MessageType = MessageType
        m_Time = DateTime.Now.ToLongTimeString()
    End Sub

    ''' <summary>
    ''' Defaults to the Information style with no exception, by chaining through the two-argument
    ''' overload to the full constructor.
    ''' </summary>
    Public Sub New(ByVal Message As String)
        Me.New(Message, ImportExport.MessageOutputStyle.Information)
    End Sub

    ''' <summary>
    ''' Passes Nothing as the exception; LogEventMessage leaves out its exception line in that case.
    ''' </summary>
    Public Sub New(ByVal Message As String, ByVal MessageType As ImportExport.MessageOutputStyle)
        Me.New(Message, MessageType, Nothing)
    End Sub

    Public ReadOnly Property Time() As String
        Get
            Return m_Time
        End Get
    End Property
    Private m_Time As String = String.Empty

    Public Property MessageType() As ImportExport.MessageOutputStyle
        Get
            Return m_MessageType
        End Get

        Set(ByVal Value As ImportExport.MessageOutputStyle)
            m_MessageType = Value
        End Set
    End Property
    Private m_MessageType As ImportExport.MessageOutputStyle

    Public Property Message() As String
        Get
            Return m_Message
        End Get

        Set(ByVal Value As String)
            m_Message = Value
        End Set
    End Property
    Private m_Message As String

    Public Property Exception() As Exception
        Get
            Return m_Exception
        End Get

        Set(ByVal Value As Exception)
            m_Exception = Value
        End Set
    End Property
    Private m_Exception As Exception

End Class

''' <summary>
''' Each call replaces m_ImportExport with a new instance, so no flags or file name carry over from
''' an earlier call.
''' </summary>
Friend Class ImportExportSilent
    Private WithEvents m_ImportExport As ImportExport
    Friend Enum OpStyle
        [Import]
        Export
    End Enum
    Private m_OpStyle As OpStyle


    ''' <summary>
    ''' Process flags choose which data areas are handled, Preserve flags are passed through
    ''' unchanged, and ProcessConstants is set only on the import path.
    ''' </summary>
    Friend Sub [Import](ByVal Filename As String, ByVal ProcessCuttingToolData As Boolean, ByVal ProcessDefaultProcessesData As Boolean, ByVal ProcessSecurityData As Boolean, ByVal ProcessSpeedFeedData As Boolean, ByVal ProcessPartsFeaturesProcessesData As Boolean, ByVal PreserveCuttingToolData As Boolean, ByVal PreserveDefaultProcessesData As Boolean, ByVal PreserveSecurityData As Boolean, ByVal PreserveSpeedFeedData As Boolean, ByVal PreservePartsFeaturesProcessesData As Boolean, ByVal ProcessConstants As Boolean)
        m_OpStyle = OpStyle.Import
        m_ImportExport = New ImportExport()
        With m_ImportExport
            .FileName = Filename
            .ProcessCuttingToolData = ProcessCuttingToolData
            .ProcessDefaultProcessesData = ProcessDefaultProcessesData
            .ProcessPartsFeaturesProcessesData = ProcessPartsFeaturesProcessesData
            .ProcessSecurityData = ProcessSecurityData
            .ProcessSpeedFeedData = ProcessSpeedFeedData

            .PreserveCuttingToolData = PreserveCuttingToolData
            .PreserveDefaultProcessesData = PreserveDefaultProcessesData
            .PreservePartsFeaturesProcessesData = PreservePartsFeaturesProcessesData
            .PreserveSecurityData = PreserveSecurityData
            .PreserveSpeedFeedData = PreserveSpeedFeedData

            .ProcessConstants = ProcessConstants

        End With

        ' FixCommas runs only after ImportData returns; there is no Try here, so an exception from
        ' ImportData skips it and reaches the caller.
        m_ImportExport.ImportData()
        CuttingToolUtilities.FixCommas()

    End Sub

    ''' <summary>
    ''' Only FileName and the five Process flags are set; Preserve flags and ProcessConstants keep
    ''' whatever a new ImportExport starts with.
    ''' </summary>
    Public Sub [Export](ByVal Filename As String, ByVal ProcessCuttingToolData As Boolean, ByVal ProcessDefaultProcessesData As Boolean, ByVal ProcessSecurityData As Boolean, ByVal ProcessSpeedFeedData As Boolean, ByVal ProcessPartsFeaturesProcessesData As Boolean)
        m_OpStyle = OpStyle.Export
        m_ImportExport = New ImportExport()
        With m_ImportExport
            .FileName = Filename
            .ProcessCuttingToolData = ProcessCuttingToolData
            .ProcessDefaultProcessesData = ProcessDefaultProcessesData
            .ProcessPartsFeaturesProcessesData = ProcessPartsFeaturesProcessesData
            .ProcessSecurityData = ProcessSecurityData
            .ProcessSpeedFeedData = ProcessSpeedFeedData

        End With

        m_ImportExport.ExportData()

    End Sub

End Class

Public Class SilentDatabaseSetup
    Private WithEvents m_DataBaseSetup As DatabaseSetup
    Private m_Logtext As StringBuilder
    ''' <summary>
    ''' Both objects are created here so the WithEvents handlers are attached before SetupDataBase
    ''' starts the setup.
    ''' </summary>
    Public Sub New()
        m_Logtext = New StringBuilder()
        m_DataBaseSetup = New DatabaseSetup()
    End Sub

    ''' <summary>
    ''' SetUpDatabase runs first, so the log written afterwards holds every message raised during
    ''' setup.
    ''' </summary>
    Public Function SetupDataBase() As Boolean
        m_DataBaseSetup.SetUpDatabase(True)
        ' For example, TEMP of C:\Temp and product name CYBERIO give C:\Temp\CYBERIO.log.
        Dim LogFilename As String = System.IO.Path.Combine(System.Environment.GetEnvironmentVariable("TEMP"), Application.ProductName + ".log")
        ' A failure to write the log is swallowed, so it cannot change the Boolean result.
        Try
            Utilities.WriteTextFile(LogFilename, m_Logtext.ToString, False)
        Catch ex As Exception
        End Try
        ' HasErrors is read before Dispose because it comes from the setup object itself.
        Dim Result As Boolean = Not m_DataBaseSetup.HasErrors
        m_DataBaseSetup.Dispose()
        Return Result
    End Function

    ''' <summary>
    ''' All three handlers share LogEventMessage, so begin, end and ordinary messages appear in the
    ''' log in the same format.
    ''' </summary>
    Private Sub m_DataBaseSetup_OnBeginOperation(ByVal Sender As Object, ByVal e As ImportExportEventArgs) Handles m_DataBaseSetup.OnBeginOperation
        LogEventMessage(e)
    End Sub

    Private Sub m_DataBaseSetup_OnEndOperation(ByVal Sender As Object, ByVal e As ImportExportEventArgs) Handles m_DataBaseSetup.OnEndOperation
        LogEventMessage(e)
    End Sub

    Private Sub m_DataBaseSetup_OutputMessage(ByVal Sender As Object, ByVal e As ImportExportEventArgs) Handles m_DataBaseSetup.OutputMessage
        LogEventMessage(e)
    End Sub

    ''' <summary>
    ''' Each event becomes one block: the bare message, labelled type, time and message lines, an
    ''' exception line only when one is attached, and a blank separator line.
    ''' </summary>
    Private Sub LogEventMessage(ByVal e As ImportExportEventArgs)
        m_Logtext.AppendLine(e.Message)
        ' GetEventTypeString turns the output style into the text shown after the resource label.
        m_Logtext.AppendLine(My.Resources.String483 + " " + Utilities.GetEventTypeString(e.MessageType))
        m_Logtext.AppendLine(My.Resources.String479 + " " + e.Time)
        m_Logtext.AppendLine(My.Resources.String480 + " " + e.Message)
        If e.Exception IsNot Nothing Then
            m_Logtext.AppendLine(My.Resources.String481 + " " + e.Exception.Message)
        End If
        m_Logtext.AppendLine()
    End Sub

End Class
