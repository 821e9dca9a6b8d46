' Every property here follows one pattern: a shared backing field serves as a process-wide cache,
' the getter fills it from the registry on first use, and the setter updates it only after a
' successful registry write. All four properties share that state across every caller in the
' process, and no call order is required, since a getter loads on demand. The registry path is
' written out in each of the eight calls rather than kept in a constant, so a change of key has to
' be made in each of them. Failures of the Registry helper surface as a new exception with a fixed
' message.
Imports CallaNia.SecurityGUI

Namespace IxriRia
    ''' <summary>
    ''' Holds database connection settings stored under the same Setup key as EspritSetupInfo.
    ''' Getters keep the first non-empty value, or the value last set, in shared fields and then
    ''' return it without reading the registry again.
    ''' </summary>
    Public Class CYBERIODefaults

        ''' <summary>
        ''' An empty string means "not yet loaded". An empty value read from the registry is stored
        ''' back as empty, so it is read again on every get.
        ''' </summary>
        Private Shared m_ServerUsername As String = ""
        Public Shared Property ServerUsername() As String
            Get
                If m_ServerUsername = "" Then
                    Try
                        Dim sData As Object = Registry.GetRegValue(Registry.RootNode.LocalMachine, "SOFTWARE\D.P.Technology\ESPRIT\Setup", "DBUsername", "sa")
                        ' A Nothing result is turned into an empty string, so this field never
                        ' holds Nothing and the next get tries the registry again.
                        If sData Is Nothing Then sData = ""
                        ' sData is an Object, so both this assignment and the return rely on
                        ' implicit conversion to String.
                        CYBERIODefaults.m_ServerUsername = sData
                        Return sData
                    Catch ex As Exception
                        Throw New System.Exception("Error getting server username from registry")
                    End Try
                End If
                Return CYBERIODefaults.m_ServerUsername
            End Get
            Set(ByVal value As String)
                Try
                    ' The registry is written before the field, so if the write throws, the cached
                    ' value stays as it was and the two remain in step.
                    Registry.SetRegValue(Registry.RootNode.LocalMachine, "SOFTWARE\D.P.Technology\ESPRIT\Setup", "DBUsername", value)
                    CYBERIODefaults.m_ServerUsername = value
                Catch ex As Exception
                    Throw New System.Exception("Error setting current DB username in registry")
                End Try
            End Set
        End Property

        Private Shared m_ServerPassword As String = ""
        Public Shared Property ServerPassword() As String
            Get
                If m_ServerPassword = "" Then
                    Try
                        Dim sData As Object = Registry.GetRegValue(Registry.RootNode.LocalMachine, "SOFTWARE\D.P.Technology\ESPRIT\Setup", "DBPassword", "<DB_PASSWORD>")
                        If sData Is Nothing Then sData = ""
                        CYBERIODefaults.m_ServerPassword = sData
                        Return sData
                    Catch ex As Exception
                        Throw New System.Exception("Error getting server password from registry")
                    End Try
                End If
                Return CYBERIODefaults.m_ServerPassword
            End Get
            Set(ByVal value As String)
                Try
                    Registry.SetRegValue(Registry.RootNode.LocalMachine, "SOFTWARE\D.P.Technology\ESPRIT\Setup", "DBPassword", value)
                    CYBERIODefaults.m_ServerPassword = value
                Catch ex As Exception
                    Throw New System.Exception("Error setting current DB password in registry")
                End Try
            End Set
        End Property


        ''' <summary>
        ''' Unlike the username and password getters, the server and database getters store the
        ''' helper's result without replacing Nothing. VB treats Nothing as equal to an empty string
        ''' in the test above, so such a result is likewise read again on the next get.
        ''' </summary>
        Private Shared m_CurrentServer As String = ""
        Public Shared Property CurrentServer() As String
            Get
                If m_CurrentServer = "" Then
                    Try
                        Dim sData As Object = Registry.GetRegValue(Registry.RootNode.LocalMachine, "SOFTWARE\D.P.Technology\ESPRIT\Setup", "DBServer", "(Local)\KBMSS")
                        CYBERIODefaults.m_CurrentServer = sData
                        Return sData
                    Catch ex As Exception
                        Throw New System.Exception("Error getting current server from registry")
                    End Try
                End If
                Return CYBERIODefaults.m_CurrentServer
            End Get
            Set(ByVal value As String)
                Try
                    Registry.SetRegValue(Registry.RootNode.LocalMachine, "SOFTWARE\D.P.Technology\ESPRIT\Setup", "DBServer", value)
                    CYBERIODefaults.m_CurrentServer = value
                Catch ex As Exception
                    Throw New System.Exception("Error setting current server in registry")
                End Try
            End Set
        End Property

        Private Shared m_CurrentDataBase As String = ""
        Public Shared Property CurrentDataBase() As String
            Get
                If m_CurrentDataBase = "" Then
                    Try
                        Dim sData As Object = Registry.GetRegValue(Registry.RootNode.LocalMachine, "SOFTWARE\D.P.Technology\ESPRIT\Setup", "DBDatabase", "CYBERIO")
                        CYBERIODefaults.m_CurrentDataBase = sData
                        Return sData
                    Catch ex As Exception
                        Throw New System.Exception("Error getting current database from registry")
                    End Try
                End If

                Return CYBERIODefaults.m_CurrentDataBase
            End Get
            Set(ByVal value As String)
                Try
                    Registry.SetRegValue(Registry.RootNode.LocalMachine, "SOFTWARE\D.P.Technology\ESPRIT\Setup", "DBDatabase", value)
                    CYBERIODefaults.m_CurrentDataBase = value
                Catch ex As Exception
                    Throw New System.Exception("Error setting current database in registry")
                End Try
            End Set
        End Property
    End Class
End Namespace
