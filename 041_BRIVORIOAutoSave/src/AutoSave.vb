' Keeps rolling numbered backup copies of the host application's active document. Initialize must
' run first: it hooks the application's after-command event and the document's after-save event,
' records the document's file and backup folder, and starts a minute-based timer or drops it
' according to the settings. The timer's ticks, every CommandInterval-th counted command and,
' optionally, a file load all call Save. Save checks the license and settings, prunes old backups,
' picks the next numbered name and writes a copy. A user save resets both the command count and
' the timer, and ShowOptions reruns Initialize so that new settings take effect.
Imports Microsoft.VisualBasic
Imports ESPRIT
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Text
''' <summary>
''' Exposed to COM under this ProgId and Guid, with no generated class interface.
''' </summary>
<ClassInterface(ClassInterfaceType.None), Guid("69F03C82-F29B-4745-8692-FEE482AC94A9"), ProgIdAttribute("ESPRIT.AutoSave.AutoSave")> _
Public Class AutoSave
    Implements IDisposable

    Private m_Doc As ESPRIT.Document
    Private m_Timer As System.Windows.Forms.Timer
    ''' <summary>
    ''' Counts commands outside the skip list since the last backup point, and returns to 0 at
    ''' CommandInterval or after a document save.
    ''' </summary>
    Private m_CommandCount As Long
    ''' <summary>
    ''' Created on first use through the SkipCommands property.
    ''' </summary>
    Private m_SkipCommands As SkipCommands
    Private m_SaveFolder As String
    ''' <summary>
    ''' Empty when the document has no file on disk, which makes Save exit.
    ''' </summary>
    Private m_FileName As String
    Private m_ShowCommands As Boolean

    ''' <summary>
    ''' When backing up next to the document and its file does not exist, m_SaveFolder keeps its
    ''' earlier value; otherwise the configured folder is used and created if missing.
    ''' </summary>
    Private Sub SetSaveFolder()
        If (Commands.AddInApp.Settings.BackUpToFileFolder = True) Then
            If System.IO.File.Exists(m_FileName) Then
                m_SaveFolder = System.IO.Path.GetDirectoryName(m_FileName)
            End If
        Else
            m_SaveFolder = Commands.AddInApp.Settings.BackUpFolder
            CreateFolder(m_SaveFolder)
        End If
    End Sub
    ''' <summary>
    ''' Each handler is removed before it is added, so repeated calls leave a single subscription on
    ''' the current document.
    ''' </summary>
    Friend Sub Initialize()
        m_CommandCount = 0
        ' The backups follow the host's commands and the saves of the active document.
        RemoveHandler Commands.AddInApp.espApplication.AfterCommandRun, AddressOf App_AfterCommandRun
        AddHandler Commands.AddInApp.espApplication.AfterCommandRun, AddressOf App_AfterCommandRun
        If m_Doc IsNot Nothing Then RemoveHandler m_Doc.AfterDocumentSave, AddressOf Doc_AfterDocumentSave
        m_Doc = Commands.AddInApp.espApplication.Document
        AddHandler m_Doc.AfterDocumentSave, AddressOf Doc_AfterDocumentSave
        ' A new, never-saved document gives an empty name, so no backup is made until its first
        ' save (see Doc_AfterDocumentSave).
        If System.IO.File.Exists(Commands.AddInApp.espApplication.Document.FileName) Then
            m_FileName = Commands.AddInApp.espApplication.Document.FileName
        Else
            m_FileName = ""
        End If
        SetSaveFolder()
        If Commands.AddInApp.Settings.BackUpOnFileLoad = True Then
            Save()
        End If
        ' The Try covers a call when there is no timer (the first, or one after backups by
        ' commands). A repeated call unhooks and disposes the old timer, so two timers never save
        ' at once.
        If Commands.AddInApp.Settings.BackUpByCommands = False Then
            Try
                RemoveHandler m_Timer.Tick, AddressOf Timer_Tick
                m_Timer.Dispose()
            Catch ex As Exception
            End Try
            m_Timer = New System.Windows.Forms.Timer
            AddHandler m_Timer.Tick, AddressOf Timer_Tick
            ' The setting is in minutes; for example, 5 gives 300000 ms.
            m_Timer.Interval = 1000 * 60 * Commands.AddInApp.Settings.TimeInterval
            m_Timer.Enabled = True
            m_Timer.Start()
        ElseIf m_Timer IsNot Nothing Then
            ' Backups by commands replace the timed ones; choosing time again starts a new timer.
            RemoveHandler m_Timer.Tick, AddressOf Timer_Tick
            m_Timer.Dispose()
            m_Timer = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Divides by 1024 twice and rounds to two decimals by formatting; for example, 1572864 bytes
    ''' gives 1.5.
    ''' </summary>
    Function BytesToMegabytes(ByVal Bytes As Long) As Double
        Dim MB As Double
        MB = Bytes / 1024 / 1024
        Return CDbl(Format(MB, "###,###,##0.00"))
    End Function

    ''' <summary>
    ''' Returns True if the folder exists or was created; on failure it shows an error and returns
    ''' False.
    ''' </summary>
    Friend Function CreateFolder(ByVal Folder As String) As Boolean
        If System.IO.Directory.Exists(Folder) = False Then
            Try
                System.IO.Directory.CreateDirectory(Folder)
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(My.Resources.IDS_12 & vbCrLf & vbCrLf & m_SaveFolder, Commands.AddInApp.ApplicationName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                Return False
            End Try
        End If
        Return True
    End Function
    Sub Save()
        ' Backups are written with SaveCopyAs, so they need the save-as-copy license.
        If Commands.AddInApp.espApplication.OptionLicensed(EspritConstants.espOptions.espOptionSaveAsCopy) = False Then Exit Sub
        If Commands.AddInApp.Settings.AutoSaveEnabled = False Then Exit Sub
        If System.IO.File.Exists(Me.FileName) = False Then Exit Sub
        SetSaveFolder()
        If CreateFolder(m_SaveFolder) = False Then Exit Sub
        ' Pruning runs before the name is chosen, so deleted files no longer count as the newest
        ' backup.
        DeleteOldFiles()
        Dim FileName As String
        FileName = GetSaveFilename()
        ' If the folder is still missing, the user is asked to create it, and answering No skips
        ' this backup.
        If CheckDirectoryExist() = False Then Exit Sub
        Try
            If Commands.AddInApp.espApplication.Document.IsSaveOk = True Then
                Commands.AddInApp.espApplication.Document.SaveCopyAs(FileName)
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(My.Resources.IDS_8 & vbCrLf & vbCrLf & ex.Message, Commands.AddInApp.ApplicationName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checks every file in the folder, not only this document's, whose extension starts with
    ''' .esp_bak in any case. A file is deleted when DateDiff counts DeleteOlderDays or more day
    ''' boundaries; a file written at 23:00 yesterday counts as 1 day old at 01:00 today.
    ''' </summary>
    Sub DeleteOldFiles()
        If Commands.AddInApp.Settings.DeleteOlderFiles = False Then Exit Sub
        Dim strExt As String
        Dim strFile As String
        Dim dblDate As Date
        Dim lngDif As Long

        For Each strFile In System.IO.Directory.GetFiles(SaveFolder)
            strExt = System.IO.Path.GetExtension(strFile)
            If strExt.Length < 8 Then GoTo NextFile
            If LCase$(Mid$(strExt, 1, 8)) <> ".esp_bak" Then GoTo NextFile
            dblDate = System.IO.File.GetLastWriteTime(strFile)
            lngDif = DateDiff(DateInterval.Day, dblDate, Now)
            If lngDif >= Commands.AddInApp.Settings.DeleteOlderDays Then
                System.IO.File.Delete(strFile)
            End If
