' Maps a table of part-material index rows, each a material id, group id and standard id, between
' SQL text commands and a typed dataset table. The constructor records the typed table's name and
' builds the adapter's column mapping and its select, insert, update and delete commands once. The
' two filtered fill methods check the caller's table, swap in a parameterised select command,
' optionally clear the table, and then hand off to FillThenSelectAll along with the stored
' select-all command. Update, insert and delete all bind their parameters by dataset column name.
Namespace DataSets.SpeedFeeds

    Public Class tblPartMaterialIndexTableAdapter
        Inherits TableAdapterBase

        ''' <summary>
        ''' Connection given to the constructor; it is used by the select-all, update, delete and
        ''' insert commands.
        ''' </summary>
        Private m_Connection As SqlClient.SqlConnection
        ''' <summary>
        ''' Kept in a field so each filtered fill can pass it to FillThenSelectAll after replacing
        ''' the adapter's select command.
        ''' </summary>
        Private m_SelectAllCommand As SqlClient.SqlCommand

        Public Sub New(ByVal sqlConnection As SqlClient.SqlConnection)
            Me.m_Connection = sqlConnection
            ' A throwaway typed table is created only to read its name, so TableName always
            ' matches the typed table. The fill methods compare against this name.
            Dim dt As New dsSpeedFeeds.tblPartMaterialIndexDataTable()
            Me.TableName = dt.TableName
            dt.Dispose()
            ' With this left True, both filtered fills empty the caller's table before loading
            ' rows.
            Me.ClearBeforeFill = True

            Me.InitializeAdapter()
        End Sub
        Public Overrides Sub InitializeAdapter()

            ' "Table" is the default source table name that DbDataAdapter.Fill uses, so rows
            ' returned by these commands land in the typed table with renamed columns, for example
            ' _GroupId becomes PartMaterialGroupId.
            Dim tblMaping As New System.Data.Common.DataTableMapping("Table", Me.TableName)
            With tblMaping.ColumnMappings
                .Add("_MaterialId", "PartMaterialId")
                .Add("_GroupId", "PartMaterialGroupId")
                .Add("_StandardId", "Standard")
            End With
            Me.Adapter.TableMappings.Add(tblMaping)

            ' Create a new command 
            Me.m_SelectAllCommand = New SqlClient.SqlCommand()
            With Me.m_SelectAllCommand
                .Connection = Me.m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.PartMaterial.IndexGetAll
                .UpdatedRowSource = Data.UpdateRowSource.None
            End With
            ' The default select command loads every index row.
            Me.Adapter.SelectCommand = Me.m_SelectAllCommand

            Me.Adapter.UpdateCommand = New SqlClient.SqlCommand()
            With Me.Adapter.UpdateCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.PartMaterial.IndexUpdate
                ' Each argument sets a 16-byte GUID input that is not nullable and reads the
                ' Current row version, so edited values are sent rather than the originals.
                .Parameters.Add(New SqlClient.SqlParameter("@MaterialId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, 0, 0, "PartMaterialId", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@GroupId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, 0, 0, "PartMaterialGroupId", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@StandardId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, 0, 0, "Standard", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = Data.UpdateRowSource.None
            End With

            Me.Adapter.DeleteCommand = New SqlClient.SqlCommand()
            With Me.Adapter.DeleteCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.PartMaterial.IndexDelete
                ' Delete binds only the material and group ids. The Standard column is not sent.
                .Parameters.Add(New SqlClient.SqlParameter("@MaterialId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, 0, 0, "PartMaterialId", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@GroupId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, 0, 0, "PartMaterialGroupId", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = Data.UpdateRowSource.None
            End With

            Me.Adapter.InsertCommand = New SqlClient.SqlCommand()
            With Me.Adapter.InsertCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.PartMaterial.IndexAdd
                .Parameters.Add(New SqlClient.SqlParameter("@MaterialId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, 0, 0, "PartMaterialId", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@GroupId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, 0, 0, "PartMaterialGroupId", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@StandardId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, 0, 0, "Standard", DataRowVersion.Current, Nothing))
                ' OutputParameters tells the adapter to copy any output-parameter values back into
                ' the inserted row after the insert runs.
                .UpdatedRowSource = Data.UpdateRowSource.OutputParameters
            End With

        End Sub

        ''' <summary>
        ''' Returns the count from FillThenSelectAll after loading only rows that match both the
        ''' class id and the condition id.
        ''' </summary>
        Public Function FillByMaterialClass_MaterialCondition(ByVal dataTable As System.Data.DataTable, ByVal MaterialClassId As System.Guid, ByVal MaterialConditionId As System.Guid) As Integer
            ' check if we got an valid datatable
            If Not (Me.TableName = dataTable.TableName) Then
                Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
            End If

            ' create a new command 
            Me.Adapter.SelectCommand = New SqlClient.SqlCommand()
            With Me.Adapter.SelectCommand
                .Parameters.AddWithValue("@ClassId", MaterialClassId)
                .Parameters.AddWithValue("@ConditionId", MaterialConditionId)
                ' This command takes its connection from Database.DataConnection, not from the
                ' connection passed to the constructor.
                .Connection = Database.DataConnection.SQLConnection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.PartMaterial.IndexGetByClassCondition
            End With

            ' check if table should be cleared before filling
            If Me.ClearBeforeFill Then
                ' Clearing happens here rather than in the adapter, so rows already in the table
                ' are removed before the fill, even when the query returns none.
                dataTable.Clear()
            End If

            ' fill the table with the selected rows
            ' reset the select all command (so the next time you call Fill inherited method you'll get all the rows)
            FillByMaterialClass_MaterialCondition = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)

        End Function

        ''' <summary>
        ''' Works like the class and condition fill but filters on a single group id.
        ''' </summary>
        Public Function FillByGroupId(ByVal dataTable As System.Data.DataTable, ByVal GroupId As System.Guid) As Integer
            ' check if we got an valid datatable
            If Not (Me.TableName = dataTable.TableName) Then
                Throw New Exception("Invalid Table: expected type (" & Me.TableName & ").")
            End If

            ' create a new command 
            Me.Adapter.SelectCommand = New SqlClient.SqlCommand()
            With Me.Adapter.SelectCommand
                ' Only the group id is bound. Its value goes to the statement in
                ' IndexGetByGroupId.
                .Parameters.AddWithValue("@Groupid", GroupId)
                .Connection = Database.DataConnection.SQLConnection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.PartMaterial.IndexGetByGroupId
            End With

            ' check if table should be cleared before filling
            If Me.ClearBeforeFill Then
                ' Same clear rule as above. With ClearBeforeFill set to False, the fetched rows
                ' are added to what the table already holds.
                dataTable.Clear()
            End If

            ' fill the table with the selected rows
            ' reset the select all command (so the next time you call Fill inherited method you'll get all the rows)
            FillByGroupId = FillThenSelectAll(Me.Adapter, dataTable, Me.m_SelectAllCommand)

        End Function

    End Class

End Namespace
