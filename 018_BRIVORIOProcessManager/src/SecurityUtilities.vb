' Decides whether the current Windows user may perform a database operation for an application. It
' looks up that user's permission level through the KBMDAL database layer and weighs it against
' the requested operation. GetUsername supplies the login name from the process environment, and
' CheckPermission can show a warning when the answer is no.
Imports BRIVORIO.KBMDAL

Public Class SecurityUtilities
    Public Shared Function GetUsername() As String
        Return System.Environment.UserName
    End Function
    Public Shared Function CheckPermission(ByVal App As Database.SecurityUtilities.DBApplication, ByVal OpType As Database.SecurityUtilities.DBOperation, ByVal bShowMessage As Boolean) As Boolean
        Dim strUserName As String
        Dim userpermission As Database.SecurityUtilities.UserPermission
        Dim bAllowed As Boolean

        strUserName = GetUsername()

        userpermission = Database.SecurityUtilities.GetUserPermission(strUserName, App)

        bAllowed = False

        'if ADMIN then readonly is NOT applied
        If userpermission = Database.SecurityUtilities.UserPermission.All Then
            Return True
        End If

        ' A permission of All has already returned True, so it covers every operation. Insert and
        ' Update need ReadUpdate or ReadUpdateInsertDelete, and any operation not named in this
        ' Select leaves bAllowed False.
        Select Case OpType
            Case Database.SecurityUtilities.DBOperation.Insert, Database.SecurityUtilities.DBOperation.Update
                Select Case userpermission
                    Case Database.SecurityUtilities.UserPermission.ReadUpdate, Database.SecurityUtilities.UserPermission.ReadUpdateInsertDelete
                        bAllowed = True
                    Case Else
                        bAllowed = False

                End Select
            Case Database.SecurityUtilities.DBOperation.Delete
                Select Case userpermission
                    Case Database.SecurityUtilities.UserPermission.ReadUpdateInsertDelete, Database.SecurityUtilities.UserPermission.ReadUpdate, Database.SecurityUtilities.UserPermission.ReadUpdateInsertDelete
                        bAllowed = True
                End Select

        End Select

        If Not bAllowed Then
            If bShowMessage Then Utilities.ShowWarning(My.Resources.InvalidDBPermission)
        End If

        Return bAllowed
    End Function
End Class