NextFile:
        Next strFile
    End Sub

    ''' <summary>
    ''' Returns True at once if the folder exists; otherwise it returns True only if the user agrees
    ''' and the folder is created.
    ''' </summary>
    Private Function CheckDirectoryExist() As Boolean
        Dim ReturnValue As DialogResult
        Dim SaveFolder As String = Me.SaveFolder
        If System.IO.Directory.Exists(SaveFolder) = False Then
            Dim Text As New StringBuilder
            Text.Append(My.Resources.IDS_9)
            Text.AppendLine()
            Text.AppendLine(SaveFolder)
            Text.AppendLine()
            Text.AppendLine(My.Resources.IDS_10)

            ReturnValue = System.Windows.Forms.MessageBox.Show(Text.ToString, Commands.AddInApp.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If (ReturnValue = DialogResult.Yes) Then
                Try
                    System.IO.Directory.CreateDirectory(SaveFolder)
                    Return True
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(My.Resources.IDS_11 & vbCrLf & vbCrLf & ex.Message, Commands.AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End Try
            Else
                Return False
            End If
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' The grid edits the skip-command table directly. OK reapplies the settings through Initialize
    ''' and stores the table, and Cancel rolls the table back with RejectChanges.
    ''' </summary>
    Sub ShowOptions()
        Dim frmOpt As frmOptions
        frmOpt = New frmOptions
        frmOpt.DataGridViewCommands.DataSource = SkipCommands.CommandsDataTable
        If frmOpt.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Initialize()
            SkipCommands.Save()
        Else
            m_SkipCommands.CommandsDataTable.RejectChanges()
        End If
        frmOpt.Dispose()
    End Sub

    Private ReadOnly Property SkipCommands As SkipCommands
        Get
            If m_SkipCommands Is Nothing Then
                m_SkipCommands = New SkipCommands
            End If
            Return m_SkipCommands
        End Get
    End Property

    Function GetSaveFilename() As String
        Dim sf As String
        Dim i As Long
        Dim useBak As Long

        useBak = 0
        ' Finds the backup number last written for this file (the newest file; of equal times the
        ' highest number). With a limit of 3, if .esp_bak1 and .esp_bak2 exist, .esp_bak3 is
        ' written next; after .esp_bak3, numbering wraps to .esp_bak1, then .esp_bak2 follows the
        ' rewritten .esp_bak1, and so on. A limit of 0 or less always gives .esp_bak1.
        Dim newest As Date = Date.MinValue
        Dim written As Date
        For i = Commands.AddInApp.Settings.NumberOfBackUpFiles To 1 Step -1
            ' A backup name is the document's base name without its extension plus .esp_bakN.
            sf = System.IO.Path.GetFileNameWithoutExtension(FileName) & ".esp_bak" & i.ToString
            If System.IO.File.Exists(m_SaveFolder & "\" & sf) Then
                written = System.IO.File.GetLastWriteTime(m_SaveFolder & "\" & sf)
                If written > newest Then
                    useBak = i
                    newest = written
                End If
            End If
        Next
        ' With a limit of 3, a newest backup of .esp_bak3 gives 0 here, so .esp_bak1 is written
        ' next.
        If useBak = Commands.AddInApp.Settings.NumberOfBackUpFiles Then useBak = 0
        If Commands.AddInApp.Settings.NumberOfBackUpFiles = 1 Then useBak = 0
        sf = System.IO.Path.GetFileNameWithoutExtension(FileName) & ".esp_bak" & (useBak + 1).ToString
        ' SaveFolder returns m_SaveFolder, the folder searched above.
        Return SaveFolder & "\" & sf
    End Function


    ''' <summary>
    ''' All setup happens in Initialize, not in the constructor.
    ''' </summary>
    Sub New()

    End Sub

    Public ReadOnly Property SaveFolder() As String
        Get
            Return m_SaveFolder
        End Get
    End Property

    Public ReadOnly Property FileName() As String
        Get
            Return m_FileName
        End Get
    End Property
    Public ReadOnly Property ShowCommandsInAppWindow() As Boolean
        Get
            Return m_ShowCommands
        End Get
    End Property

    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so timed saves run between host
    ''' commands.
    ''' </summary>
    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        Save()
    End Sub

    ''' <summary>
    ''' Runs after every host command. When enabled, it logs the command's name and ids; an id with
    ''' no enum member logs an empty name.
    ''' </summary>
    Private Sub App_AfterCommandRun(ByVal nCmdId As Integer, ByVal nAuxId As Integer)
        If (Commands.AddInApp.Settings.ShowCommandsInOutputWindow = True) Then
            Commands.AddInApp.espApplication.OutputWindow.Visible = True
            Dim CommandName As String = ""
            Try
                CommandName = [Enum].GetName(GetType(EspritConstants.espCommands), nCmdId)
            Catch ex As Exception

            End Try
            Commands.AddInApp.espApplication.OutputWindow.Text("After Command " & CommandName & _
            "    nCmdId = " & nCmdId.ToString & _
            "   nAuxId = " & nAuxId.ToString & vbCrLf)
        End If
        ' For example, with CommandInterval 10, the tenth counted command saves if backups by
        ' commands are on. The count resets in either mode, so it never grows past the interval.
        If SkipCommands.ContainsId(nCmdId) = False Then
            m_CommandCount += 1
            If m_CommandCount >= Commands.AddInApp.Settings.CommandInterval Then
                If (Commands.AddInApp.Settings.BackUpByCommands = True) Then
                    Save()
                End If
                m_CommandCount = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' A user save restarts both clocks, so the next timed backup comes a full interval after the
    ''' save.
    ''' </summary>
    Private Sub Doc_AfterDocumentSave()
        m_CommandCount = 0
        If m_Timer IsNot Nothing Then
            m_Timer.Stop()
            m_Timer.Start()
        End If
        ' For a document that had no file, the first save creates one, so Initialize reruns to
        ' pick up its name and folder.
        If System.IO.File.Exists(FileName) = False Then
            Initialize()
            If Commands.AddInApp.Settings.BackUpOnFileLoad = True Then
                Save()
            End If
        End If
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' The timer is disposed whenever one exists, independent of the event handlers.
                If m_Timer IsNot Nothing Then m_Timer.Dispose()
                ' The handlers were hooked only if Initialize ran, which is when m_Doc is set.
                If m_Doc IsNot Nothing Then
                    RemoveHandler m_Doc.AfterDocumentSave, AddressOf Doc_AfterDocumentSave
                    RemoveHandler Commands.AddInApp.espApplication.AfterCommandRun, AddressOf App_AfterCommandRun
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub


    ''' <summary>
    ''' Releases the timer and the event handlers; further calls do nothing.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
