' Reads and writes rows of the cutting-cycle DataTable through the base class's Adapter, using SQL
' text from SQLProcedures.espCuttingCycle. The constructor stores the connection and the typed
' table's name, then calls InitializeAdapter. InitializeAdapter maps the underscore-prefixed
' result columns onto the dataset columns and builds the select-all, update, delete and insert
' commands on the stored connection. Both Fill overloads check the target table's name, swap in a
' filtered select on DataConnection.SQLConnection and clear the table. They then call
' FillThenSelectAll, passing the stored select-all command.
Imports BRIVORIO.KBMDAL.Database

Namespace DataSets.PartsFeaturesProcesses

    Public Class tblESPCuttingCycleTableAdapter
        Inherits TableAdapterBase

        '''<summary>
        '''Deklarationen der Private-Felder.
        '''</summary>
        Private m_Connection As System.Data.SqlClient.SqlConnection
        ''' <summary>
        ''' Kept after setup so each filtered fill can pass the select-all command to
        ''' FillThenSelectAll after replacing Adapter.SelectCommand.
        ''' </summary>
        Private m_SelectAllCommand As System.Data.SqlClient.SqlCommand

        ''' <summary>
        ''' Initialisiert eine neue Instanz dieser Klasse mit der übergebenen SQL-Verbindung.
        ''' </summary>
        ''' <param name="sqlConnection">Die dem <see cref="TableAdapter"/> zu verwendende SQL-Verbindung.</param>
        Sub New(ByVal sqlConnection As System.Data.SqlClient.SqlConnection)
            MyBase.New()
            m_Connection = sqlConnection

            ' A throwaway typed table supplies the name and is disposed at once, since only the
            ' string is kept. TableName must be set before InitializeAdapter runs, because the
            ' mapping's DataSetTable and the Fill name checks both read it.
            Dim tblTable As New dsPartsFeaturesProcesses.tblESPCuttingCycleDataTable
            TableName = tblTable.TableName
            tblTable.Dispose()

            ' With this set, each Fill overload empties the target table first, so a fill replaces
            ' its rows instead of merging into them.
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
            ' mapping applies to what the select commands return.
            tblMapping.SourceTable = "Table"
            tblMapping.DataSetTable = TableName

            'Column mappings
            With tblMapping.ColumnMappings
                ' The queries return column names with a leading underscore, and these entries
                ' rename them; for example _TechType arrives as TechnologyType. That dataset name
                ' is also the source column the update and insert parameters read.
                .Add("_Id", "Id")
                .Add("_Name", "Name")
                .Add("_TechType", "TechnologyType")
                .Add("_ToolType", "ToolType")
            End With

            'Table mapping
            Adapter.TableMappings.Add(tblMapping)

            'Select commands
            m_SelectAllCommand = New System.Data.SqlClient.SqlCommand()
            With m_SelectAllCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.espCuttingCycle.GetAll
                .UpdatedRowSource = UpdateRowSource.None
            End With 'SelectCommand
            ' The select-all command is the adapter's select until a Fill overload replaces it.
            Adapter.SelectCommand = m_SelectAllCommand

            'Update command
            Adapter.UpdateCommand = New System.Data.SqlClient.SqlCommand()
            With Adapter.UpdateCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.espCuttingCycle.Update
                ' Each parameter takes its value from the named dataset column in the row's
                ' Current version. @TechType and @ToolType read TechnologyType and ToolType, and
                ' @Name is declared as NVarChar of 50 characters.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@TechType", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TechnologyType", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@ToolType", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ToolType", System.Data.DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With 'UpdateCommand


            'Delete command
            Adapter.DeleteCommand = New System.Data.SqlClient.SqlCommand()
            With Adapter.DeleteCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.espCuttingCycle.Delete
                ' Rows are deleted by Id alone, read from the row's Id column.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With 'DeleteCommand

            'Insert command
            Adapter.InsertCommand = New System.Data.SqlClient.SqlCommand()
            With Adapter.InsertCommand
                .Connection = m_Connection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.espCuttingCycle.Add
                ' The insert sends the Id already held in the row as an input value, alongside the
                ' other three columns.
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Id", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 50, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@TechType", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TechnologyType", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New System.Data.SqlClient.SqlParameter("@ToolType", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ToolType", System.Data.DataRowVersion.Current, Nothing))
                ' Unlike the update and delete commands, the insert tells the adapter to copy
                ' output parameter values back into the row after it runs.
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
            ' Only the names are compared, so any DataTable with the typed table's name passes. A
            ' mismatch throws before any command is built or run.
            If TableName <> dataTable.TableName Then
                Throw New Exception("Invalid Table: expected type (" + TableName + ").")
            End If
            ' A fresh command replaces the adapter's select. It runs on
            ' DataConnection.SQLConnection, not on the connection given to the constructor.
            Adapter.SelectCommand = New SqlClient.SqlCommand
            Dim rowsAffected As Integer
            With Adapter.SelectCommand
                .Parameters.AddWithValue("@Id", Id)
                .Connection = DataConnection.SQLConnection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.espCuttingCycle.GetById
            End With 'SelectCommand
            ' Clearing comes after the name check, so a rejected table keeps its rows.
            If Me.ClearBeforeFill = True Then
                dataTable.Clear()
            End If
            ' Returns the number of rows loaded, which is 0 when no cycle has this Id.
            ' Putting the all-rows query back keeps the adapter's default select the same for
            ' later plain fills.
            rowsAffected = FillThenSelectAll(Me.Adapter, dataTable, m_SelectAllCommand)
            Return rowsAffected
        End Function

        ''' <summary>
        ''' Loads the rows the GetByCycleType query returns for one cycle type, following the same
        ''' steps as the Id overload and returning the number of rows loaded.
        ''' </summary>
        Public Overloads Function FillByCycleType(ByVal dataTable As System.Data.DataTable, ByVal CycleType As Integer) As Integer
            If TableName <> dataTable.TableName Then
                Throw New Exception("Invalid Table: expected type (" + TableName + ").")
            End If
            Adapter.SelectCommand = New SqlClient.SqlCommand
            Dim rowsAffected As Integer
            With Adapter.SelectCommand
                ' The cycle type is bound under the name @Id, so the GetByCycleType text must
                ' refer to @Id to receive it.
                .Parameters.AddWithValue("@Id", CycleType)
                .Connection = DataConnection.SQLConnection
                .CommandType = System.Data.CommandType.Text
                .CommandText = SQLProcedures.espCuttingCycle.GetByCycleType
            End With 'SelectCommand
            If Me.ClearBeforeFill = True Then
                dataTable.Clear()
            End If
            ' As in the Id overload, the stored select-all command is handed over along with the
            ' table, and the row count is returned unchanged.
            rowsAffected = FillThenSelectAll(Me.Adapter, dataTable, m_SelectAllCommand)
            Return rowsAffected
        End Function
    End Class

End Namespace
