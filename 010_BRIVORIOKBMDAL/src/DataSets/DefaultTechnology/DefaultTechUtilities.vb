' Looks up a technology type by running the cutting-cycle query with the given id and reading
' "_TechType" from the first returned row. A failed query, a result that is not a table, or an
' empty table each make the function return -1.
Imports System.Data.SqlClient
Imports BRIVORIO.KBMDAL.Database
Namespace DataSets.DefaultTechnology
Public Class DefaultTechUtilities

    Public Shared Function GetTechnologyCategory(ByVal TechnologyType As Integer) As Integer
        Dim GetTechPar(0) As SqlParameter
        GetTechPar(0) = New SqlParameter("@Id", TechnologyType)
        'budeme volat jez ho k id coz by jsme mel prectit dle tabulky cutting
        'nebo reznou hodnotu a ta se vyhledava v source code
        Dim objData As Object = Nothing
        Try
            ' Exceptions from the query are swallowed, which leaves objData as Nothing.
            objData = DataBaseUtilities.ExecuteSql(SQLProcedures.espCuttingCycle.GetById(), CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, GetTechPar)
        Catch ex As Exception

        End Try

        If objData Is Nothing Then
            Return -1
        End If
        Dim dtData As DataTable = Nothing
        Try
            dtData = CType(objData, DataTable)
        Catch
        End Try
        If dtData Is Nothing Then
            Return -1
        End If


        Dim dtRow As DataRow = Nothing
        Try
            ' On an empty table Item(0) throws, and the catch leaves dtRow as Nothing.
            dtRow = dtData.Rows.Item(0)
        Catch
        End Try
        If dtRow Is Nothing Then
            Return -1
        End If
        ' Only the first row is read, and any further rows are ignored.
        Dim iValue As Integer = CType(dtRow.Item("_TechType"), Integer)
        dtData.Dispose()
        Return iValue
    End Function
End Class
End Namespace
