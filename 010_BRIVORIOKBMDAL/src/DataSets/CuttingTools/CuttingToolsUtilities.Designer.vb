Option Strict Off
Option Explicit On

Namespace DataSets.CuttingTools

    Public Class CuttingToolsUtilities
        Public Shared Function GetTechnologyCategory(ByVal TechnologyType As Int32) As Int32
            Dim p(0) As Data.SqlClient.SqlParameter
            p(0) = New Data.SqlClient.SqlParameter("@Id", TechnologyType)
            Dim ob As Object = Nothing

            Try
                ob = Database.DataBaseUtilities.ExecuteSql(BRIVORIO.KBMDAL.SQLProcedures.espCuttingCycle.GetById, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, p)
            Catch ex As Exception
                Throw
            End Try
            If ob Is Nothing Then
                Return -1
            End If

            Dim dt As Data.DataTable = Nothing
            Try
                dt = CType(ob, Data.DataTable)
            Catch ex As Exception

            End Try
            If dt Is Nothing Then
                Return -1
            End If

            Dim dr As Data.DataRow = Nothing
            Try
                dr = dt.Rows(0)
            Catch ex As Exception

            End Try
            If dr Is Nothing Then
                Return -1
            End If

            Dim Value As Int32 = CInt(dr("_TechType"))
            dt.Dispose()
            Return Value
        End Function

    End Class
End Namespace
