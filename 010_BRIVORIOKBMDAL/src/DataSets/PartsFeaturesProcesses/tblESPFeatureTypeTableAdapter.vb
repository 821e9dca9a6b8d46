' Configures the data adapter for the feature-type table, which holds an Id and a Name, using SQL
' text from SQLProcedures.espFeatureType. The constructor stores the connection, takes the table
' name from a temporary typed table, turns on clearing before fills and then calls
' InitializeAdapter. That method maps the underscore-prefixed result columns and builds the
' select-all, update, delete and insert commands, all on the stored connection. No method here
' replaces the select command after setup.
Namespace DataSets.PartsFeaturesProcesses

    Public Class tblESPFeatureTypeTableAdapter
        Inherits TableAdapterBase

        '''<summary>
        '''Deklarationen der Private-Felder.
        '''</summary>
        Private m_Connection As System.Data.SqlClient.SqlConnection
        ''' <summary>
        ''' Also assigned as Adapter.SelectCommand, so it is the query behind any fill that uses the
        ''' adapter's own select.
        ''' </summary>
        Private m_SelectAllCommand As System.Data.SqlClient.SqlCommand

        ''' <summary>
        ''' Initialisiert eine neue Instanz dieser Klasse mit der übergebenen SQL-Verbindung.
        ''' </summary>
        ''' <param name="sqlConnection">Die dem <see cref="TableAdapter"/> zu verwendende SQL-Verbindung.</param>
        Sub New(ByVal sqlConnection As System.Data.SqlClient.SqlConnection)
            MyBase.New()
            m_Connection = sqlConnection

            ' The temporary table only lends its name. TableName must hold that name before
            ' InitializeAdapter runs, because the mapping's DataSetTable reads it.
            Dim tblTable As New dsPartsFeaturesProcesses.tblESPFeatureTypeDataTable
            TableName = tblTable.TableName
            tblTable.Dispose()

            ClearBeforeFill = True

            InitializeAdapter()
        End Sub

        ''' <summary>
        ''' Initialisiert die <see cref="TableAdapter"/>-Vorlage.
        ''' </summary>
        Public Overrides Sub InitializeAdapter()

            'mappings
            Dim tblMapping As New System.Data.Common.DataTableMapping
            ' "Table" is the name a data adapter gives the first result set it reads, so this
            ' mapping governs what the select-all query returns.
            tblMapping.SourceTable = "Table"
            tblMapping.DataSetTable = TableName

            'Column mappings
            With tblMapping.ColumnMappings
                ' Result columns _Id and _Name arrive in the dataset as Id and Name, the column
                ' names the parameters below read from.
                .Add("_Id", "Id")
                .Add("_Name", "Name")
            End With

            'Table mapping
            Adapter.TableMappings.Add(tblMapping)

            'Select commands
            m_SelectAllCommand = New System.Data.SqlClient.SqlCommand()
            With m_SelectAllCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.espFeatureType.GetAll
                .UpdatedRowSource = UpdateRowSource.None
            End With 'SelectCommand
            Adapter.SelectCommand = m_SelectAllCommand

            'Update command
            Adapter.UpdateCommand = New System.Data.SqlClient.SqlCommand()
            With Adapter.UpdateCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.espFeatureType.Update
                ' Both values come from the row's Current version; @Name is declared as NVarChar
                ' of 50 characters.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With 'UpdateCommand


            'Delete command
            Adapter.DeleteCommand = New System.Data.SqlClient.SqlCommand()
            With Adapter.DeleteCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.espFeatureType.Delete
                ' Rows are deleted by their Id alone.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With 'DeleteCommand

            'Insert command
            Adapter.InsertCommand = New System.Data.SqlClient.SqlCommand()
            With Adapter.InsertCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.espFeatureType.Add
                ' The Id held in the row is sent as an input, just like the Name.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Current, Nothing))
                ' Only the insert tells the adapter to copy output parameter values back into the
                ' row after it runs.
                .UpdatedRowSource = UpdateRowSource.OutputParameters
            End With 'InsertCommand
        End Sub

    End Class

End Namespace
