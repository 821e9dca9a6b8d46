' Shared helpers for the editor: reading a file's text encoding, launching outside programs from
' the install path or the system folder, showing message boxes, finding a help file, compiling the
' active script with GPCClass, picking a comment token by file extension, turning images into
' icons and building per-user settings file paths. Several helpers read or write Globals.Settings,
' such as the stored template path and calculator path, and ShowWDNC saves the settings after
' choosing a template. Both ShowWDNC and CompilePostProcessor save the document before handing its
' file to another program, so that program reads the current text from disk.
Option Explicit On
Option Strict On

Imports System.IO
Imports System.Text
Imports BRIVORIO.NCEdit.IxriRia
Imports GPC

Public Class Utilities


    ''' <summary>
    ''' Returns the encoding a StreamReader detects for the file; any failure to open or read is
    ''' swallowed and yields Encoding.Default instead.
    ''' </summary>
    Public Shared Function GetFileEncoding(ByVal FileName As String) As System.Text.Encoding
        Dim s As StreamReader = Nothing
        Dim ret As System.Text.Encoding = Nothing

        Try
            s = New StreamReader(FileName)
            ' CurrentEncoding only reflects byte order mark detection after a first read, so one
            ' line is read and discarded; a file without a mark reports the reader's UTF-8
            ' default.
            s.ReadLine()
            ret = s.CurrentEncoding

        Catch ex As Exception


        Finally
            If Not s Is Nothing Then
                s.Close()
            End If
        End Try

        If ret Is Nothing Then ret = System.Text.Encoding.Default

        Return ret
    End Function


    ''' <summary>
    ''' Saves the active document, settles on a template file and then starts wdnc.exe with the
    ''' template and the document as arguments, but only when both the executable and the saved
    ''' document file exist.
    ''' </summary>
    Public Shared Sub ShowWDNC()
        If Not MainForm.Documents.ActiveDocument Is Nothing Then
            MainForm.Documents.ActiveDocument.Save()
        End If
        Dim fiDocument As FileInfo
        Dim sPath As String = EspritInfo.CurrentPath & "prog\wdnc.exe"
        Dim sTemplate As String = ""

        If Globals.Settings.UseDefaultDNCTemplate Then
            sTemplate = Globals.Settings.DefaultDNCTemplate
        End If

        Dim fi As New FileInfo(sPath)

        ' Runs when the default-template setting is off or the stored path no longer exists; the
        ' user picks a file, and cancelling ends the method without launching anything.
        If Not File.Exists(sTemplate) Then
            Dim newTemplate As String = Utilities.GetDNCTemplate()
            If newTemplate = "" Then
                Exit Sub
            Else
                sTemplate = newTemplate
            End If
        End If

        If Not File.Exists(sTemplate) Then Exit Sub
        ' The picked template becomes the stored default and is saved, even when
        ' UseDefaultDNCTemplate is off.
        Globals.Settings.DefaultDNCTemplate = sTemplate
        Globals.Settings.Save()

        If fi.Exists Then
            If Not MainForm.Documents.ActiveDocument Is Nothing Then
                fiDocument = New FileInfo(MainForm.Documents.ActiveDocument.Filename)

                If fiDocument.Exists Then
                    ' Each path is wrapped in double quotes so paths with spaces reach Shell as
                    ' single arguments.
                    sPath = sPath & " """ & sTemplate & """ " & """" & fiDocument.FullName & """"
                    Shell(sPath, AppWinStyle.NormalFocus)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The Static folder survives between calls, so each dialog opens where the last accepted file
    ''' was; the first call starts in the user's DNC files folder. Returns an empty string when the
    ''' dialog is not confirmed with OK.
    ''' </summary>
    Public Shared Function GetDNCTemplate() As String
        Static s_previousPath As String = ""
        Dim asmResult As System.Windows.Forms.DialogResult
        Dim fDialog As OpenFileDialog

        If s_previousPath = "" Then
            s_previousPath = EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.DncFilesFolder)
        End If
        fDialog = New OpenFileDialog
        GetDNCTemplate = ""
        With fDialog
            .Filter = My.Resources.IDS_33 & " (*.srs)|*.srs"
            .DefaultExt = ".srs"
            .Title = My.Resources.IDS_32
            .SupportMultiDottedExtensions = True
            .Multiselect = False
            .InitialDirectory = s_previousPath
        End With

        asmResult = fDialog.ShowDialog(Globals.MainForm)
        If asmResult = System.Windows.Forms.DialogResult.OK Then
            GetDNCTemplate = fDialog.FileName
            s_previousPath = Path.GetDirectoryName(GetDNCTemplate)
        End If
        fDialog.Dispose()


    End Function


    Public Shared Function GetDefaultCalculatorFile() As String
        Return Environment.GetFolderPath(Environment.SpecialFolder.System) & "\calc.exe"
    End Function

    Public Shared Sub ShowCalculator()
        Try
            ' The default is filled in only when the setting is empty, and it is not saved to the
            ' registry here; Shell failures appear as an error box.
            If Globals.Settings.CalculatorFile = "" Then Globals.Settings.CalculatorFile = Utilities.GetDefaultCalculatorFile()
            Shell(Globals.Settings.CalculatorFile, AppWinStyle.NormalFocus)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '***********************************************************************************************************************
    Public Shared Sub ShowWarning(ByVal msg As String)
        ' All message helpers use AppName as the caption; the overload taking both a message and
        ' an exception puts a blank line between the two texts.
        MessageBox.Show(msg, AppName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub
    '***********************************************************************************************************************
    Public Shared Sub ShowError(ByVal msg As String)
        MessageBox.Show(msg, AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Public Shared Sub ShowError(ByVal ex As Exception)
        MessageBox.Show(ex.Message, AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Public Shared Sub ShowError(ByVal msg As String, ByVal ex As Exception)
        MessageBox.Show(msg & vbNewLine & vbNewLine & ex.Message, AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
    '***********************************************************************************************************************
    Public Shared Function GetEspritPostHelpPath() As String
        ' The help file for the current culture's LCID is preferred, then the 1033 folder; when
        ' neither exists the result is an empty string.
        Dim path As String = EspritInfo.CurrentPath & "\Help\1033\Post.chm"
        Dim path2 As String

        Dim rh As New ResourceHelper(ResourceHelper.CultureSource.CurrentBrivorioCulture, "Resources")
        path2 = EspritInfo.CurrentPath & "\Help\" & rh.Culture.LCID.ToString & "\Post.chm"
        rh.Dispose()
        rh = Nothing
        If File.Exists(path2) Then Return path2
        If File.Exists(path) Then Return path

        Return ""
    End Function

    ''' <summary>
    ''' Saves the document, then compiles it only if it is an existing file with an .asc extension
    ''' and gpc.exe is installed; otherwise it shows an error or simply returns.
    ''' </summary>
    Public Shared Sub CompilePostProcessor(ByVal Doc As Document)
        Doc.Save()
        Dim fiGPC As New FileInfo(EspritInfo.CurrentPath & "\prog\gpc.exe")
        Dim fiScript As FileInfo
        Dim fiPst As FileInfo

        ' A FileInfo constructor exception, such as for an unsaved document's invalid name, ends
        ' the method silently.
        Try
            fiScript = New FileInfo(Doc.Filename)
        Catch ex As Exception
            Exit Sub
        End Try

        If fiScript Is Nothing Then
            MessageBox.Show("Invalid file type " & fiScript.FullName, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If fiScript.Exists = False Then
            MessageBox.Show(My.Resources.IDS_9 & " " & fiScript.FullName, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' LCase makes the check case-insensitive, so "PROG.ASC" is accepted.
        If LCase(fiScript.Extension) <> ".asc" Then
            MessageBox.Show(My.Resources.IDS_8, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If


        If fiGPC.Exists Then
            ' The output is named after the script with ".pst" in place of its extension, and
            ' is written beside the script.
            fiPst = New FileInfo(fiScript.DirectoryName & "\" & Path.GetFileNameWithoutExtension(fiScript.Name) & ".pst")
            Dim gpcEngine As New GPCClass
            Dim gpcErrors As New FileInfo(fiScript.DirectoryName & "\gpc.err")
            ' Compiler diagnostics go to gpc.err beside the script, which the failure prompt below
            ' can open in the editor.
            gpcEngine.DiagnosticFilename = gpcErrors.FullName
            Try
                gpcEngine.Compile(fiScript.FullName, fiPst.FullName)
                MessageBox.Show(My.Resources.IDS_6, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                Dim result As System.Windows.Forms.DialogResult
                ' Any exception from Compile counts as a failed compile; choosing Yes opens the
                ' diagnostics file if it was written.
                result = MessageBox.Show(My.Resources.IDS_5 & vbNewLine & vbNewLine & My.Resources.IDS_7, Globals.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Error)
                If result = System.Windows.Forms.DialogResult.Yes Then
                    If gpcErrors.Exists Then
                        MainForm.Documents.Open(gpcErrors.FullName)
                    End If
                End If
            Finally
                gpcEngine = Nothing
            End Try

            Exit Sub

        End If

    End Sub
    '***********************************************************************************************************************
    Public Shared ReadOnly Property DefaultOpenSaveFolder() As String
        Get
            ' Returns the Data\Nc_Files folder under the install path, or an empty string when
            ' that folder is missing.
            Dim fi As New DirectoryInfo(EspritInfo.CurrentPath & "\Data\Nc_Files")
            If fi.Exists Then Return fi.FullName
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Maps a file's extension, with its dot removed and lowercased, to a line-comment token; for
    ''' example "Main.VBS" gives "vbs" and so "'". Unknown extensions, no extension or an unparsable
    ''' path all give an empty string.
    ''' </summary>
    Public Shared ReadOnly Property CommentString(ByVal FileName As String) As String
        Get
            Dim ext As String = String.Empty
            Dim fi As FileInfo = Nothing

            Try
                fi = New FileInfo(FileName)
            Catch ex As Exception

            End Try

            If Not fi Is Nothing Then
                ext = fi.Extension
                ext = Trim(Replace(ext, ".", ""))

            End If

            Select Case LCase(ext)
                Case "bat"
                    Return "Rem"
                Case "vb", "vbs", "frm", "cls"
                    Return "'"
                Case "cs"
                    Return "//"
                Case "asc"
                    Return "##"
                Case "prc"
                    Return "--"
                Case ""
                    Return ""
                Case Else
                    Return ""
            End Select
        End Get
    End Property

    Friend Shared Function ImageToIcon(ByVal SourceImage As System.Drawing.Image) As System.Drawing.Icon
        Dim bmp As System.Drawing.Bitmap
        Dim ret As System.Drawing.Icon

        bmp = New Bitmap(SourceImage)
        ' GetHicon creates an unmanaged icon handle that Icon.FromHandle does not take over, so a
        ' clone is returned and the handle is destroyed afterwards.
        Dim hIcon As IntPtr = bmp.GetHicon
        Using tmp As System.Drawing.Icon = System.Drawing.Icon.FromHandle(hIcon)
            ret = CType(tmp.Clone(), System.Drawing.Icon)
        End Using
        Try
            DestroyIcon(hIcon)
        Catch ex As TypeLoadException
            ' Mono outside Windows has no DestroyIcon; its handle there is no Win32 icon.
        End Try
        bmp.Dispose()
        Return ret
    End Function

    Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean

    ''' <summary>
    ''' Builds AppData\CompanyName\ProductName\DockSettings.dat, creating the folder if needed; a
    ''' failed creation is reported but the path is still returned.
    ''' </summary>
    Friend Shared Function GetTreeDefaultsFile() As String
        GetTreeDefaultsFile = System.IO.Path.Combine(Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), Application.CompanyName)
        GetTreeDefaultsFile = System.IO.Path.Combine(GetTreeDefaultsFile, Application.ProductName)
        If Not System.IO.Directory.Exists(GetTreeDefaultsFile) Then
            Try
                System.IO.Directory.CreateDirectory(GetTreeDefaultsFile)
            Catch fex As Exception
                System.Windows.Forms.MessageBox.Show(fex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        GetTreeDefaultsFile = System.IO.Path.Combine(GetTreeDefaultsFile, "DockSettings.dat")

    End Function

    ''' <summary>
    ''' Same folder scheme as GetTreeDefaultsFile, ending in CommandSettings.dat instead.
    ''' </summary>
    Friend Shared Function GetCommandDefaultsFile() As String
        Dim dir As String = System.IO.Path.Combine(Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), Application.CompanyName)
        dir = System.IO.Path.Combine(dir, Application.ProductName)
        If Not System.IO.Directory.Exists(dir) Then
            Try
                System.IO.Directory.CreateDirectory(dir)
            Catch fex As Exception
                System.Windows.Forms.MessageBox.Show(fex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        Return System.IO.Path.Combine(dir, "CommandSettings.dat")
    End Function


End Class
