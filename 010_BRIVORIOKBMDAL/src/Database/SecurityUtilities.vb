Imports System.Environment
Imports <xmlns:cyberioDB="CallaNia.CYBERIO.DataBase">

Namespace Database
    ''' <summary>
    ''' Permission checks per user and application, behind a database-wide security switch; the SQL
    ''' text comes from SQLProcedures.Security and runs through DataBaseUtilities.ExecuteSql.
    ''' </summary>
    Public Class SecurityUtilities

        Enum DBApplication
            CuttingToolKBManager = 5
            DefaultProcessManager = 3
            PartFeatureKBManager = 1
            ProcessKBManager = 4
            SpeedFeedsKBManager = 2
        End Enum

        Enum DBOperation
            Insert = 0
            Update = 1
            Delete = 2
        End Enum

        ''' <summary>
        ''' A stored _PermissionId is cast straight to this enum, so the numbers must match the
        ''' stored ids; GetUserPermission returns SecurityDisabled when the switch is off.
        ''' </summary>
        Enum UserPermission
            [ReadOnly] = 1
            ReadUpdate = 2
            ReadUpdateInsertDelete = 3
            All = 4
            SecurityDisabled = 100
        End Enum

        ''' <summary>
        ''' Any conversion error, such as CStr on a NULL column, is swallowed and leaves the empty
        ''' string.
        ''' </summary>
        Public Shared Function GetAdminPassword() As String
            Dim AdminPassword As String = String.Empty
            Try
                Dim Data As Object
                Data = DataBaseUtilities.ExecuteSql(SQLProcedures.Security.GetAdminPassword, CommandType.Text, DataBaseUtilities.SQLType.ExecuteScaler, Nothing)
                AdminPassword = CStr(Data)
            Catch ex As Exception

            End Try
            Return AdminPassword
        End Function

        Public Shared Sub SetAdminPassword(ByVal Password As String)
            Try
                If GetAdminPassword() Is Nothing Then
                    'create password
                    Try
                        Dim Params(0) As SqlClient.SqlParameter
                        Params(0) = New SqlClient.SqlParameter("@Password", Password)
                        DataBaseUtilities.ExecuteSql(SQLProcedures.Security.AddAdminPassword, CommandType.Text, DataBaseUtilities.SQLType.ExecuteScaler, Params)
                        Return
                    Catch ex As Exception
                    End Try

                    Dim Params2(0) As SqlClient.SqlParameter
                    Params2(0) = New SqlClient.SqlParameter("@Password", Password)
                    DataBaseUtilities.ExecuteSql(SQLProcedures.Security.SetAdminPassword, CommandType.Text, DataBaseUtilities.SQLType.ExecuteScaler, Params2)

                Else
                    Dim Params(0) As SqlClient.SqlParameter
                    Params(0) = New SqlClient.SqlParameter("@Password", Password)
                    DataBaseUtilities.ExecuteSql(SQLProcedures.Security.SetAdminPassword, CommandType.Text, DataBaseUtilities.SQLType.ExecuteScaler, Params)

                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' An exception, for example CBool on a NULL column, reads as enabled. A failed read
        ''' returns Nothing from ExecuteSql, and CBool(Nothing) is False, so that case reads as
        ''' disabled.
        ''' </summary>
        Public Shared Function GetSecurityStatus() As Boolean
            Dim SecurityStatus As Boolean = False
            Try
                Dim Data As Object
                Data = DataBaseUtilities.ExecuteSql(SQLProcedures.Security.GetStatus, CommandType.Text, DataBaseUtilities.SQLType.ExecuteScaler, Nothing)
                SecurityStatus = CBool(Data)
            Catch ex As Exception
                Return True
            End Try
            Return SecurityStatus
        End Function

        Public Shared Sub SetSecurityStatus(ByVal bEnabled As Boolean)
            Try
                Dim Params(0) As SqlClient.SqlParameter
                Params(0) = New SqlClient.SqlParameter("@Security", bEnabled)
                DataBaseUtilities.ExecuteSql(SQLProcedures.Security.SetStatus, CommandType.Text, DataBaseUtilities.SQLType.ExecuteScaler, Params)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Answers SecurityDisabled when the switch is off, otherwise the first row's _PermissionId
        ''' cast to the enum, and ReadOnly when the query fails or returns no rows; for example, a
        ''' row holding 2 gives ReadUpdate.
        ''' </summary>
        Public Shared Function GetUserPermission(ByVal UserName As String, ByVal App As DBApplication) As UserPermission

            If GetSecurityStatus() = False Then Return UserPermission.SecurityDisabled

            Dim Permission As UserPermission = UserPermission.ReadOnly

            Dim Data As Object
            Dim Table As DataTable

            Try
                Dim Params(1) As SqlClient.SqlParameter
                Params(0) = New SqlClient.SqlParameter("@UserName", UserName)
                Params(1) = New SqlClient.SqlParameter("@Application", CInt(App))
                Data = DataBaseUtilities.ExecuteSql(SQLProcedures.Security.PermissionGetByUserNameApplication, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Params)
                Table = CType(Data, DataTable)
            Catch ex As Exception
                Return UserPermission.ReadOnly
            End Try

            ' An empty table makes Rows(0) throw; the Catch leaves -1, which keeps ReadOnly.
            If Not Table Is Nothing Then
                Dim PermissionId As Integer = -1
                Try
                    PermissionId = CInt(Table.Rows(0).Item("_PermissionId"))
                Catch ex As Exception

                End Try
                If PermissionId <> -1 Then
                    ' Any integer is accepted: a stored 7 becomes an unnamed value that
                    ' CheckPermission refuses for every operation and GetUserPermissionString
                    ' reports as unknown.
                    Permission = CType(PermissionId, UserPermission)
                End If
            End If

            Return Permission

        End Function

        ''' <summary>
        ''' Display text; the backslashes are literal characters, since Visual Basic strings have no
        ''' escapes.
        ''' </summary>
        Public Shared Function GetUserPermissionString(ByVal Permission As UserPermission) As String
            Select Case Permission
                Case UserPermission.All
                    Return "Security Permission: All"
                Case UserPermission.ReadOnly
                    Return "Security Permission: Read only"
                Case UserPermission.ReadUpdate
                    Return "Security Permission: Read\Update"
                Case UserPermission.ReadUpdateInsertDelete
                    Return "Security Permission: Read\Update\Insert\Delete"
                Case UserPermission.SecurityDisabled
                    Return "Security Permission: Security Disabled"
                Case Else
                    Return "Security Permission: unknown"
            End Select
        End Function

        ''' <summary>
        ''' Environment.UserName, the name of the user the process runs as.
        ''' </summary>
        Public Shared Function GetUsername() As String
            Return UserName
        End Function

        ''' <summary>
        ''' Insert and Delete need ReadUpdateInsertDelete or All, Update also accepts ReadUpdate,
        ''' and ReadOnly is refused all three. SecurityDisabled returns True before the table and
        ''' without any message; a refusal shows the warning box only when bShowMessage is True.
        ''' Each call reads the switch and the permission from the database.
        ''' </summary>
        Public Shared Function CheckPermission(ByVal UserName As String, ByVal App As DBApplication, ByVal OpType As DBOperation, ByVal bShowMessage As Boolean) As Boolean
            Dim Permission As UserPermission = GetUserPermission(UserName, App)
            Dim bAllowed As Boolean = False

            If Permission = UserPermission.SecurityDisabled Then Return True

            Select Case OpType
                Case DBOperation.Insert

                    Select Case Permission
                        Case UserPermission.ReadUpdateInsertDelete
                            bAllowed = True
                        Case UserPermission.All
                            bAllowed = True
                        Case Else
                            bAllowed = False
                    End Select

                Case DBOperation.Delete

                    Select Case Permission
                        Case UserPermission.ReadUpdateInsertDelete
                            bAllowed = True
                        Case UserPermission.All
                            bAllowed = True
                        Case Else
                            bAllowed = False
                    End Select

                ' There is no Case Else here: a permission not listed keeps the initial False.
                Case DBOperation.Update

                    Select Case Permission
                        Case UserPermission.ReadUpdate
                            bAllowed = True
                        Case UserPermission.ReadUpdateInsertDelete
                            bAllowed = True
                        Case UserPermission.All
                            bAllowed = True
                    End Select

            End Select

            If bAllowed = False Then
                If bShowMessage = True Then
                    System.Windows.Forms.MessageBox.Show(My.Resources.String71, "ESPRIT Knowledgebase", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                End If
            End If

            Return bAllowed

        End Function

        ''' <summary>
        ''' Checks the process user and always shows the refusal message.
        ''' </summary>
        Public Shared Function CheckPermission(ByVal App As DBApplication, ByVal Op As DBOperation) As Boolean
            Dim User As String = GetUsername()
            Dim Permission As UserPermission = GetUserPermission(User, App)
            Return CheckPermission(GetUsername(), App, Op, True)
        End Function

        ''' <summary>
        ''' Same as the overload above, with the message left to the caller.
        ''' </summary>
        Public Shared Function CheckPermission(ByVal App As DBApplication, ByVal Op As DBOperation, ByVal bShowMessage As Boolean) As Boolean
            Dim User As String = GetUsername()
            Dim Permission As UserPermission = GetUserPermission(User, App)
            Return CheckPermission(GetUsername(), App, Op, bShowMessage)
        End Function

    End Class
End Namespace
