' Builds parameterised SQL text for a permission store with four tables: user grants per
' application, applications, named rights, and one security row holding an admin password and a
' status. No method runs anything or keeps state. Each call assembles a fresh string in its own
' StringBuilder and returns it, and the caller supplies values for the @ names and runs the query.
' The SELECT statements rename columns to underscore-prefixed aliases, so whoever reads the
' results must use those alias names rather than the table column names.
Namespace SQLProcedures
  Friend Class Security

    Friend Shared Function PermissionAdd() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("INSERT INTO tblDatabaseUsers")
      sb.AppendLine("(")
      sb.AppendLine("fldpkId_tblDatabaseUsers,")
      sb.AppendLine("fldFkRights_tblDatabaseUsers,")
      sb.AppendLine("fldApplication_tblDatabaseUsers")
      sb.AppendLine(")")
      sb.AppendLine("VALUES")
      sb.AppendLine("(")
      sb.AppendLine("@UserName,")
      sb.AppendLine("@Permission,")
      sb.AppendLine("@Application")
      sb.AppendLine(")")
      Return sb.ToString
    End Function

    ''' <summary>
    ''' Removes a user's grant for one application only. Grants the same user holds for other
    ''' applications stay, because the filter needs both the user name and the application to match.
    ''' </summary>
    Friend Shared Function PermissionDelete() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("Delete From tblDatabaseUsers")
      sb.AppendLine("Where (fldpkId_tblDatabaseUsers= @UserName and tblDatabaseUsers.fldApplication_tblDatabaseUsers = @Application)")
      Return sb.ToString
    End Function

    ''' <summary>
    ''' Lists every grant, with one row per user and application, sorted by user and then
    ''' application. The inner joins leave out any grant whose application id or right id has no
    ''' matching row in tblApplication or tblDatabaseRights.
    ''' </summary>
    Friend Shared Function PermissionGetAll() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("SELECT     tblDatabaseUsers.fldpkId_tblDatabaseUsers AS _UserName, tblApplication.fldPKId_tblApplication AS _Application,")
      sb.AppendLine("tblDatabaseRights.fldpkId_tblDatabaseRights AS _Permission")
      sb.AppendLine("FROM         tblDatabaseUsers INNER JOIN")
      sb.AppendLine("tblApplication ON tblDatabaseUsers.fldApplication_tblDatabaseUsers = tblApplication.fldPKId_tblApplication INNER JOIN")
      sb.AppendLine("tblDatabaseRights ON tblDatabaseUsers.fldFkRights_tblDatabaseUsers = tblDatabaseRights.fldpkId_tblDatabaseRights")
      sb.AppendLine("ORDER BY _UserName, _Application")

      Return sb.ToString
    End Function

    Friend Shared Function PermissionGetAllByUserName() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("SELECT     tblDatabaseUsers.fldpkId_tblDatabaseUsers AS _UserName, tblApplication.fldPKId_tblApplication AS _ApplicationId,")
      sb.AppendLine("tblDatabaseRights.fldpkId_tblDatabaseRights AS _PermissionId")
      sb.AppendLine("FROM         tblDatabaseUsers INNER JOIN")
      sb.AppendLine("tblApplication ON tblDatabaseUsers.fldApplication_tblDatabaseUsers = tblApplication.fldPKId_tblApplication INNER JOIN")
      sb.AppendLine("tblDatabaseRights ON tblDatabaseUsers.fldFkRights_tblDatabaseUsers = tblDatabaseRights.fldpkId_tblDatabaseRights")
      sb.AppendLine("where (tblDatabaseUsers.fldpkId_tblDatabaseUsers = @UserName)")
      sb.AppendLine("ORDER BY _ApplicationId")
      Return sb.ToString
    End Function

    ''' <summary>
    ''' Reads tblDatabaseUsers alone with no joins, so unlike the joined queries it returns a user's
    ''' grant even when the application or right id has no matching row elsewhere. Results are
    ''' sorted by user name.
    ''' </summary>
    Friend Shared Function PermissionGetAllUsersByApplicatio() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("SELECT     fldpkId_tblDatabaseUsers AS _UserName, fldFkRights_tblDatabaseUsers AS _Permission, fldApplication_tblDatabaseUsers AS _Application")
      sb.AppendLine("FROM         tblDatabaseUsers")
      sb.AppendLine("WHERE     (fldApplication_tblDatabaseUsers = @Application)")
      sb.AppendLine("ORDER BY _UserName")
      Return sb.ToString
    End Function

    ''' <summary>
    ''' Looks up the right one user holds in one application. Because the filter covers both keys,
    ''' an empty result means the user has no usable grant there. Several rows can come back only if
    ''' the table holds several grants for that same pair.
    ''' </summary>
    Friend Shared Function PermissionGetByUserNameApplication() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("SELECT     tblDatabaseUsers.fldpkId_tblDatabaseUsers AS _UserName,  tblDatabaseRights.fldpkId_tblDatabaseRights AS _PermissionId")
      sb.AppendLine("FROM         tblDatabaseUsers INNER JOIN")
      sb.AppendLine("tblApplication ON tblDatabaseUsers.fldApplication_tblDatabaseUsers = tblApplication.fldPKId_tblApplication INNER JOIN")
      sb.AppendLine("tblDatabaseRights ON tblDatabaseUsers.fldFkRights_tblDatabaseUsers = tblDatabaseRights.fldpkId_tblDatabaseRights")
      sb.AppendLine("where (tblDatabaseUsers.fldpkId_tblDatabaseUsers = @UserName and tblApplication.fldPKId_tblApplication = @Application )")
      Return sb.ToString
    End Function

    ''' <summary>
    ''' Uses DISTINCT to collapse a user with grants in several applications into one row, giving a
    ''' sorted list of unique user names.
    ''' </summary>
    Friend Shared Function PermissionGetUsers() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("SELECT DISTINCT fldpkId_tblDatabaseUsers AS _UserName")
      sb.AppendLine("FROM         tblDatabaseUsers")
      sb.AppendLine("ORDER BY _UserName")
      Return sb.ToString
    End Function

    ''' <summary>
    ''' Changes only the right id of an existing grant, picked by user and application. If no grant
    ''' matches, nothing is changed and no error comes from the statement itself, so the caller must
    ''' insert with PermissionAdd instead.
    ''' </summary>
    Friend Shared Function PermissionUpdate() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("UPDATE tblDatabaseUsers")
      sb.AppendLine("SET fldFkRights_tblDatabaseUsers = @Permission")
      sb.AppendLine("Where (fldpkId_tblDatabaseUsers= @UserName and  tblDatabaseUsers.fldApplication_tblDatabaseUsers = @Application)")
      Return sb.ToString
    End Function

    ''' <summary>
    ''' Creates the security row with status 1 and id 1. Id 1 is the row that GetStatus,
    ''' SetAdminPassword and SetStatus all filter on, so those three have nothing to read or change
    ''' until this row exists.
    ''' </summary>
    Friend Shared Function AddAdminPassword() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("INSERT INTO tblSecurity")
      sb.AppendLine("(")
      sb.AppendLine("fldpkAdminPassword_tblSecurity,")
      sb.AppendLine("fldStatus_tblSecurity,")
      sb.AppendLine("fldpkId_tblSecurity")
      sb.AppendLine(")")
      sb.AppendLine("VALUES")
      sb.AppendLine("(")
      sb.AppendLine("@Password,")
      sb.AppendLine("1,")
      sb.AppendLine("1")
      sb.AppendLine(")")
      Return sb.ToString
    End Function

    Friend Shared Function ApplicationAdd() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("INSERT INTO tblApplication")
      sb.AppendLine("(")
      sb.AppendLine("fldpkId_tblApplication,")
      sb.AppendLine("fldName_tblApplication")
      sb.AppendLine(")")
      sb.AppendLine("VALUES")
      sb.AppendLine("(")
      sb.AppendLine("@Id,")
      sb.AppendLine("@Name")
      sb.AppendLine(")")
      Return sb.ToString
    End Function

    ''' <summary>
    ''' Deletes the application row alone. Grants in tblDatabaseUsers that point at this id are not
    ''' touched by this statement.
    ''' </summary>
    Friend Shared Function ApplicationDelete() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("Delete From tblApplication")
      sb.AppendLine("Where (fldPKId_tblApplication= @Id)")
      Return sb.ToString
    End Function

    ''' <summary>
    ''' Returns applications sorted by name, not by id.
    ''' </summary>
    Friend Shared Function ApplicationGetAll() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("SELECT     fldPKId_tblApplication AS _Id, fldName_tblApplication AS _Name")
      sb.AppendLine("FROM         tblApplication")
      sb.AppendLine("order by fldName_tblApplication")
      Return sb.ToString
    End Function

    Friend Shared Function ApplicationgetById() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("SELECT fldPKId_tblApplication AS _Id, fldName_tblApplication AS _Name")
      sb.AppendLine("FROM tblApplication")
      sb.AppendLine("Where fldpkId_tblapplication = @id")
      Return sb.ToString
    End Function

    Friend Shared Function ApplicationUpdate() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("UPDATE tblApplication")
      sb.AppendLine("SET fldName_tblApplication = @Name")
      sb.AppendLine("Where (fldpkId_tblApplication = @Id)")
      Return sb.ToString
    End Function

    Friend Shared Function DatabaseRightsAdd() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("INSERT INTO tblDatabaseRights")
      sb.AppendLine("(")
      sb.AppendLine("fldpkId_tblDatabaseRights,")
      sb.AppendLine("fldName_tblDatabaseRights")
      sb.AppendLine(")")
      sb.AppendLine("VALUES")
      sb.AppendLine("(")
      sb.AppendLine("@Id,")
      sb.AppendLine("@Name")
      sb.AppendLine(")")
      Return sb.ToString
    End Function

    ''' <summary>
    ''' Deletes the right by id only. Grants that use it stay in tblDatabaseUsers, and the joined
    ''' permission queries will no longer return them.
    ''' </summary>
    Friend Shared Function DatabaseRightsDelete() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("Delete From tblDatabaseRights")
      sb.AppendLine("Where (fldPKId_tblDatabaseRights = @Id)")
      Return sb.ToString
    End Function

    ''' <summary>
    ''' Returns rights sorted by name, for example to fill a choice list.
    ''' </summary>
    Friend Shared Function DatabaseRightsGetAll() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("SELECT     fldPKId_tblDatabaseRights AS _Id, fldName_tblDatabaseRights AS _Name")
      sb.AppendLine("FROM         tblDatabaseRights")
      sb.AppendLine("order by fldName_tblDatabaseRights")
      Return sb.ToString
    End Function

    Friend Shared Function DatabaseRightsGetById() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("SELECT     fldPKId_tblDatabaseRights AS _Id, fldName_tblDatabaseRights AS _Name")
      sb.AppendLine("FROM         tblDatabaseRights")
      sb.AppendLine("Where fldpkId_tblDatabaseRights = @id")
      Return sb.ToString
    End Function

    ''' <summary>
    ''' Renames a right. Its id stays the same, so grants that point at it are unaffected.
    ''' </summary>
    Friend Shared Function DatabaseRightsUpdate() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("UPDATE tblDatabaseRights")
      sb.AppendLine("SET fldName_tblDatabaseRights = @Name")
      sb.AppendLine("Where (fldpkId_tblDatabaseRights = @Id)")
      Return sb.ToString
    End Function

    ''' <summary>
    ''' Has no WHERE clause, so it returns the password column from every row in tblSecurity, not
    ''' only the row with id 1.
    ''' </summary>
    Friend Shared Function GetAdminPassword() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("SELECT     fldpkAdminPassword_tblSecurity AS _Password")
      sb.AppendLine("FROM         tblSecurity")
      Return sb.ToString
    End Function

    ''' <summary>
    ''' Reads the status stored in security row 1 and returns an empty result if that row has not
    ''' been created yet.
    ''' </summary>
    Friend Shared Function GetStatus() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("SELECT     fldStatus_tblSecurity as _Status")
      sb.AppendLine("FROM         tblSecurity")
      sb.AppendLine("WHERE     (fldpkId_tblSecurity = 1)")
      Return sb.ToString
    End Function

    Friend Shared Function SetAdminPassword() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("UPDATE    tblSecurity")
      sb.AppendLine("SET                fldpkAdminPassword_tblSecurity = @Password")
      sb.AppendLine("WHERE     (fldpkId_tblSecurity = 1)")
      Return sb.ToString
    End Function

    Friend Shared Function SetStatus() As String
      Dim sb As New System.Text.StringBuilder
      sb.AppendLine("UPDATE    tblSecurity")
      sb.AppendLine("SET                 fldStatus_tblSecurity = @Security")
      sb.AppendLine("WHERE     (fldpkId_tblSecurity = 1)")
      Return sb.ToString
    End Function

  End Class

End Namespace
