' Brings the local KBMSS SQL Server instance and its CYBERIO database into a state the application
' can use. SetUpDatabase is the only public entry point. It calls StartServer, ConnectToServer,
' ConnectToCYBERIODatabase, DropCYBERIOUser, AddCYBERIOLogin and AddCYBERIOUser in that order,
' each only while HasErrors is still False, and then may run the SQL update script, the XML data
' import and the build-number write. The steps pass state through fields: ConnectToServer fills
' m_Connection and m_Server, ConnectToCYBERIODatabase fills m_Database, and every later step needs
' those fields set. Messages from the ImportExport instance go out through the same three events
' this class raises itself, and Dispose disconnects the shared connection.
Imports System.Data.SqlClient
Imports System.IO
Imports Microsoft.SqlServer
Imports Microsoft.SqlServer.Management
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.Collections.Specialized
Imports Microsoft.SqlServer.Management.Smo.Wmi


''' <summary>
''' Prepares the local KBMSS instance and its CYBERIO database. It starts the service, connects,
''' attaches the database if it is missing, recreates the cyberio login and user, and optionally
''' brings the data up to the installed build. Progress and errors are reported through the
''' three events.
''' </summary>
Friend Class DatabaseSetup
    Implements IDisposable

#Region " PRIVATE VARIABLES "

    ''' <summary>
    ''' Set by ConnectToCYBERIODatabase. DropCYBERIOUser, AddCYBERIOUser and RunUpdateScript all
    ''' work against it, so they must run only after that step has succeeded.
    ''' </summary>
    Private m_Database As Database
    ''' <summary>
    ''' Created in ConnectToServer and reused for every Server object built there; Dispose
    ''' disconnects it.
    ''' </summary>
    Private m_Connection As ServerConnection
    Private m_kbmmdffile As String
    ''' <summary>
    ''' Server object for the KBMSS instance, built in ConnectToServer and then used to find or
    ''' attach the database and to manage logins.
    ''' </summary>
    Private m_Server As Server
    Private m_Error As Boolean = False
    ''' <summary>
    ''' Only the local machine name, used in progress messages. The actual connection target comes
    ''' from CYBERIODefaults.CurrentServer in ConnectToServer.
    ''' </summary>
    Private m_ServerName As String = System.Environment.MachineName
    ''' <summary>
    ''' Declared WithEvents, so assigning a new ImportExport in ImportData hooks up the handlers in
    ''' PRIVATE EVENTS, which forward its messages through this class's own events.
    ''' </summary>
    Private WithEvents m_ImportExport As ImportExport

#End Region


