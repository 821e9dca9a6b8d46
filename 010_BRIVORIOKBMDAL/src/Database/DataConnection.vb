Namespace Database
    ''' <summary>
    ''' Shared connection helpers: the SQL mode and CE file live in a settings object that is saved
    ''' on every set, and SQL Server connections are built from a fixed option string plus the
    ''' current server and database.
    ''' </summary>
    Public Class DataConnection

        'Requires System.Data and System.Data.SqlClient
        Private Shared dbsettings As New KBMDAL.CYBERIOSettings.DataBase

        Public Enum SQLMode
            SQLUnknown = -1
            SQLServer = 0
            SQLCompactEdition = 1
        End Enum

        Private Shared m_ConnectionMode As SQLMode = SQLMode.SQLUnknown
        ''' <summary>
        ''' Read from the settings object on every get, so a value set here reaches ExecuteSql and
        ''' IsValidConnection on their next call; the setter persists it at once with Save.
        ''' </summary>
        Public Shared Property ConnectionMode() As SQLMode
            Get
                Return CType(dbsettings.SQLMode, SQLMode)
            End Get
            Set(ByVal Value As SQLMode)
                dbsettings.SQLMode = Value
                dbsettings.Save()
            End Set
        End Property

        ''' <summary>
        ''' Probes by opening and closing a fresh connection. It returns True only in SQLServer mode
        ''' when Open succeeds; any exception, including the one SQLConnection rethrows after
        ''' logging, gives False.
        ''' </summary>
        Public Shared Function IsValidConnection() As Boolean
            Dim ReturnValue As Boolean = False
            Dim oSQLConnection As SqlClient.SqlConnection
            Select Case ConnectionMode
                Case SQLMode.SQLServer
                    oSQLConnection = Nothing
                    Try
                        oSQLConnection = SQLConnection()
                        oSQLConnection.Open()
                        oSQLConnection.Close()
                    Catch ex As Exception
                        oSQLConnection = Nothing
                    End Try
                    ' Success is read from the variable: the Catch clears it, so a failed open
                    ' leaves Nothing here.
                    ReturnValue = Not (oSQLConnection Is Nothing)
                    If Not (oSQLConnection Is Nothing) Then
                        oSQLConnection.Close()
                        oSQLConnection.Dispose()
                        oSQLConnection = Nothing
                    End If
                Case SQLMode.SQLCompactEdition

            End Select

            Return ReturnValue

        End Function

        ''' <summary>
        ''' CE file path kept in the same settings object and saved on every set.
        ''' </summary>
        Public Shared Property SQLCEFile() As String
            Get
                Return dbsettings.SQLCeFile
            End Get
            Set(ByVal value As String)
                dbsettings.SQLCeFile = value
                dbsettings.Save()
            End Set
        End Property

        ''' <summary>
        ''' Tests a server and database the caller names, with the same fixed options as
        ''' SQLConnection but without touching its cached string; a bad option string, a failed open
        ''' or a mode other than SQLServer ends in False.
        ''' </summary>
        Public Shared Function IsValidConnection(ByVal Server As String, ByVal Database As String) As Boolean

            Dim oBuilder As System.Text.StringBuilder = New System.Text.StringBuilder
            Dim oSQLConnection As SqlClient.SqlConnection

            oBuilder = New System.Text.StringBuilder

            oBuilder.Append("Persist Security Info=False;")
            oBuilder.Append("Integrated Security = false;")
            oBuilder.Append("Connection Timeout = 30;")
            oBuilder.Append("Connection Lifetime = 0;")
            oBuilder.Append("Enlist = true;")
            oBuilder.Append("Max Pool Size = 100;")
            oBuilder.Append("Min Pool Size = 0;")
            oBuilder.Append("Packet Size = 8192;")
            oBuilder.Append("Pooling = true;")
            oBuilder.Append("database = " & Database & ";")
            oBuilder.Append("user id = cyberio;")
            oBuilder.Append("password = YOUR_PASSWORD;")
            oBuilder.Append("Encrypt = false;")
            oBuilder.Append("server = " & Server & ";")

            oSQLConnection = New System.Data.SqlClient.SqlConnection

            Try
                ' Assigning the string only parses the keys; nothing reaches the network until
                ' Open below.
                oSQLConnection.ConnectionString = oBuilder.ToString
            Catch ex As SqlClient.SqlException
                oSQLConnection = Nothing
                oSQLConnection.Dispose()
                oSQLConnection = Nothing
                Return (False)
            Catch ex As Exception
                oSQLConnection.Dispose()
                oSQLConnection = Nothing
                Return (False)
            End Try

            Select Case ConnectionMode
                Case SQLMode.SQLServer
                    Try

                        If Not (oSQLConnection Is Nothing) Then
                            oSQLConnection.Open()
                            oSQLConnection.Close()
                            oSQLConnection.Dispose()
                            Return (True)
                        Else
                            Return (False)
                        End If
                    Catch ex As Exception
                        ' After a failed open, control leaves the Select and the function ends
                        ' with the default False.
                        oSQLConnection = Nothing
                    End Try

                Case SQLMode.SQLCompactEdition
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' Returns a new, unopened connection on each call, and the caller opens and closes it. The
        ''' string is built once per process from the current defaults and kept in Static locals;
        ''' failures while assigning it are logged to the event log and rethrown.
        ''' </summary>
        Public Shared Function SQLConnection() As SqlClient.SqlConnection
            Dim oSQLConnection As SqlClient.SqlConnection
            ' Static locals keep their values across calls; a name is looked up again only while
            ' it is still empty.
            Static DatabaseName As String = String.Empty
            Static ServerName As String = String.Empty
            Static ConnectionBuilder As System.Text.StringBuilder

            If DatabaseName = String.Empty Then DatabaseName = IxriRia.CYBERIODefaults.CurrentDataBase
            If ServerName = String.Empty Then ServerName = IxriRia.CYBERIODefaults.CurrentServer

            ' Built on the first call with whatever names were read then; a name that was empty on
            ' that call stays empty in the string even if a later lookup fills it.
            If ConnectionBuilder Is Nothing Then
                ConnectionBuilder = New System.Text.StringBuilder
                ConnectionBuilder.Append("Persist Security Info=False;")
                ConnectionBuilder.Append("Integrated Security = false;")
                ConnectionBuilder.Append("Connection Timeout = 30;")
                ConnectionBuilder.Append("Connection Lifetime = 0;")
                ConnectionBuilder.Append("Enlist = true;")
                ConnectionBuilder.Append("Max Pool Size = 100;")
                ConnectionBuilder.Append("Min Pool Size = 0;")
                ConnectionBuilder.Append("Packet Size = 8192;")
                ConnectionBuilder.Append("Pooling = true;")
                ConnectionBuilder.Append("database = " & DatabaseName & ";")
                ConnectionBuilder.Append("user id = cyberio;")
                ConnectionBuilder.Append("password = YOUR_PASSWORD;")
                ConnectionBuilder.Append("Encrypt = false;")
                ConnectionBuilder.Append("server = " & ServerName & ";")
            End If

            oSQLConnection = New System.Data.SqlClient.SqlConnection

            Try
                oSQLConnection.ConnectionString = ConnectionBuilder.ToString
            Catch ex As SqlClient.SqlException
                Dim ErrorStr As String = "Failed to connect to CYBERIO Database." & vbNewLine & _
                                            vbNewLine & _
                                            ex.ToString & vbNewLine & _
                                            vbNewLine & _
                                            ConnectionBuilder.ToString
                oSQLConnection = Nothing
                oSQLConnection.Dispose()
                oSQLConnection = Nothing
                IxriRia.EventLog.WriteError(ex.Source, ex.Message)
                Throw ex
            Catch ex As Exception
                Dim ErrorStr As String = Globals.Strings("String21") & vbNewLine & _
                                        vbNewLine & _
                                        ex.ToString & vbNewLine & _
                                        vbNewLine & _
                                        ConnectionBuilder.ToString
                oSQLConnection.Dispose()
                oSQLConnection = Nothing
                IxriRia.EventLog.WriteError(ex.Source, ex.Message)
                Throw ex
            End Try

            ' The connection is still closed here; ExecuteStandardSql opens it when it finds it
            ' closed.
            Return oSQLConnection

        End Function

    End Class
End Namespace
