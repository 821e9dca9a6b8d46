' Reads the process's command-line switches into one startup action plus a set of silent
' import/export options, then dispatches to the matching UIManager method inside one Try block
' that shows any exception in a message box. Before parsing, main hooks the domain's
' AssemblyResolve event to ResolveEventHandler and unhooks it after dispatch, so assembly loads
' made while the chosen UI action runs can be served from a folder read out of the registry. The
' default manager action first calls AppIsAlreadyRunning, which brings another copy's window
' forward and makes this process return early. The module-level activation, server and port values
' are filled only from switches and passed only to ShowManager.
Imports System.IO
Imports BRIVORIO.CYBERIOManagerUI
Imports BRIVORIO.CYBERIOManager.IxriRia
Imports System.Text

Module StartUp

    ''' <summary>
    ''' Set by an /a{n} argument; stays 0 when the switch is absent or when the text inside the
    ''' braces does not convert with CInt.
    ''' </summary>
    Private m_ActivationId As Integer = 0
    ''' <summary>
    ''' Set by /s{name}. The argument is lowercased before the braces are stripped, so /S{Host1}
    ''' reaches ShowManager as host1.
    ''' </summary>
    Private m_Server As String = ""
    ''' <summary>
    ''' Set by /p{n}; -1 means no port was given or the text did not convert, e.g. /p{abc} leaves -1
    ''' while /P{8080} gives 8080.
    ''' </summary>
    Private m_Port As Integer = -1

    ''' <summary>
    ''' Selects the single branch of the dispatch Select Case in main that runs after all arguments
    ''' are read.
    ''' </summary>
    Private Enum StartUpAction
        ShowHelp
        ShowDBSetup
        ShowDBSetupAutoRun
        ShowDBSetupAutoRun_NoVersionCheck
        DBSetupSilent
        ShowImportExport
        ImportExportSilent
        ShowManager
        ShowOptions
        ShowDefaultsManager
        ShowCuttingToolsManager
        ShowProcessTechnologyManager
        ShowSpeedFeedManager
        ShowSecurityManager
        KnowledgebaseConnection
    End Enum

    Public Declare Function ShowWindow Lib "User32" _
             (ByVal handle As IntPtr, ByVal nCmd As Integer) As Boolean

    ''' <summary>
    ''' Called by AppIsAlreadyRunning to bring another running copy's main window to the front.
    ''' </summary>
    Public Declare Function SetForegroundWindow Lib "User32" _
           (ByVal handle As IntPtr) As Boolean

    Public Declare Function SetActiveWindow Lib "User32" _
           (ByVal handle As IntPtr) As Boolean

    ''' <summary>
    ''' Windows Forms windows and message boxes shown from main need the thread to run as a
    ''' single-threaded apartment.
    ''' </summary>
    <STAThread()>
    Sub main(ByVal Args As String())
        ' The resolver is attached before anything else runs, so any later load of
        ' CallaNia.SecSystem goes through ResolveEventHandler instead of the default probe paths.
        AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf StartUp.ResolveEventHandler
        Dim UI As New UIManager

        ' Stays ShowManager unless a mode switch appears. When several mode switches are given the
        ' last one read wins, because each match overwrites this value.
        Dim StartUpType As StartUpAction = StartUpAction.ShowManager
        Dim SpecifiedConfig As Boolean = False


        Dim m_startUpArgument As String
        Dim TargetString As String = ""
        Dim m_ArgumentIndex As Integer = 0

        Dim m_Import As Boolean = False
        Dim m_Export As Boolean = False

        Dim m_ProcessCuttingToolData As Boolean = False
        Dim m_ProcessDefaultProcessesData As Boolean = False
        Dim m_ProcessPartsFeaturesProcessesData As Boolean = False
        Dim m_ProcessSecurityData As Boolean = False
        Dim m_ProcessSpeedFeedData As Boolean = False
        Dim m_ImportFileName As String = String.Empty

        Dim m_PreserveProcessCuttingToolData As Boolean = True
        Dim m_PreserveProcessDefaultProcessesData As Boolean = True
        Dim m_PreserveProcessPartsFeaturesProcessesData As Boolean = True
        Dim m_PreserveProcessSecurityData As Boolean = True
        Dim m_PreserveProcessSpeedFeedData As Boolean = True


        TargetString = ""
        m_ArgumentIndex = 0
        For Each strArgument As String In Args
            m_startUpArgument = strArgument
            ' The prefix test compares only the first three characters after LCase, and the value
            ' is what remains once every "/p{" and "}" is removed from the lowercased text.
            If Mid(LCase(m_startUpArgument), 1, 3) = "/p{" Then
                Dim strPort As String = LCase(m_startUpArgument)
                strPort = Replace(strPort, "/p{", "")
                strPort = Replace(strPort, "}", "")
                ' A non-numeric or out-of-range value makes CInt throw, and the port falls back to
                ' -1 rather than ending startup.
                Try
                    m_Port = CInt(strPort)
                Catch ex As Exception
                    m_Port = -1
                End Try
            End If

            If Mid(LCase(m_startUpArgument), 1, 3) = "/s{" Then
                Dim strServer As String = LCase(m_startUpArgument)
                strServer = Replace(strServer, "/s{", "")
                strServer = Replace(strServer, "}", "")
                Try
                    m_Server = strServer
                Catch ex As Exception
                    m_Server = ""
                End Try
            End If


            ' Same prefix-and-strip scheme as the port switch, falling back to 0 when CInt throws.
            If Mid(LCase(m_startUpArgument), 1, 3) = "/a{" Then
                Dim strId As String = LCase(m_startUpArgument)
                strId = Replace(strId, "/a{", "")
                strId = Replace(strId, "}", "")
                Try
                    m_ActivationId = CInt(strId)
                Catch ex As Exception
                    m_ActivationId = 0
                End Try
            End If

            ' Each argument is also matched here as a whole, so a /p{...}, /s{...} or /a{...}
            ' argument, or the file name following /i or /e, falls through to Case Else and leaves
            ' the action unchanged.
            Select Case LCase(m_startUpArgument)
                Case "/?"
                    StartUpType = StartUpAction.ShowHelp
                Case "/importexport"
                    StartUpType = StartUpAction.ShowImportExport
                Case "/importexportsilent"
                    StartUpType = StartUpAction.ImportExportSilent
                Case "/dbsetup"
                    StartUpType = StartUpAction.ShowDBSetup
                Case "/dbsetupautorun"
                    StartUpType = StartUpAction.ShowDBSetupAutoRun
                Case "/dbsetupautorun_noversioncheck"
                    StartUpType = StartUpAction.ShowDBSetupAutoRun_NoVersionCheck
                Case "/dbsetupsilent"
                    StartUpType = StartUpAction.DBSetupSilent
                Case "/securitymanager"
                    StartUpType = StartUpAction.ShowSecurityManager
                ' An empty argument, such as a quoted "" on the command line, resets the action to
                ' ShowManager.
                Case "/kbmmanager", ""
                    StartUpType = StartUpAction.ShowManager
                Case "/kbmoptions"
                    StartUpType = StartUpAction.ShowOptions
                Case "/defaultsmanager"
                    StartUpType = StartUpAction.ShowDefaultsManager
                Case "/cuttingtoolsmanager"
                    StartUpType = StartUpAction.ShowCuttingToolsManager
                Case "/processtechnologymanager"
                    StartUpType = StartUpAction.ShowProcessTechnologyManager
                Case "/speedfeedmanager"
                    StartUpType = StartUpAction.ShowSpeedFeedManager
                ' The file name is taken from the next argument, because m_ArgumentIndex holds the
                ' index of the current one. When /i is the last argument the index is out of range
                ' and the name becomes "". The next argument is still matched as a switch in its
                ' own pass.
                Case "/i"
                    m_Import = True
                    Try
                        m_ImportFileName = Args(m_ArgumentIndex + 1)
                    Catch ex As Exception
                        m_ImportFileName = ""
                    End Try
                ' /e writes the same file-name variable as /i. When both appear, the name comes
                ' from whichever switch is read later, while the dispatch below still prefers
                ' import.
                Case "/e"
                    m_Export = True
                    Try
                        m_ImportFileName = Args(m_ArgumentIndex + 1)
                    Catch ex As Exception
                        m_ImportFileName = ""
                    End Try
                ' LCase on the literal lets the mixed-case switch names stay readable while still
                ' matching the lowercased argument.
                Case LCase("/ProcessCuttingToolData")
                    m_ProcessCuttingToolData = True
                Case LCase("/ProcessDefaultProcessesData")
                    m_ProcessDefaultProcessesData = True
                Case LCase("/ProcessSecurityData")
                    m_ProcessSecurityData = True
                Case LCase("/ProcessSpeedFeedData")
                    m_ProcessSpeedFeedData = True
                Case LCase("/ProcessPartsFeaturesProcessesData")
                    m_ProcessPartsFeaturesProcessesData = True
                Case LCase("/PreserveProcessCuttingToolData")
                    m_PreserveProcessCuttingToolData = True
                Case LCase("/PreserveProcessDefaultProcessesData")
                    m_PreserveProcessDefaultProcessesData = True
                Case LCase("/PreserveProcessSecurityData")
                    m_PreserveProcessSecurityData = True
                Case LCase("/PreserveProcessSpeedFeedData")
                    m_PreserveProcessSpeedFeedData = True
                Case LCase("/PreserveProcessPartsFeaturesProcessesData")
                    m_PreserveProcessPartsFeaturesProcessesData = True
                Case LCase("/KnowledgebaseConnection")
                    StartUpType = StartUpAction.KnowledgebaseConnection
                Case Else
            End Select
            ' This must stay the last step of the loop so that m_ArgumentIndex equals the index of
            ' the argument being read.
            m_ArgumentIndex = m_ArgumentIndex + 1
        Next

        ' With no category switch named, the silent import or export takes every category.
        If Not (m_ProcessCuttingToolData Or m_ProcessDefaultProcessesData Or m_ProcessPartsFeaturesProcessesData Or m_ProcessSecurityData Or m_ProcessSpeedFeedData) Then
            m_ProcessCuttingToolData = True
            m_ProcessDefaultProcessesData = True
            m_ProcessPartsFeaturesProcessesData = True
            m_ProcessSecurityData = True
            m_ProcessSpeedFeedData = True
        End If

        Try
            ' An exception from any UIManager call is caught below and shown by its message, so
            ' the process ends normally instead of with an unhandled exception.
            Select Case StartUpType
                Case StartUpAction.ShowHelp
                    ShowHelp()
                Case StartUpAction.ShowSecurityManager
                    UI.ShowSecurityManager()
                Case StartUpAction.ShowManager
                    ' Only the default manager action checks for another copy. If one is found the
                    ' process returns before any window is shown here.
                    If AppIsAlreadyRunning() Then
                        Exit Sub
                    End If
                    UI.ShowManager(m_ActivationId, m_Server, m_Port)
                Case StartUpAction.ShowOptions
                    UI.ShowCYBERIOOptions()
                Case StartUpAction.ShowProcessTechnologyManager
                    UI.ShowPartFeatureProcessesManager()
                Case StartUpAction.ShowSpeedFeedManager
                    UI.ShowSpeedsFeedsManager()
                Case StartUpAction.ShowDefaultsManager
                    UI.ShowDefaultsManager()
                Case StartUpAction.ShowCuttingToolsManager
                    UI.ShowCuttingToolManager()
                Case StartUpAction.ShowImportExport
                    UI.ShowImportExport()
                Case StartUpAction.ImportExportSilent
                    ' Import takes precedence when both /i and /e were given. With neither, the
                    ' silent mode does nothing, and the trailing False passed to ImportSilent is
                    ' the same on every call.
                    If m_Import = True Then
                        UI.ImportSilent(m_ImportFileName, m_ProcessCuttingToolData, m_ProcessDefaultProcessesData, m_ProcessSecurityData, m_ProcessSpeedFeedData, m_ProcessPartsFeaturesProcessesData, m_PreserveProcessCuttingToolData, m_PreserveProcessDefaultProcessesData, m_PreserveProcessSecurityData, m_PreserveProcessSpeedFeedData, m_PreserveProcessPartsFeaturesProcessesData, False)
                    ElseIf m_Export = True Then
                        UI.ExportSilent(m_ImportFileName, m_ProcessCuttingToolData, m_ProcessDefaultProcessesData, m_ProcessSecurityData, m_ProcessSpeedFeedData, m_ProcessPartsFeaturesProcessesData)
                    End If
                Case StartUpAction.ShowDBSetup

                Case StartUpAction.ShowDBSetupAutoRun
                    UI.ShowDBSetupAutoRun()
                Case StartUpAction.DBSetupSilent
                    UI.DBSetupSilent()
                Case StartUpAction.ShowDBSetupAutoRun_NoVersionCheck
                    UI.ShowDBSetupAutoRun_NoVersionCheck()
                Case StartUpAction.KnowledgebaseConnection
                    UI.ShowKnowledgebaseConnection()

            End Select
        Catch ex As Exception
            RemoveHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf StartUp.ResolveEventHandler
            ' Only the exception's message text reaches the user; the stack trace is not shown.
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Detaching on the normal path ends the redirection once the chosen action has returned.
        RemoveHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf StartUp.ResolveEventHandler
    End Sub

    ''' <summary>
    ''' Builds the switch list as one fixed string and shows it in an information box. The text is
    ''' not generated from the Select Case in main, so a change to the switches there needs a
    ''' matching change here.
    ''' </summary>
    Private Sub ShowHelp()
        Dim sb As New StringBuilder
        sb.AppendLine("Command Line Switches")
        sb.AppendLine()
        sb.AppendLine("/? (Shows this help window)")
        sb.AppendLine("/ImportExport (Shows the Import Export Window)")
        sb.AppendLine("/ImportExportSilent (Runs the Import Export silently )")
        sb.AppendLine("/DBSetup (Shows the Database Setup Window)")
        sb.AppendLine("/DBSetupAutoRun (Runs the Database setup that automatically runs at the end of the install)")
        sb.AppendLine("/DBSetupSilent (Runs the Database setup silently that runs during a silent install)")
        sb.AppendLine("/CYBERIOManager (Shows the Main CYBERIO Manager Window, same as no switches)")
        sb.AppendLine("/CYBERIOOptions  (Shows the CYBERIO Options)")
        sb.AppendLine("/DefaultsManager  (Shows the Default Technology Manager Window)")
        sb.AppendLine("/CuttingToolsManager  (Shows the Cutting Tools Manager Window)")
        sb.AppendLine("/ProcessTechnologyManager (Shows the Process Technology Manager Window)")
        sb.AppendLine("/SpeedFeedManager (Shows the Speed Feed Manager Window)")
        sb.AppendLine("/SecurityManager (Shows the Database Security Manager Window)")
        sb.AppendLine("/KnowledgebaseConnection (Shows the Database Connection Manager)")
        sb.AppendLine("/i (Import Data - used with ImportExportSilent)")
        sb.AppendLine("/e (Export Data - used with ImportExportSilent)")
        sb.AppendLine("/File<filename> (Filename - used with ImportExportSilent)")
        sb.AppendLine("/ProcessCuttingToolData (Import Export Cutting Tool Data - used with ImportExportSilent)")
        sb.AppendLine("/ProcessDefaultProcessesData (Import Export Default Technology Data - used with ImportExportSilent)")
        sb.AppendLine("/ProcessSecurityData (Import Export Security Data - used with ImportExportSilent)")
        sb.AppendLine("/ProcessSpeedFeedData (Import Export Speed Feed Data - used with ImportExportSilent)")
        sb.AppendLine("/ProcessPartsFeaturesProcessesData (Import Export Part Features, and processes - used with ImportExportSilent)")
        sb.AppendLine("/PreserveProcessCuttingToolData (Preserve original data on silent import)")
        sb.AppendLine("/PreserveProcessDefaultProcessesData (Preserve original data on silent import)")
        sb.AppendLine("/PreserveProcessSecurityData (Preserve original data on silent import)")
        sb.AppendLine("/PreserveProcessSpeedFeedData (Preserve original data on silent import)")
        sb.AppendLine("/PreserveProcessPartsFeaturesProcessesData (Preserve original data on silent import)")

        MessageBox.Show(sb.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' GetProcessesByName includes this process, so a length above one means at least one other
    ''' copy shares the executable name; e.g. two running copies give length 2 and a result of True.
    ''' The first process whose Id differs from this one is brought forward if it has a main window.
    ''' With only this copy running the result stays at its default, False.
    ''' </summary>
    Public Function AppIsAlreadyRunning() As Boolean
        Dim isRunning As Boolean


        ' GetProcessesByName expects the name without extension, e.g. "CYBERIOManager.exe" becomes
        ' "CYBERIOManager".
        Dim ModName As String = System.Diagnostics.Process.GetCurrentProcess.MainModule.ModuleName
        Dim onlyName As String = System.IO.Path.GetFileNameWithoutExtension(ModName)

        Dim P As System.Diagnostics.Process
        Dim SameName() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName(onlyName)
        If SameName.Length > 1 Then

            Dim currentId As Integer = System.Diagnostics.Process.GetCurrentProcess.Id
            Dim H As IntPtr = IntPtr.Zero
            For Each P In SameName
                If P.Id <> currentId Then
                    ' MainWindowHandle is IntPtr.Zero for a process with no main window. The check
                    ' below then skips SetForegroundWindow, yet the function still reports True.
                    H = P.MainWindowHandle
                    Exit For
                End If
            Next
            If Not IntPtr.Zero.Equals(H) Then
                SetForegroundWindow(H)
            End If

            isRunning = True
            Return isRunning
        End If
        Return isRunning
    End Function


    ''' <summary>
    ''' Supplies CallaNia.SecSystem from the install path recorded in the registry. Any other name
    ''' returns Nothing, which leaves the runtime's normal load failure in place.
    ''' </summary>
    Function ResolveEventHandler(ByVal sender As Object, ByVal args As ResolveEventArgs) As System.Reflection.Assembly
        Dim strName As String
        Dim strArchitecture As String
        Dim strFullname As String


        strFullname = args.Name
        Dim values() As String
        ' A display name such as "Name, Version=x, Culture=neutral, PublicKeyToken=y" splits into
        ' four fields with Name first. Fields after the first keep their leading space, which does
        ' not affect the comparison below because the loaded assembly's FullName is split the same
        ' way.
        values = Split(strFullname, ",")
        strName = values(0)
        ' When args.Name has fewer than four comma-separated fields the fourth field is left empty.
        ' In a full assembly display name the fourth field is the PublicKeyToken.
        strArchitecture = ""
        If values.Length > 3 Then
            strArchitecture = values(3)
        End If

        ' Names are compared without case, so a request for any casing of the recognized name
        ' takes this branch.
        Select Case LCase(strName)
            Case LCase("CallaNia.SecSystem")
                Dim strPath As String
                Dim objAssembly As System.Reflection.Assembly

                ' The folder comes from a LocalMachine registry value read through
                ' Registry.GetRegValue, and the DLL file name is appended after a backslash.
                strPath = CStr(Registry.GetRegValue(Registry.RootNode.LocalMachine, "SOFTWARE\CallaNia\LicenseManager\Common", "InstallPath", ""))
                strPath = strPath & "\CallaNia.SecSystem.dll"
                objAssembly = Nothing
                Try
                    ' LoadFile loads from this exact path without probing. Any failure is replaced
                    ' by a FileNotFoundException whose message carries the path, so the original
                    ' exception's details do not reach the caller.
                    objAssembly = System.Reflection.Assembly.LoadFile(strPath)
                Catch ex As System.Exception
                    Throw New System.IO.FileNotFoundException("Error resolving assembly path, file not found" & vbCrLf + vbCrLf + strPath)
                End Try
                If Not objAssembly Is Nothing Then
                    Dim strAssemblyName As String
                    strAssemblyName = objAssembly.FullName
                    ' values is reused here to hold the loaded assembly's fields, so its fourth
                    ' entry lines up with strArchitecture taken from the request.
                    values = Split(strAssemblyName, ",")
                    ' When one was requested, the loaded file must match the fourth field, compared
                    ' without case, or resolution fails by returning Nothing. The file remains loaded in
                    ' the domain either way.
                    If strArchitecture <> "" AndAlso String.Compare(strArchitecture, values(3), True) <> 0 Then
                        Return Nothing
                    End If
                    Return objAssembly
                End If

            Case Else
                Return Nothing
        End Select

        ' Reached only if the matching branch ends without returning, which leaves the load
        ' unresolved.
        Return Nothing
    End Function

End Module