#Region " PUBLIC EVENTS "

    ''' <summary>
    ''' Raised at the start of SetUpDatabase and of the release-build lookup, and forwarded from
    ''' ImportExport. It also carries the critical message when the release build cannot be read.
    ''' </summary>
    Friend Event OnBeginOperation(ByVal Sender As Object, ByVal e As ImportExportEventArgs)
    Friend Event OutputMessage(ByVal Sender As Object, ByVal e As ImportExportEventArgs)
    ''' <summary>
    ''' Raised by SetUpDatabase only when the whole run ends without errors. On failure the last
    ''' event is a critical OutputMessage instead, so a listener must watch both events to know the
    ''' run is over.
    ''' </summary>
    Friend Event OnEndOperation(ByVal Sender As Object, ByVal e As ImportExportEventArgs)

#End Region

#Region " PUBLIC METHODS "

    ''' <summary>
    ''' Each gated step below runs only while HasErrors is False, so the first failure skips every
    ''' later gated step. The order matters: the service must be running before connecting, the
    ''' database must be found or attached before users are touched, and the login must exist before
    ''' the database user is mapped to it.
    ''' </summary>
    Public Sub SetUpDatabase(ByVal bCheckVersion As Boolean)

        RaiseEvent OnBeginOperation(Me, New ImportExportEventArgs(My.Resources.String547, ImportExport.MessageOutputStyle.Information))

        ' Resetting the flag here lets the same instance run setup again after an earlier failed
        ' run.
        Me.HasErrors = False

        If (Not (HasErrors)) Then
            Me.HasErrors = Not (StartServer())
        End If

        If (Not (HasErrors)) Then
            Me.HasErrors = Not (ConnectToServer())
        End If

        If (Not (HasErrors)) Then
            Me.HasErrors = Not (ConnectToCYBERIODatabase())
        End If

        If (Not (HasErrors)) Then
            Me.HasErrors = Not (DropCYBERIOUser())
        End If

        If (Not (HasErrors)) Then
            Me.HasErrors = Not (AddCYBERIOLogin())
        End If

        If (Not (HasErrors)) Then
            Me.HasErrors = Not (AddCYBERIOUser())
        End If

        '-- This code implements the checking of database version 
        If bCheckVersion Then

            ' This call is not gated by HasErrors, so it is made even after an earlier failure. It
            ' sets HasErrors itself when it cannot read either build number and then returns
            ' False, which skips the update block. When the builds are equal nothing is updated,
            ' and the run ends with OnEndOperation.
            If DatabaseUpdateRequired() Then

                If (Not (HasErrors)) Then
                    Me.HasErrors = Not (RunUpdateScript())
                End If

                If (Not (HasErrors)) Then
                    ' ImportData returns True on error, unlike the other steps, so its result is
                    ' assigned without Not.
                    Me.HasErrors = ImportData()
                End If

                If (Not (HasErrors)) Then
                    ' WriteEspritVersionToDB returns nothing and does not set HasErrors, so a
                    ' failed write of the build number still ends the run with OnEndOperation.
                    WriteEspritVersionToDB()
                End If

            End If

        Else '-- Before the database version check code was implemented this code version was used

            ' Without the version check, the script and the import run on every call, whatever
            ' build the database holds.
            If (Not (HasErrors)) Then
                Me.HasErrors = Not (RunUpdateScript())
            End If

            If (Not (HasErrors)) Then
                Me.HasErrors = ImportData()
            End If

            If (Not (HasErrors)) Then
                WriteEspritVersionToDB()
            End If

        End If

        If Me.HasErrors = True Then
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String548, ImportExport.MessageOutputStyle.CriticalError))
        Else
            RaiseEvent OnEndOperation(Me, New ImportExportEventArgs(My.Resources.String549, ImportExport.MessageOutputStyle.Information))
        End If

    End Sub

#End Region

#Region " PRIVATE METHODS "

    ''' <summary>
    ''' Loads the update XML into CYBERIO through a fresh ImportExport. It returns True when errors
    ''' occurred (missing file, an exception, or errors reported by ImportExport) and False on
    ''' success, and it also sets HasErrors to the same outcome.
    ''' </summary>
    Private Function ImportData() As Boolean

        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String550 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))

        ' A new instance is made per call. Because the field is WithEvents, the events of this
        ' instance are routed to the forwarding handlers for the length of the import.
        m_ImportExport = New ImportExport

        Dim _UPDATEXMLFILE As String = String.Empty

        ' A failure while resolving the path is swallowed and leaves the path empty. The
        ' File.Exists check below then fails, and the case is reported as a missing file.
        Try

            _UPDATEXMLFILE = Utilities.DatabaseUpdateDataFile

        Catch ex As Exception

        End Try

        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String551 & " " & _UPDATEXMLFILE, ImportExport.MessageOutputStyle.Information))

        If Not (File.Exists(_UPDATEXMLFILE)) Then
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String552 & " " & _UPDATEXMLFILE, ImportExport.MessageOutputStyle.CriticalError, New FileNotFoundException("Database update file does not exist " & _UPDATEXMLFILE)))
            ' True is the error result for this method, so SetUpDatabase records the missing file
            ' as a failure.
            Return True
        End If

        Try

            ' All five Preserve flags are off and all Process flags, constants included, are on
            ' before the single ImportData call.
            With m_ImportExport
                .FileName = _UPDATEXMLFILE
                .PreserveCuttingToolData = False
                .PreserveDefaultProcessesData = False
                .PreservePartsFeaturesProcessesData = False
                .PreserveSecurityData = False
                .PreserveSpeedFeedData = False

                .ProcessCuttingToolData = True
                .ProcessDefaultProcessesData = True
                .ProcessPartsFeaturesProcessesData = True
                .ProcessSecurityData = True
                .ProcessSpeedFeedData = True
                .ProcessConstants = True

                .ImportData()
                ' HasErrors mirrors the importer's own flag, and the same flag becomes the return
                ' value.
                Me.HasErrors = .HasErrors
            End With

            Return m_ImportExport.HasErrors

        Catch ex As Exception

            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String553, ImportExport.MessageOutputStyle.CriticalError, ex))
            Me.HasErrors = True
            Return True

        End Try

    End Function

    ''' <summary>
    ''' Compares the build number stored in the database to the ESPRIT release build number.
    ''' An update is required when the values do not match.
    ''' </summary>
    Private Function DatabaseUpdateRequired() As Boolean

        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String554, ImportExport.MessageOutputStyle.Information))

        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String555, ImportExport.MessageOutputStyle.Information))
        ' Reads the stored build through the data layer. Any exception is reported, sets HasErrors
        ' and returns False, so SetUpDatabase skips the update steps and ends with the critical
        ' message.
        Dim _DB As New KBMDAL.Database.DatabaseProperties
        Dim int_DBBuildNumber As KBMDAL.Database.DatabaseProperties.BuildInfo

        Try
            int_DBBuildNumber = _DB.GetDBBuildNumber()
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String556 & " " & int_DBBuildNumber.MajorVersion.ToString, ImportExport.MessageOutputStyle.Information))
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String557 & " " & int_DBBuildNumber.Build.ToString, ImportExport.MessageOutputStyle.Information))
        Catch ex As Exception
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String558, ImportExport.MessageOutputStyle.CriticalError, ex))
            Me.HasErrors = True
            Return False
        End Try

        RaiseEvent OnBeginOperation(Me, New ImportExportEventArgs(My.Resources.String559, ImportExport.MessageOutputStyle.Information))
        Dim int_EspritFileBuildnumber As KBMDAL.Database.DatabaseProperties.BuildInfo
        Try
            int_EspritFileBuildnumber = Utilities.GetEspritFileBuildInfo()
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String560 & " " & int_EspritFileBuildnumber.MajorVersion.ToString, ImportExport.MessageOutputStyle.Information))
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String561 & " " & int_EspritFileBuildnumber.Build.ToString, ImportExport.MessageOutputStyle.Information))
        Catch ex As Exception
            RaiseEvent OnBeginOperation(Me, New ImportExportEventArgs(My.Resources.String562, ImportExport.MessageOutputStyle.CriticalError, ex))
            Me.HasErrors = True
            Return False
        End Try

        ' Both parts must match. For example, a database at major 10 build 500 checked against a
        ' release at major 10 build 512 differs in Build, so the method returns True and the
        ' update runs; 10/512 against 10/512 returns False.
        If int_DBBuildNumber.MajorVersion = int_EspritFileBuildnumber.MajorVersion AndAlso
            int_DBBuildNumber.Build = int_EspritFileBuildnumber.Build Then

            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String563, ImportExport.MessageOutputStyle.Information))
            Return False
        Else
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String564, ImportExport.MessageOutputStyle.Information))
            Return True
        End If

    End Function

    ''' <summary>
    ''' Stamps the database with the release build so the next version check finds the two equal.
    ''' GetEspritFileBuildInfo is called outside the Try, so an exception from it is caught neither
    ''' here nor in SetUpDatabase. Only a failure of SetDBBuildNumber is caught, reported and
    ''' otherwise ignored.
    ''' </summary>
    Private Sub WriteEspritVersionToDB()

        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String565, ImportExport.MessageOutputStyle.Information))

        Dim _DB As New KBMDAL.Database.DatabaseProperties
        Dim int_EspritFileBuildnumber As KBMDAL.Database.DatabaseProperties.BuildInfo = Utilities.GetEspritFileBuildInfo()

        Try
            _DB.SetDBBuildNumber(int_EspritFileBuildnumber)
        Catch ex As Exception
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String566, ImportExport.MessageOutputStyle.CriticalError, ex))
        End Try
    End Sub

    ''' <summary>
    ''' Runs each string in the collection returned by Utilities.GetProcedures for the update script
    ''' against m_Database, so ConnectToCYBERIODatabase must have succeeded first. It returns True
    ''' on success and False when the file is missing, cannot be read into statements, or a
    ''' statement fails.
    ''' </summary>
    Private Function RunUpdateScript() As Boolean

        Dim _UPDATESQLFILE As String = Utilities.DatabaseUpdateScriptFile
        Dim _SQLString As StringCollection = Nothing

        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String567 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String568 & " " & _UPDATESQLFILE, ImportExport.MessageOutputStyle.Information))

        If Not (File.Exists(_UPDATESQLFILE)) Then
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String569 & " " & _UPDATESQLFILE, ImportExport.MessageOutputStyle.CriticalError, New FileNotFoundException))
            Return False
        End If

        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String570 & " " & _UPDATESQLFILE, ImportExport.MessageOutputStyle.Information))

        Try

            _SQLString = Utilities.GetProcedures(_UPDATESQLFILE)

        Catch ex As Exception

            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String571 & " " & _UPDATESQLFILE, ImportExport.MessageOutputStyle.CriticalError, ex))
            Return False

        End Try

        ' Holds the statement being executed, so the Catch below can report which one failed.
        Dim _Temp As String = String.Empty

        Try

            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String572 & " " & _SQLString.Count.ToString & " " & My.Resources.String573, ImportExport.MessageOutputStyle.Information))
            ' Each string in the collection runs as its own statement against CYBERIO, in order.
            ' The loop stops at the first failure, and this method does not roll back
            ' statements that already ran.
            For Each _Proc As String In _SQLString
                _Temp = _Proc
                m_Database.ExecuteNonQuery(_Proc)
            Next

        Catch ex As Exception
            ' The failing statement text is sent as its own message wrapped in an Exception,
            ' followed by a second message with the actual error.
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String574 & " " & _UPDATESQLFILE, ImportExport.MessageOutputStyle.CriticalError, New Exception(_Temp)))
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String575 & " " & _UPDATESQLFILE, ImportExport.MessageOutputStyle.CriticalError, ex))
            Return False
        End Try

        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String576, ImportExport.MessageOutputStyle.Information))


        Return True

    End Function

    ''' <summary>
    ''' Callers can read this after SetUpDatabase. Only this class sets it, and several steps set it
    ''' directly as well as SetUpDatabase.
    ''' </summary>
    Public Property HasErrors() As Boolean
        Get
            Return m_HasErrors
        End Get
        Private Set(ByVal value As Boolean)
            m_HasErrors = value
        End Set
    End Property

    Private ReadOnly Property LocalMachineName() As String
        Get
            Return System.Environment.MachineName
        End Get
    End Property

    ''' <summary>
    ''' Reaches the KBMSS instance through SMO and leaves a Server in m_Server. SQL authentication
    ''' is tried first with a list of passwords, then the same connection is switched to Windows
    ''' authentication. The method returns True only when the final server reports the instance name
    ''' kbmss.
    ''' </summary>
    Private Function ConnectToServer() As Boolean

        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String80 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))

        Try

            ' The target instance comes from the data layer's defaults, not from m_ServerName.
            Dim _SmoServer As String = KBMDAL.IxriRia.CYBERIODefaults.CurrentServer

            ' Still False when the check below is reached, so the SQL-authentication branch runs
            ' on every call.
            Dim bUseIntegratedSecurity As Boolean = False
            '-- First check if we can break in based on KBMSS
            m_Connection = New ServerConnection
            With m_Connection
                .ApplicationName = Application.ProductName
                .ServerInstance = _SmoServer
                ' Statements on this connection time out after 30 seconds.
                .StatementTimeout = 30
                .LoginSecure = True
            End With


            If bUseIntegratedSecurity = False Then

                m_Connection.LoginSecure = False
                m_Connection.Login = KBMDAL.IxriRia.CYBERIODefaults.ServerUsername

                ' An empty configured username falls back to sa.
                If m_Connection.Login = "" Then
                    m_Connection.Login = "sa"
                End If

                ' The configured server password is tried first, then the fixed entries in order.
                Dim _Passwords As String() = {KBMDAL.IxriRia.CYBERIODefaults.ServerPassword, "YOUR_SA_PASSWORD_1", "YOUR_SA_PASSWORD_2", "YOUR_SA_PASSWORD_3"}

                Dim _Password As String
                Dim _Instance As String
                For Each _Password In _Passwords

                    _Instance = ""
                    Try
                        ' Empty entries are skipped, and m_Server then keeps whatever the previous
                        ' attempt built.
                        If _Password <> "" Then
                            m_Connection.Password = _Password
                            Try
                                ' Any exception while building the Server is swallowed, and the
                                ' loop moves on to the next password.
                                m_Server = New Server(m_Connection)
                            Catch ex As Exception
                            End Try
                        End If
                    Catch ex2 As Exception
                    End Try

                    If Not m_Server Is Nothing Then
                        Try
                            ' An exception on this read is swallowed and leaves _Instance empty,
                            ' so the comparison below fails and the next password is tried.
                            _Instance = LCase(m_Server.InstanceName)
                        Catch ex2 As Exception

                        End Try
                        ' The loop stops at the first password whose server reports the instance
                        ' name kbmss in any letter case. If none does, m_Server holds the last
                        ' Server built, or Nothing if none was built.
                        If LCase(_Instance) = "kbmss" Then
                            Exit For
                        End If
                    End If
                Next

                If Not m_Server Is Nothing Then
                    Try
                        ' The same connection object is switched to Windows authentication, and a
                        ' new Server replaces the one found above. A failure here keeps the
                        ' previous Server.
                        m_Connection.LoginSecure = True
                        m_Server = New Server(m_Connection)
                    Catch ex As Exception

                    End Try
                End If
                '-- Get the SMO server object.
                If Not m_Server Is Nothing Then
                    '-- Check to see if there is a valid KBMSS version installed
                    If LCase(m_Server.InstanceName) = "kbmss" Then
                        bUseIntegratedSecurity = True
                    End If
                End If
            End If

            ' The comparisons chain left to right, so this reads as (instance name equals kbmss) =
            ' False, which is True when the names differ. If m_Server is still Nothing, reading
            ' InstanceName throws, and the outer Catch reports the failure and returns False.
            If LCase(m_Server.InstanceName) = LCase("KBMSS") = False Then
                RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String593 & " " & m_ServerName, ImportExport.MessageOutputStyle.CriticalError, New Exception("Could not validate KBMSS instance name")))
                Return False
            End If

            '-- Get the SMO server object.
            If Not (m_Server Is Nothing) Then
                RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String594 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))
                Return True
            Else
                RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String593 & " " & m_ServerName, ImportExport.MessageOutputStyle.CriticalError))
                Return False
            End If

        Catch ex As Exception

            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String593 & " " & m_ServerName, ImportExport.MessageOutputStyle.CriticalError, ex))
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Looks up CYBERIO on m_Server. When it is not there, the method attaches it from the data and
    ''' log files and looks it up again, and it returns True only when m_Database ends up set.
    ''' </summary>
    Private Function ConnectToCYBERIODatabase() As Boolean

        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String595 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))
        Try
            ' Either a Nothing result or an exception leaves m_Database unset and leads to the
            ' attach path.
            m_Database = m_Server.Databases("CYBERIO")
        Catch ex As Exception

        End Try

        If m_Database Is Nothing Then

            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String596 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))

            ' When the attach fails, AttachDB has already reported why, so this returns False
            ' without a further message.
            If AttachDB() Then
                Try
                    m_Database = m_Server.Databases("CYBERIO")
                Catch ex As Exception
                    RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String597 & " " & m_ServerName, ImportExport.MessageOutputStyle.CriticalError, ex))
                End Try
            Else
                Return False
            End If

        End If

        ' Covers the case where the attach reported success but the second lookup still found
        ' nothing.
        If m_Database Is Nothing Then
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String597 & " " & m_ServerName, ImportExport.MessageOutputStyle.CriticalError))
            Return False
        End If

        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String598 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))
        Return True

    End Function

    ''' <summary>
    ''' Attaches CYBERIO from the data-file and log-file paths given by Utilities, with sa as the
    ''' owner. Both files must exist before the attach is tried; a missing file is reported and the
    ''' method returns False.
    ''' </summary>
    Private Function AttachDB() As Boolean
        Dim stcol As StringCollection
        Dim _KBMDATPath As String
        Dim _CYBERIOLdfPath As String

        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String599 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))

        _KBMDATPath = Utilities.CYBERIODataFile
        _CYBERIOLdfPath = Utilities.CYBERIOLogFile

        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String600 & " " & _KBMDATPath, ImportExport.MessageOutputStyle.Information))
        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String601 & " " & _CYBERIOLdfPath, ImportExport.MessageOutputStyle.Information))

        If Not (File.Exists(_KBMDATPath)) Then
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String602 & " " & _KBMDATPath, ImportExport.MessageOutputStyle.CriticalError, New FileNotFoundException))
            Return False
        End If
        If Not (File.Exists(_CYBERIOLdfPath)) Then
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs("Missing log file = " & _CYBERIOLdfPath, ImportExport.MessageOutputStyle.CriticalError, New FileNotFoundException))
            Return False
        End If


        Try
            ' The collection holds the data file followed by the log file.
            stcol = New StringCollection()
            stcol.Add(_KBMDATPath)
            stcol.Add(_CYBERIOLdfPath)
            m_Server.AttachDatabase("CYBERIO", stcol, "sa")

            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String603 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))
            Return True
        Catch ex As Exception

            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String604 & " " & m_ServerName, ImportExport.MessageOutputStyle.CriticalError, ex))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Removes the database user cyberio so that AddCYBERIOUser can create it fresh. It returns
    ''' False only when dropping the owned schema fails; a missing user or a failed user drop still
    ''' returns True, so setup continues.
    ''' </summary>
    Private Function DropCYBERIOUser() As Boolean

        Dim LoginR As Schema
        Dim ll As Schema = Nothing

        Try
            ' SQL Server will not drop a user that still owns a schema, so the first schema
            ' owned by cyberio is dropped before the user. Only one such schema is removed.
            For Each LoginR In m_Database.Schemas
                ' The owner name must equal cyberio exactly. An exception while walking the
                ' schemas is swallowed and leaves nothing to drop.
                If LoginR.Owner.ToString = "cyberio" Then
                    ll = LoginR
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try

        Try
            If Not (ll Is Nothing) Then
                RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String605 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))

                ll.Drop()
                RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String606 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))
            End If
        Catch ex As Exception
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String607 & " " & m_ServerName, ImportExport.MessageOutputStyle.CriticalError, ex))
            Return False
        End Try

        Dim Login As User

        Try
            ' An exception on this lookup is treated as there being no user to drop.
            Login = m_Database.Users("cyberio")

        Catch ex As Exception

            Return True

        End Try

        Try
            If Not (Login Is Nothing) Then
                RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String608 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))

                Login.Drop()

                RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String609 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))
                Return True
            End If
        Catch ex As Exception
            ' A failed drop is reported as critical but still returns True.
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String610 & " " & m_ServerName, ImportExport.MessageOutputStyle.CriticalError, ex))
            Return True
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Backing field for HasErrors.
    ''' </summary>
    Private m_HasErrors As Boolean
    ''' <summary>
    ''' An existing cyberio login is kept and its server roles are added again. Errors from
    ''' AddToRole are ignored, including the case where the login is already a member.
    ''' </summary>
    Private Function AddCYBERIOLogin() As Boolean

        Dim l As Login = Nothing

        Try

            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String611 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))

            ' An exception on this lookup leaves l as Nothing, which leads to creating a new login
            ' below.
            l = m_Server.Logins("cyberio")

        Catch ex As System.Exception
        End Try

        If Not (l Is Nothing) Then
            Try
                With l
                    .AddToRole("sysadmin")
                    .AddToRole("serveradmin")
                    .AddToRole("setupadmin")
                    .AddToRole("securityadmin")
                End With
            Catch ex As Exception
            End Try
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String612 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))
            Return True
        End If

        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String613 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))

        Try
            ' The new SQL login has password expiration and policy checks turned off, uses cyberio
            ' as its default database, and gets the same four server roles as an existing login.
            ' Any failure while creating it or adding roles returns False.
            l = New Login(m_Server, "cyberio")

            With l
                .PasswordExpirationEnabled = False
                .PasswordPolicyEnforced = False
                .LoginType = LoginType.SqlLogin
                .DefaultDatabase = "cyberio"
                .Create("YOUR_CYBERIO_PASSWORD")
                .AddToRole("sysadmin")
                .AddToRole("serveradmin")
                .AddToRole("setupadmin")
                .AddToRole("securityadmin")
            End With

            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String614 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))

            Return True
        Catch ex As Exception
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String615 & " " & m_ServerName, ImportExport.MessageOutputStyle.CriticalError, ex))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Maps the database user cyberio to the server login cyberio. This depends on AddCYBERIOLogin having
    ''' made the login and on DropCYBERIOUser having removed any earlier user, so that Create does
    ''' not collide.
    ''' </summary>
    Private Function AddCYBERIOUser() As Boolean

        Dim l As User = Nothing

        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String616 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))

        Try

            l = New User(m_Database, "cyberio")

            With l
                .Login = "cyberio"
                .Create()
            End With

            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String617 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))

        Catch ex As Exception
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String618 & " " & m_ServerName, ImportExport.MessageOutputStyle.CriticalError, ex))
            Return False
        End Try

        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String619 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))

        ' This block and the two after it each request the same two database roles with their own
        ' messages, and the first exception in any of them returns False.
        Try

            With l
                .AddToRole("db_owner")
                .AddToRole("db_securityadmin")
            End With

            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String620 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))

        Catch ex As Exception
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String621 & " " & m_ServerName, ImportExport.MessageOutputStyle.CriticalError, ex))
            Return False
        End Try

        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String622 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))

        Try

            With l
                .AddToRole("db_owner")
                .AddToRole("db_securityadmin")
            End With

            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String623 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))

        Catch ex As Exception
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String624 & " " & m_ServerName, ImportExport.MessageOutputStyle.CriticalError, ex))
            Return False
        End Try

        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String625 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))

        Try

            With l
                .AddToRole("db_owner")
                .AddToRole("db_securityadmin")
            End With

            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String626 & " " & m_ServerName, ImportExport.MessageOutputStyle.Information))

        Catch ex As Exception
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String627 & " " & m_ServerName, ImportExport.MessageOutputStyle.CriticalError, ex))
            Return False
        End Try

        Return True

    End Function

