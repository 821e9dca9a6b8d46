Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions
Imports BRIVORIO.KBMDAL

''' <summary>
''' The knowledge base that the tests of the parts on 010 share: the SQL Server stand-in that
''' .ci/test starts (its port in KB_SQL_PORT) holds database CYBERIO, made once per test run from
''' 012's schema script and the constants of 012's data file, and 010 is pointed at it through the registry value it reads
''' (CYBERIODefaults.CurrentServer). Call Ensure first in each test class that reaches the database.
''' </summary>
Friend Module KnowledgeBase
    Private ReadOnly m_Lock As New Object
    Private m_Server As String

    ''' <summary>The server name 010 connects to: 127.0.0.1 and the stand-in's port.</summary>
    ReadOnly Property Server As String
        Get
            Ensure()
            Return m_Server
        End Get
    End Property

    Sub Ensure()
        SyncLock m_Lock
            If m_Server IsNot Nothing Then Return
            Dim port As String = Environment.GetEnvironmentVariable("KB_SQL_PORT")
            If String.IsNullOrEmpty(port) Then
                Throw New InvalidOperationException("KB_SQL_PORT is not set: run the tests through .ci/test, which starts the SQL Server stand-in.")
            End If
            Dim name As String = "127.0.0.1," & port
            Using master As New SqlConnection(ConnectionString(name, "master"))
                master.Open()
                Try
                    Execute(master, "CREATE DATABASE CYBERIO")
                Catch ex As SqlException When ex.Message.Contains("already exists")
                End Try
            End Using
            ' 012's setup runs the script in parts split at its GO lines; every part may run again.
            Dim script As String = File.ReadAllText(SchemaScript())
            Using kb As New SqlConnection(ConnectionString(name, "CYBERIO"))
                kb.Open()
                For Each part As String In Regex.Split(script, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                    If part.Trim() <> "" Then Execute(kb, part)
                Next
            End Using
            IxriRia.CYBERIODefaults.CurrentServer = name
            IxriRia.CYBERIODefaults.CurrentDataBase = "CYBERIO"
            ' The first connection keeps the names for the rest of the run, whatever later tests do
            ' to the registry.
            If Not Database.DataConnection.IsValidConnection() Then
                Throw New InvalidOperationException("010 cannot connect to the knowledge base on " & name & ".")
            End If
            ' Then, as the setup does after the script, the constants of the data file it imports
            ' (the host's cutting cycles).
            Using import As New DataSets.ImportExport.Import() With {.ProcessConstantsData = True}
                import.ImportData(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CYBERIOData", "CYBERIOUpdate", "Data", "CYBERIO.cyberio_bak"), True)
            End Using
            m_Server = name
        End SyncLock
    End Sub

    ''' <summary>Runs SQL on the knowledge base, outside 010, and returns the rows it selects.</summary>
    Function Query(ByVal sql As String, ByVal ParamArray parameters() As SqlParameter) As DataTable
        Ensure()
        Using kb As New SqlConnection(ConnectionString(m_Server, "CYBERIO"))
            kb.Open()
            Using command As New SqlCommand(sql, kb)
                command.Parameters.AddRange(parameters)
                Dim table As New DataTable()
                table.Load(command.ExecuteReader())
                Return table
            End Using
        End Using
    End Function

    Private Function ConnectionString(ByVal name As String, ByVal database As String) As String
        Return "server=" & name & ";database=" & database & ";user id=cyberio;password=test;Encrypt=false"
    End Function

    Private Sub Execute(ByVal connection As SqlConnection, ByVal sql As String)
        Using command As New SqlCommand(sql, connection)
            command.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>012's schema script, found from the test assembly's folder (bin/) or the working folder.</summary>
    Private Function SchemaScript() As String
        Dim relative As String = Path.Combine("012_BRIVORIOCYBERIOManagerUI", "src", "CYBERIOData", "CYBERIOUpdate", "Scripts", "Upgrade.sql")
        For Each start As String In New String() {AppDomain.CurrentDomain.BaseDirectory, Directory.GetCurrentDirectory()}
            Dim folder As New DirectoryInfo(start)
            While folder IsNot Nothing
                If File.Exists(Path.Combine(folder.FullName, relative)) Then Return Path.Combine(folder.FullName, relative)
                folder = folder.Parent
            End While
        Next
        Throw New FileNotFoundException("012's schema script was not found.", relative)
    End Function
End Module
