Namespace Database
    Public Class DatabaseProperties
        Structure BuildInfo
            Public MajorVersion As Integer
            Public Build As Integer
        End Structure

        ''' <summary>
        ''' Two scalar reads, one per column, each taking the first row. A failed read comes back as
        ''' Nothing, which CInt turns into 0, so an unreachable database gives version 0 build 0; a
        ''' NULL column makes CInt throw, and that exception is rethrown.
        ''' </summary>
        Public Function GetDBBuildNumber() As BuildInfo

            Try

                Dim BuildInfo As New BuildInfo
                Dim Data As Object
                Data = DataBaseUtilities.ExecuteSql("SELECT fldbuild_tblDatabaseProperties FROM tblDatabaseProperties", CommandType.Text, DataBaseUtilities.SQLType.ExecuteScaler, Nothing)
                BuildInfo.Build = CInt(Data)
                Data = DataBaseUtilities.ExecuteSql("SELECT fldVersion_tblDatabaseProperties FROM tblDatabaseProperties", CommandType.Text, DataBaseUtilities.SQLType.ExecuteScaler, Nothing)
                BuildInfo.MajorVersion = CInt(Data)

                Return BuildInfo

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' One UPDATE with no WHERE, so every row gets the pair. It runs as a scalar call, so it is
        ''' outside the TransactionScope and a failure comes back as Nothing instead of an
        ''' exception.
        ''' </summary>
        Public Sub SetDBBuildNumber(ByVal DBInfo As BuildInfo)
            Dim CommandText As String
            CommandText = "UPDATE  tblDatabaseProperties" & vbNewLine & _
                            "SET fldVersion_tblDatabaseProperties = " & CStr(DBInfo.MajorVersion) & " , fldBuild_tblDatabaseProperties = " & CStr(DBInfo.Build)
            DataBaseUtilities.ExecuteSql(CommandText, CommandType.Text, DataBaseUtilities.SQLType.ExecuteScaler, Nothing)

        End Sub

End Class
End Namespace