#End Region

#Region " PRIVATE EVENTS "

    ''' <summary>
    ''' Forwarding keeps the importer as Sender, so listeners can tell its messages apart from this
    ''' class's own.
    ''' </summary>
    Private Sub m_ImportExport_OnBeginOperation(ByVal Sender As Object, ByVal e As ImportExportEventArgs) Handles m_ImportExport.OnBeginOperation

        RaiseEvent OnBeginOperation(Sender, e)

    End Sub

    Private Sub m_ImportExport_OnEndOperation(ByVal Sender As Object, ByVal e As ImportExportEventArgs) Handles m_ImportExport.OnEndOperation

        RaiseEvent OnEndOperation(Sender, e)

    End Sub

    Private Sub m_ImportExport_OutputMessage(ByVal Sender As Object, ByVal e As ImportExportEventArgs) Handles m_ImportExport.OutputMessage

        RaiseEvent OutputMessage(Sender, e)

    End Sub
#End Region

#Region " HELPER CLASSES "

    ''' <summary>
    ''' Makes a second Dispose call do nothing.
    ''' </summary>
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The disposing argument is not consulted; the connection is disconnected on the first
        ' call either way.
        If Not Me.disposedValue Then
            Try
                ' The Try absorbs any exception, including the one raised when ConnectToServer
                ' never assigned m_Connection.
                m_Connection.Disconnect()
            Catch ex As Exception

            End Try


        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Uses SMO WMI on the local machine to find the KBMSS instance's service and make sure it is
    ''' running. It returns True when the service is already running, or when it reaches Running
    ''' within about 30 seconds of being started.
    ''' </summary>
    Private Function StartServer() As Boolean

        Dim Ms As New Management.Smo.Wmi.ManagedComputer(LocalMachineName)
        Dim Svc As Service

        Try
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String577 & " " & LocalMachineName, ImportExport.MessageOutputStyle.Information))

            ' MSSQL$ followed by the instance name is the Windows service name of a named SQL
            ' Server instance.
            Svc = Ms.Services("MSSQL$KBMSS")
            If Svc Is Nothing Then Throw New InvalidOperationException("MSSQL$KBMSS not found")

            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String578 & " " & LocalMachineName, ImportExport.MessageOutputStyle.Information))
        Catch ex As Exception

            m_Error = True
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String579 & " " & LocalMachineName, ImportExport.MessageOutputStyle.CriticalError, ex))
            Return False

        End Try

        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String580 & " " & LocalMachineName, ImportExport.MessageOutputStyle.Information))

        ' A service in any state other than Running, Stopped or StartPending reaches End Function
        ' without a Return and yields False, the Boolean default.
        If Svc.ServiceState = ServiceState.Running Then
            RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String581 & " " & LocalMachineName, ImportExport.MessageOutputStyle.Information))
            Return True
        ElseIf Svc.ServiceState = ServiceState.Stopped Or Svc.ServiceState = ServiceState.StartPending Then
            Try
                RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String581 & " " & LocalMachineName, ImportExport.MessageOutputStyle.Information))

                Svc.Start()
                ' The start time is taken as a time of day, and the loop polls the service state
                ' until 30 seconds have passed.
                Dim ts As System.TimeSpan = Date.Now.TimeOfDay
                Do While (Date.Now.TimeOfDay.Subtract(ts).TotalSeconds < 30)
                    Svc.Refresh()
                    If Svc.ServiceState = ServiceState.Running Then
                        RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String582 & " " & LocalMachineName, ImportExport.MessageOutputStyle.Information))

                        Return True
                    End If
                Loop
                RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String583 & " " & LocalMachineName, ImportExport.MessageOutputStyle.Information))

                ' One last refresh after the wait catches a service that reached Running just as
                ' the loop ended.
                Svc.Refresh()
                If Svc.ServiceState <> ServiceState.Running Then
                    RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String584 & " " & LocalMachineName, ImportExport.MessageOutputStyle.CriticalError))
                    Return False
                End If

                RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String585 & " " & LocalMachineName, ImportExport.MessageOutputStyle.Information))

                Return True
            Catch ex As Exception

                RaiseEvent OutputMessage(Me, New ImportExportEventArgs(My.Resources.String586 & " " & LocalMachineName, ImportExport.MessageOutputStyle.CriticalError, ex))
                Return False
            End Try
        End If

    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put clean up code in Dispose(disposing) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
