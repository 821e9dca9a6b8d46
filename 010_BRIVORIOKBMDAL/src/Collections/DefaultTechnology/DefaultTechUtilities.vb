Namespace Collections.DefaultTechnology

''' <summary>
''' An utility class used to perform various corrections on the <see cref="ESPRIT.KBMDAL.TechnologyUtilities.TechnologyParameters">Technology Parameters</see> Collection within the Technology Database.
''' </summary>
Public Class DefaultTechUtilities

    ''' <summary>
    ''' The Technology parameters-table contains two-parted (have a comma) FEED, RPM & STOMIN values for imperial technologies.
    ''' The correct format is one-parted (use a period "." instead of comma), allmost all metric technologies has one part and often
    ''' imperial technologies fed'parts from metric, so it's ofthen implemented as a fix in the database. This procedure should
    ''' fix that problem.
    ''' </summary>
    ''' <remarks>This procedure was added as required by changes in the data</remarks>
    Public Shared Sub FixCommas()
        ' Runs one database-wide statement with no parameters, the same comma-to-period rule that
        ' SaveTechnology applies on write. Errors are ignored, so the caller cannot tell whether
        ' any rows were changed.
        Try
            'fix comma changes to x.xxx (searching for a comma)
            Database.DataBaseUtilities.ExecuteSql(SQLProcedures.DefaultTechStepParameter.FixComma, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, Nothing)
        Catch ex As Exception

        End Try
    End Sub

End Class

End Namespace
