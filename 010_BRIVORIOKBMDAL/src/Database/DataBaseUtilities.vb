Imports System.Data
Imports System
Imports System.IO
Imports System.Data.SqlClient
Imports System.Environment
Imports CallaNia.SecurityGUI

Namespace Database
    ''' <summary>
    ''' Shared helpers: SQL execution routed by connection mode, DataSet save and load to files, and
    ''' Double comparisons that treat values within Tolerance as equal.
    ''' </summary>
    Public Class DataBaseUtilities

        ''' <summary>
        ''' Absolute margin used by IsEqual and so by every comparison below: 1.000004 and 1.000001
        ''' differ by 0.000003 and count as equal, whatever their magnitude.
        ''' </summary>
        Public Const Tolerance As Double = 0.00001

        ''' <summary>
        ''' Chooses the ADO.NET call in ExecuteStandardSql and so the result: the first column of
        ''' the first row, the affected row count, or a filled DataTable.
        ''' </summary>
        Enum SQLType
            ExecuteScaler = 1
            ExecuteNonQuery = 2
            ExecuteQuery = 3
        End Enum

        ''' <summary>
        ''' ConnectionMode is read from settings on each call; a mode outside the two cases, such as
        ''' SQLUnknown, leaves the Select and the function returns Nothing.
        ''' </summary>
        Public Shared Function ExecuteSql(ByVal CommandText As String, ByVal CommandType As System.Data.CommandType, ByVal ExecutionType As SQLType, Optional ByVal Parameters As SqlParameter() = Nothing) As Object
            Select Case DataConnection.ConnectionMode
                Case DataConnection.SQLMode.SQLServer
                    Return ExecuteStandardSql(CommandText, CommandType, ExecutionType, Parameters)
                Case DataConnection.SQLMode.SQLCompactEdition
                    Return ExecuteCESql(CommandText, CommandType, ExecutionType, Parameters)
            End Select
        End Function

        Public Shared Function ExecuteCESql(ByVal CommandText As String, ByVal CommandType As System.Data.CommandType, ByVal ExecutionType As SQLType, ByVal Parameters As SqlParameter()) As Object

        End Function

        ''' <summary>
        ''' Probes the server with IsValidConnection, then runs the command on a new connection from
        ''' DataConnection.SQLConnection and closes it afterwards; it answers Nothing when the probe
        ''' fails, so an unreachable server looks like an empty read.
        ''' </summary>
        Public Shared Function ExecuteStandardSql(ByVal CommandText As String, ByVal CommandType As System.Data.CommandType, ByVal ExecutionType As SQLType, ByVal Parameters As SqlParameter()) As Object

            Dim ThisCommand As SqlCommand
            Dim ThisDataObject As SqlParameter

            If Not DataConnection.IsValidConnection Then Return Nothing

            Dim oDataConnection As New DataConnection
            Dim oSQLConnection As SqlConnection = DataConnection.SQLConnection

            ' The connection from SQLConnection comes back unopened, so this open is what lets the
            ' command run; pooling is on in its string, so a physical connection may be reused.
            If oSQLConnection.State = ConnectionState.Closed Then oSQLConnection.Open()

            ThisCommand = New SqlCommand

            Dim ReturnObject As Object = Nothing
            Try
                With ThisCommand

                    .Connection = oSQLConnection
                    .CommandType = CommandType
                    .CommandText = CommandText

                    ' Parameters are attached only for StoredProcedure and Text, and with
                    ' TableDirect the array is ignored; the caller's SqlParameter objects
                    ' themselves are added, not copies.
                    If CommandType = Data.CommandType.StoredProcedure Or CommandType = Data.CommandType.Text Then
                        If Not Parameters Is Nothing Then
                            For Each ThisDataObject In Parameters
                                .Parameters.Add(ThisDataObject)
                            Next
                        End If
                    End If

                    Select Case ExecutionType
                        Case SQLType.ExecuteScaler
                            ReturnObject = ThisCommand.ExecuteScalar()
                        Case SQLType.ExecuteNonQuery
                            ' Only the non-query path runs inside a TransactionScope; scalar and
                            ' query calls run without one.
                            Using commandScope As New Transactions.TransactionScope()
                                ReturnObject = ThisCommand.ExecuteNonQuery()
                                ' The Complete method commits the transaction. If an exception has been thrown,
                                ' Complete is Not called And the transaction Is rolled back.
                                commandScope.Complete()
                            End Using
                        Case SQLType.ExecuteQuery
                            Dim oDataReader As SqlDataReader = Nothing
                            Dim oDataTable As DataTable = New DataTable()
                            ' Fill runs the command on the already open connection; a query with
                            ' no rows still returns an empty DataTable, so Nothing means the read
                            ' failed.
                            Dim oDataAdapter As New SqlDataAdapter
                            oDataAdapter.SelectCommand = ThisCommand
                            oDataAdapter.Fill(oDataTable)
                            oDataAdapter.Dispose()
                            ReturnObject = oDataTable
                    End Select

                End With

            Catch ExecException As Exception
                ' A failed query or scalar answers Nothing, which its callers read as no row; a failed
                ' write reaches the caller, so a save stops and keeps what it did not write.
                If ExecutionType = SQLType.ExecuteNonQuery Then Throw
            Finally
                'clean up
                Try
                    ' Cleanup errors are swallowed so they never replace the result or the
                    ' rethrown write error.
                    ThisCommand.Connection.Close()
                    ThisCommand.Dispose()
                Catch ex As Exception
                End Try

            End Try

            Try
                ' Closing a connection that is already closed does nothing, so this second close
                ' causes no error after the one in Finally.
                oSQLConnection.Close()
            Catch ex As Exception

            End Try

            Return ReturnObject

        End Function

        ''' <summary>
        ''' Writes XML with the schema embedded, not binary: RemotingFormat affects only binary
        ''' serialization of the DataSet. FileMode.Create replaces an existing file.
        ''' </summary>
        Public Shared Sub SaveDatasettoBinary(ByVal Filename As String, ByVal oDataSet As DataSet)
            oDataSet.RemotingFormat = System.Data.SerializationFormat.Binary
            Using FileStream As New FileStream(Filename, FileMode.Create)
                oDataSet.WriteXml(FileStream, XmlWriteMode.WriteSchema)
                FileStream.Close()
            End Using
        End Sub

        ''' <summary>
        ''' Reads a file written by SaveDatasettoBinary back into a DataSet with its schema. It
        ''' returns Nothing without opening the file when the database probe fails; a missing file
        ''' raises FileNotFoundException, and read errors close the stream before being rethrown.
        ''' </summary>
        Public Shared Function LoadDatasetFromBinary(ByVal Filename As String) As DataSet

            If Not DataConnection.IsValidConnection Then Return Nothing

            Dim ThisDataSet As New DataSet

            If File.Exists(Filename) = False Then
                Throw (New System.IO.FileNotFoundException)
            Else
                Dim fs As System.IO.Stream = Nothing
                Dim oObject As Object = Nothing
                ThisDataSet.RemotingFormat = System.Data.SerializationFormat.Binary
                'load from file
                Try
                    fs = New FileStream(Filename, FileMode.OpenOrCreate, FileAccess.Read, FileShare.Read)
                    Dim LoadedDataSet As New DataSet
                    LoadedDataSet.ReadXml(fs, XmlReadMode.ReadSchema)
                    oObject = LoadedDataSet

                    If Not fs Is Nothing Then fs.Close()

                    Try
                        ThisDataSet = CType(oObject, DataSet)
                    Catch ex As Exception

                    End Try

                    If Not ThisDataSet Is Nothing Then
                        Return ThisDataSet
                    Else
                        Return Nothing
                    End If

                Catch ex As Exception
                    If Not fs Is Nothing Then fs.Close()
                    Throw (ex)
                End Try

            End If

        End Function

        ''' <summary>
        ''' Value of the TEMP environment variable, or Nothing when the variable is not set.
        ''' </summary>
        Public Shared Function GetTempFolder() As String
            Return GetEnvironmentVariable("TEMP")
        End Function

        ''' <summary>
        ''' Values within Tolerance count as equal, so 0.999995 against 1 (difference 0.000005)
        ''' gives True although N1 is smaller; IsLessEqual mirrors this.
        ''' </summary>
        Public Shared Function IsGreaterEqual(ByVal N1 As Double, ByVal N2 As Double) As Boolean
            If IsEqual(N1, N2) Or IsGreater(N1, N2) Then
                IsGreaterEqual = True
            Else
                IsGreaterEqual = False
            End If
        End Function

        Public Shared Function IsLessEqual(ByVal N1 As Double, ByVal N2 As Double) As Boolean
            If IsEqual(N1, N2) Or IsLess(N1, N2) Then
                IsLessEqual = True
            Else
                IsLessEqual = False
            End If
        End Function

        ''' <summary>
        ''' The test is strict less-than, so a difference of exactly Tolerance is not equal; a NaN
        ''' argument makes this, IsGreater and IsLess all False.
        ''' </summary>
        Public Shared Function IsEqual(ByVal N1 As Double, ByVal N2 As Double) As Boolean
            If Math.Abs(N1 - N2) < Tolerance Then
                IsEqual = True
            Else
                IsEqual = False
            End If
        End Function

        ''' <summary>
        ''' Equality is tested first, so 1.000005 against 1 is not greater; for finite numbers
        ''' exactly one of IsEqual, IsGreater and IsLess is True.
        ''' </summary>
        Public Shared Function IsGreater(ByVal N1 As Double, ByVal N2 As Double) As Boolean
            If IsEqual(N1, N2) Then
                IsGreater = False
            ElseIf N1 > N2 Then
                IsGreater = True
            Else
                IsGreater = False
            End If
        End Function

        Public Shared Function IsLess(ByVal N1 As Double, ByVal N2 As Double) As Boolean
            If IsEqual(N1, N2) Then
                IsLess = False
            ElseIf N1 < N2 Then
                IsLess = True
            Else
                IsLess = False
            End If
        End Function

    End Class
End Namespace
