' Sets up the data adapter for the unit table, which holds an Id and a Name, using SQL text from
' SQLProcedures.espUnit. The constructor stores the connection and table name, turns on clearing
' before fills and calls InitializeAdapter. InitializeAdapter maps the underscore-prefixed result
' columns and builds the select-all, update, delete and insert commands on the stored connection.
' The Fill overload loads one unit by Id: it checks the target table's name, installs a filtered
' select on DataConnection.SQLConnection and clears the table. It then passes the stored
' select-all command to FillThenSelectAll.
Imports BRIVORIO.KBMDAL.Database

Namespace DataSets.PartsFeaturesProcesses

    Public Class tblESPUnitTableAdapter
        Inherits TableAdapterBase

        '''<summary>
        '''Deklarationen der Private-Felder.
        '''</summary>
        Private m_Connection As System.Data.SqlClient.SqlConnection
        ''' <summary>
        ''' Kept so the Fill overload can pass the select-all command to FillThenSelectAll after
        ''' replacing Adapter.SelectCommand.
        ''' </summary>
        Private m_SelectAllCommand As System.Data.SqlClient.SqlCommand

        ''' <summary>
        ''' Initialisiert eine neue Instanz dieser Klasse mit der übergebenen SQL-Verbindung.
        ''' </summary>
        ''' <param name="sqlConnection">Die dem <see cref="TableAdapter"/> zu verwendende SQL-Verbindung.</param>
        Sub New(ByVal sqlConnection As System.Data.SqlClient.SqlConnection)
            MyBase.New()
            m_Connection = sqlConnection

            ' TableName must be set before InitializeAdapter runs, because the mapping and the
            ' Fill name check both read it. The typed table is disposed once its name is copied.
            Dim tblTable As New dsPartsFeaturesProcesses.tblESPUnitDataTable
            TableName = tblTable.TableName
            tblTable.Dispose()

            ' With this set, the Fill overload empties the target table before loading, so a unit
            ' fetched by Id replaces the earlier rows.
            ClearBeforeFill = True

            InitializeAdapter()
        End Sub

        ''' <summary>
        ''' Initialisiert die <see cref="TableAdapter"/>-Vorlage.
        ''' </summary>
        Public Overrides Sub InitializeAdapter()

            'mappings
            Dim tblMapping As New System.Data.Common.DataTableMapping
            tblMapping.SourceTable = "Table"
            tblMapping.DataSetTable = TableName

            'Column mappings
            With tblMapping.ColumnMappings
                ' The queries return _Id and _Name, and these entries rename them to Id and Name,
                ' the columns the parameters below read.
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
                .CommandText = SQLProcedures.espUnit.GetAll
                .UpdatedRowSource = UpdateRowSource.None
            End With 'SelectCommand
            ' The select-all command is the adapter's select until Fill replaces it.
            Adapter.SelectCommand = m_SelectAllCommand

            'Update command
            Adapter.UpdateCommand = New System.Data.SqlClient.SqlCommand()
            With Adapter.UpdateCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.espUnit.Update
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Current, Nothing))
                ' Values come from the row's Current version; @Name is declared as NVarChar of 50
                ' characters.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With 'UpdateCommand


            'Delete command
            Adapter.DeleteCommand = New System.Data.SqlClient.SqlCommand()
            With Adapter.DeleteCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.espUnit.Delete
                ' Rows are deleted by Id alone.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With 'DeleteCommand

            'Insert command
            Adapter.InsertCommand = New System.Data.SqlClient.SqlCommand()
            With Adapter.InsertCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.espUnit.Add
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Current, Nothing))
                ' The insert sends the row's own Id as input, and is the only command here that
                ' tells the adapter to copy output parameter values back into the row.
                .UpdatedRowSource = UpdateRowSource.OutputParameters
            End With 'InsertCommand
        End Sub

        ''' <summary>
        ''' Füllt eine Datentabelle mit Werten aus der Datenbank neu. Nutzt das Feld <see cref="TableName"/> der zugehörigen Datentabelle,
        ''' um den Namen der Tabelle zu erhalten, die gefüllt werden soll.
        ''' </summary>
        ''' <param name="dataTable">Die neu zu befüllende <see cref="DataTable"/>.</param>
        ''' <param name="Id">Die Id.</param>
        ''' <returns>Die Anzahl der erfolgreiche Zeilen.</returns>
        Public Overloads Function Fill(ByVal dataTable As System.Data.DataTable, ByVal Id As Integer) As Integer
            ' Only the names are compared, so a differently named table throws before any command
            ' is built, and its rows stay untouched.
            If TableName <> dataTable.TableName Then
                Throw New Exception("Invalid Table: expected type (" + TableName + ").")
            End If
            ' The filtered select runs on DataConnection.SQLConnection rather than on the
            ' connection given to the constructor.
            Adapter.SelectCommand = New SqlClient.SqlCommand
            Dim rowsAffected As Integer
            With Adapter.SelectCommand
                .Parameters.AddWithValue("@Id", Id)
                .Connection = DataConnection.SQLConnection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.espUnit.GetById
            End With 'SelectCommand
            ' Because the table is cleared first, an Id with no match leaves the table empty.
            If Me.ClearBeforeFill = True Then
                dataTable.Clear()
            End If
            ' The returned count is the number of rows loaded for this Id, 0 when the query finds
            ' none.
            rowsAffected = FillThenSelectAll(Me.Adapter, dataTable, m_SelectAllCommand)
            Return rowsAffected
        End Function
    End Class


End Namespace
