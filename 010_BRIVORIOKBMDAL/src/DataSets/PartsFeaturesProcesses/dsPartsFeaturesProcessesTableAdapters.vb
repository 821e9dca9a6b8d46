' Moves rows between SQL Server and four tables of the dsPartsFeaturesProcesses typed dataset:
' keys, part types, process indexes and process–material-class indexes. Each constructor stores
' the connection and the typed table's name, then InitializeAdapter builds a column mapping from
' underscore-prefixed result columns and select-all, update, delete and insert commands whose SQL
' text comes from SQLProcedures. Each Fill method checks the target table's name and swaps in a
' parameterised select on the connection from DataConnection.SQLConnection(). It then optionally
' clears the table, fills it, and puts the select-all command back. Changes written back through
' the Adapter take their values from the row version bound to each parameter.
Imports System.Data.SqlClient
Imports System.Data.Common
Imports BRIVORIO.KBMDAL.Database

Namespace DataSets.PartsFeaturesProcesses

    ''' <summary>
    ''' Adapter for tblKey rows with Id, Name, Caption and Description, identified by the single
    ''' Guid Id. Besides the full-table select, it can fill by id, by part type, by feature type, or
    ''' with whatever rows SQLProcedures.Key.GetAllOrphans selects.
    ''' </summary>
    Public Class tblKeyTableAdapter
        Inherits TableAdapterBase
        ''' <summary>
        ''' Connection given to the constructor. The select-all, update, delete and insert commands
        ''' built in InitializeAdapter are bound to it, while the per-call Fill queries run on
        ''' DataConnection.SQLConnection() instead.
        ''' </summary>
        Private m_Connection As SqlConnection
        ''' <summary>
        ''' Kept so that each Fill method can restore it as Adapter.SelectCommand after running its
        ''' own filtered query.
        ''' </summary>
        Private m_SelectAllCommand As SqlCommand

        ''' <summary>
        ''' Order matters here: m_Connection and TableName must be set before InitializeAdapter
        ''' runs, because the mapping and every command it builds read them.
        ''' </summary>
        Public Sub New(ByVal sqlConnection As SqlConnection)
            m_Connection = sqlConnection
            ' The typed table is created only so its TableName can be read, then disposed at once;
            ' no rows ever go through it.
            Dim tbl As New dsPartsFeaturesProcesses.tblKeyDataTable
            Me.TableName = tbl.TableName
            tbl.Dispose()
            ' With ClearBeforeFill True, fills replace the table's contents. If a caller sets it
            ' to False, fetched rows are appended, or refreshed in place where the table has a
            ' primary key matching them.
            ClearBeforeFill = True
            InitializeAdapter()
        End Sub

#Region "Initialisation"
        ''' <summary>
        ''' Builds the column mapping and the four commands. Each write parameter names a source
        ''' column and a row version, so the Adapter reads its value from every changed row when
        ''' writing back.
        ''' </summary>
        Public Overrides Sub InitializeAdapter()
            ' Mapping
            Dim tableMapping As New DataTableMapping("Table", TableName)
            ' "Table" is the default source table name a data adapter gives to a query result.
            ' These mappings rename its underscore-prefixed columns, so a result column _Name
            ' lands in the dataset's Name column.
            With tableMapping.ColumnMappings
                .Add("_Id", "Id")
                .Add("_Description", "Description")
                .Add("_Name", "Name")
                .Add("_Caption", "Caption")

            End With
            Adapter.TableMappings.Add(tableMapping)


            ' Initialisation of prepare statement
            m_SelectAllCommand = New SqlCommand()
            With m_SelectAllCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                ' The string from SQLProcedures is sent as plain command text, so its parameter
                ' names and result column names must match the parameters and mappings set up
                ' here.
                .CommandText = SQLProcedures.Key.GetAll()
                ' The select command copies nothing back into rows.
                .UpdatedRowSource = UpdateRowSource.None
            End With

            '============= Set commands to be executed on update ============
            Adapter.SelectCommand = m_SelectAllCommand
            'Prepare update on event update is called
            Adapter.UpdateCommand = New SqlCommand()

            With Adapter.UpdateCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Key.Update()
                ' @Id reads the Original version, so the update finds the stored row by the Id it
                ' was loaded with, even if Id was edited in memory. Name, Caption and Description
                ' send the Current, edited values.
                .Parameters.Add(New SqlParameter("@Id", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Name", SqlDbType.NVarChar, 500, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Caption", SqlDbType.NVarChar, 500, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Caption", DataRowVersion.Current, Nothing))
                ' Description is sized at 1000 characters, twice the 500 allowed for Name and
                ' Caption.
                .Parameters.Add(New SqlParameter("@Description", SqlDbType.NVarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Description", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With

            ' The delete binds @Id to the Current version of Id, whereas the update command above
            ' uses the Original version.
            Adapter.DeleteCommand = New SqlCommand()
            With Adapter.DeleteCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Key.Delete()
                .Parameters.Add(New SqlParameter("@Id", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With

            Adapter.InsertCommand = New SqlCommand()
            With Adapter.InsertCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Key.Add()
                ' As in the update, @Id is taken from the Original version and the other three
                ' columns from Current.
                .Parameters.Add(New SqlParameter("@Id", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Name", SqlDbType.NVarChar, 500, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Caption", SqlDbType.NVarChar, 500, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Caption", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Description", SqlDbType.NVarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Description", DataRowVersion.Current, Nothing))
                ' Of the four commands, only the insert asks for output parameter values to be
                ' copied back into the row after it runs.
                .UpdatedRowSource = UpdateRowSource.OutputParameters
            End With
        End Sub

#End Region

#Region "Fill methods"

        ''' <summary>
        ''' Fills dataTable with the tblKey rows matching Id and returns the number of rows
        ''' Adapter.Fill added or refreshed, which is 0 when nothing matches. It throws if
        ''' dataTable's name differs from this adapter's table, because the column mapping was built
        ''' for that name.
        ''' </summary>
        Public Overloads Function Fill(ByVal dataTable As DataTable, ByVal Id As Guid) As Integer
            ' Check table
            If TableName <> dataTable.TableName Then
                ' Only the name is compared, so any DataTable carrying the same name passes the
                ' check.
                Throw New Exception("Invalid Table: expected type (" & TableName & ").")
            End If

            Dim result As Integer

            ' Prepare select statement
            Adapter.SelectCommand = New SqlCommand()

            ' This per-call command replaces the select-all command only for the duration of this
            ' fill. AddWithValue infers the SQL type from the Guid argument.
            With Adapter.SelectCommand
                .Parameters.AddWithValue("@Id", Id)
                ' Adapter.Fill opens this connection if it is closed and closes it again
                ' afterwards.
                .Connection = DataConnection.SQLConnection()
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Key.GetById()
            End With

            ' Perform Select
            If ClearBeforeFill = True Then
                ' Clearing first means the result replaces, rather than merges with, whatever the
                ' table already held.
                dataTable.Clear()
            End If
            result = Adapter.Fill(dataTable)

            ' Reset the select method to the complete table select
            Adapter.SelectCommand = m_SelectAllCommand
            ' By the time the count is returned, SelectCommand is the full-table query again.
            Return result
        End Function
        Public Function FillByPartType(ByVal dataTable As DataTable, ByVal PartTypeId As Guid) As Integer
            ' Check table
            If TableName <> dataTable.TableName Then
                Throw New Exception("Invalid Table: expected type (" & TableName & ").")
            End If

            Dim result As Integer

            ' Prepare select statement
            Adapter.SelectCommand = New SqlCommand()

            With Adapter.SelectCommand
                .Parameters.AddWithValue("@PartTypeId", PartTypeId)
                .Connection = DataConnection.SQLConnection()
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Key.GetByPartTypeId()
            End With

            ' Perform Select
            If ClearBeforeFill = True Then
                dataTable.Clear()
            End If
            result = Adapter.Fill(dataTable)

            ' Reset the select method to the complete table select
            Adapter.SelectCommand = m_SelectAllCommand
            Return result
        End Function
        Public Function FillByFeatureTypeId(ByVal dataTable As DataTable, ByVal FeatureTypeId As Guid) As Integer
            ' Check table
            If TableName <> dataTable.TableName Then
                Throw New Exception("Invalid Table: expected type (" & TableName & ").")
            End If

            Dim result As Integer

            ' Prepare select statement
            Adapter.SelectCommand = New SqlCommand()

            With Adapter.SelectCommand
                .Parameters.AddWithValue("@Id", FeatureTypeId)
                .Connection = DataConnection.SQLConnection()
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Key.GetByFeatureTypeId()
            End With

            ' Perform Select
            If ClearBeforeFill = True Then
                dataTable.Clear()
            End If
            result = Adapter.Fill(dataTable)

            ' Reset the select method to the complete table select
            Adapter.SelectCommand = m_SelectAllCommand
            Return result
        End Function
        ''' <summary>
        ''' Takes no filter value: the command carries no parameters, and the rows returned are
        ''' those that SQLProcedures.Key.GetAllOrphans selects.
        ''' </summary>
        Public Function FillByOrphans(ByVal dataTable As DataTable) As Integer
            ' Check table
            If TableName <> dataTable.TableName Then
                Throw New Exception("Invalid Table: expected type (" & TableName & ").")
            End If

            Dim result As Integer

            ' Prepare select statement
            Adapter.SelectCommand = New SqlCommand()

            With Adapter.SelectCommand
                ' Like the other fills, this runs on DataConnection.SQLConnection() rather than on
                ' m_Connection.
                .Connection = DataConnection.SQLConnection()
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Key.GetAllOrphans()
            End With

            ' Perform Select
            If ClearBeforeFill = True Then
                dataTable.Clear()
            End If
            result = Adapter.Fill(dataTable)

            ' Reset the select method to the complete table select
            Adapter.SelectCommand = m_SelectAllCommand
            Return result
        End Function
#End Region

    End Class
    ''' <summary>
    ''' Adapter for tblPartType rows with Id, Name and Description, identified by Id. It can fill by
    ''' id or by feature type, and follows the same construction and fill pattern as
    ''' tblKeyTableAdapter.
    ''' </summary>
    Public Class tblPartTypeTableAdapter
        Inherits TableAdapterBase
        Private m_Connection As SqlConnection
        Private m_SelectAllCommand As SqlCommand

        Public Sub New(ByVal sqlConnection As SqlConnection)
            m_Connection = sqlConnection
            Dim tbl As New dsPartsFeaturesProcesses.tblPartTypeDataTable
            Me.TableName = tbl.TableName
            tbl.Dispose()
            ClearBeforeFill = True
            InitializeAdapter()
        End Sub

#Region "Initialisation"
        ''' <summary>
        ''' Same shape as the key adapter's setup but without a Caption column. Here Description is
        ''' sized at 500 characters, the same as Name.
        ''' </summary>
        Public Overrides Sub InitializeAdapter()
            ' Mapping
            Dim tableMapping As New DataTableMapping("Table", TableName)
            With tableMapping.ColumnMappings
                .Add("_Id", "Id")
                .Add("_Description", "Description")
                .Add("_Name", "Name")

            End With
            Adapter.TableMappings.Add(tableMapping)


            ' Initialisation of prepare statement
            m_SelectAllCommand = New SqlCommand()
            With m_SelectAllCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.PartType.GetAll()
                .UpdatedRowSource = UpdateRowSource.None
            End With

            '============= Set commands to be executed on update ============
            Adapter.SelectCommand = m_SelectAllCommand
            'Prepare update on event update is called
            Adapter.UpdateCommand = New SqlCommand()

            With Adapter.UpdateCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.PartType.Update()
                ' @Id reads the Original Id, so a row whose Id was changed in memory is still
                ' found under its stored value; the delete below also uses Original.
                .Parameters.Add(New SqlParameter("@Id", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Name", SqlDbType.NVarChar, 500, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Description", SqlDbType.NVarChar, 500, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Description", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With

            Adapter.DeleteCommand = New SqlCommand()
            With Adapter.DeleteCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.PartType.Delete()
                .Parameters.Add(New SqlParameter("@Id", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With

            Adapter.InsertCommand = New SqlCommand()
            With Adapter.InsertCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.PartType.Add()
                .Parameters.Add(New SqlParameter("@Id", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Name", SqlDbType.NVarChar, 500, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Description", SqlDbType.NVarChar, 500, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Description", DataRowVersion.Current, Nothing))
                ' As with the key adapter, only the insert asks for output parameter values to be
                ' copied back into the row.
                .UpdatedRowSource = UpdateRowSource.OutputParameters
            End With
        End Sub

#End Region

#Region "Fill methods"

        ''' <summary>
        ''' Returns Adapter.Fill's row count for part types matching Id. The table-name check and
        ''' the select-command swap and restore work as in tblKeyTableAdapter.Fill.
        ''' </summary>
        Public Overloads Function Fill(ByVal dataTable As DataTable, ByVal Id As Guid) As Integer
            ' Check table
            If TableName <> dataTable.TableName Then
                Throw New Exception("Invalid Table: expected type (" & TableName & ").")
            End If

            Dim result As Integer

            ' Prepare select statement
            Adapter.SelectCommand = New SqlCommand()

            With Adapter.SelectCommand
                .Parameters.AddWithValue("@Id", Id)
                .Connection = DataConnection.SQLConnection()
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.PartType.GetById()
            End With

            ' Perform Select
            If ClearBeforeFill = True Then
                dataTable.Clear()
            End If
            result = Adapter.Fill(dataTable)

            ' Reset the select method to the complete table select
            Adapter.SelectCommand = m_SelectAllCommand
            Return result
        End Function
        Public Function FillByFeatureTypeId(ByVal dataTable As DataTable, ByVal FeatureTypeId As Guid) As Integer
            ' Check table
            If TableName <> dataTable.TableName Then
                Throw New Exception("Invalid Table: expected type (" & TableName & ").")
            End If

            Dim result As Integer

            ' Prepare select statement
            Adapter.SelectCommand = New SqlCommand()

            With Adapter.SelectCommand
                .Parameters.AddWithValue("@FeatureTypeId", FeatureTypeId)
                .Connection = DataConnection.SQLConnection()
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.PartType.GetFromFeatureTypeID()
            End With

            ' Perform Select
            If ClearBeforeFill = True Then
                dataTable.Clear()
            End If
            result = Adapter.Fill(dataTable)

            ' Reset the select method to the complete table select
            Adapter.SelectCommand = m_SelectAllCommand
            Return result
        End Function
#End Region

    End Class

    ''' <summary>
    ''' Adapter for tblProcessIndex, a two-column table pairing a process with a feature case. Rows
    ''' are identified by the pair, so every write command is keyed on both columns.
    ''' </summary>
    Public Class tblProcessIndexTableAdapter
        Inherits TableAdapterBase
        Private m_Connection As SqlConnection
        Private m_SelectAllCommand As SqlCommand

        Public Sub New(ByVal sqlConnection As SqlConnection)
            m_Connection = sqlConnection
            Dim tbl As New dsPartsFeaturesProcesses.tblProcessIndexDataTable
            Me.TableName = tbl.TableName
            tbl.Dispose()
            ClearBeforeFill = True
            InitializeAdapter()
        End Sub

#Region "Initialisation"
        ''' <summary>
        ''' Same structure as the other adapters, but with no single id column: the update carries
        ''' two extra parameters holding the original pair.
        ''' </summary>
        Public Overrides Sub InitializeAdapter()
            ' Mapping
            Dim tableMapping As New DataTableMapping("Table", TableName)
            With tableMapping.ColumnMappings
                ' The source column _ProcessId maps to the dataset column ProcessIndexId. The
                ' parameters below therefore name ProcessIndexId as their source column while the
                ' SQL parameters are called @ProcessId.
                .Add("_ProcessId", "ProcessIndexId")
                .Add("_FeatureCaseId", "FeatureCaseId")

            End With
            Adapter.TableMappings.Add(tableMapping)


            ' Initialisation of prepare statement
            m_SelectAllCommand = New SqlCommand()
            With m_SelectAllCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Process.IndexGetAll()
                .UpdatedRowSource = UpdateRowSource.None
            End With

            '============= Set commands to be executed on update ============
            Adapter.SelectCommand = m_SelectAllCommand
            'Prepare update on event update is called
            Adapter.UpdateCommand = New SqlCommand()

            With Adapter.UpdateCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Process.IndexUpdate()
                ' The update sends both columns twice: the Original pair locates the stored link,
                ' and the Current pair supplies its new values. For example, moving a link from
                ' feature case A to B sends @FeatureCaseIdOriginal = A and @FeatureCaseId = B,
                ' with the same process id in both process parameters.
                .Parameters.Add(New SqlParameter("@ProcessIdOriginal", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ProcessIndexId", DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@FeatureCaseIdOriginal", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FeatureCaseId", DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@ProcessId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ProcessIndexId", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@FeatureCaseId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FeatureCaseId", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With

            Adapter.DeleteCommand = New SqlCommand()
            With Adapter.DeleteCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Process.IndexDelete()
                ' The delete matches on the Original pair, the values the row held when it was
                ' loaded.
                .Parameters.Add(New SqlParameter("@ProcessId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ProcessIndexId", DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@FeatureCaseId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FeatureCaseId", DataRowVersion.Original, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With

            Adapter.InsertCommand = New SqlCommand()
            With Adapter.InsertCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Process.IndexAdd()
                ' The insert takes both ids from the Original version of the row.
                .Parameters.Add(New SqlParameter("@ProcessId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ProcessIndexId", DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@FeatureCaseId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FeatureCaseId", DataRowVersion.Original, Nothing))
                ' As in the other adapters, the insert is the only command set to copy output
                ' parameter values back into the row.
                .UpdatedRowSource = UpdateRowSource.OutputParameters
            End With
        End Sub

#End Region

#Region "Fill methods"

        ''' <summary>
        ''' Fills with the links for one feature case. Result columns go through the same mapping as
        ''' the select-all query, so _ProcessId still arrives in ProcessIndexId.
        ''' </summary>
        Public Function FillByFeatureCaseId(ByVal dataTable As DataTable, ByVal FeatureCaseId As Guid) As Integer
            ' Check Table
            If TableName <> dataTable.TableName Then
                Throw New Exception("Invalid Table: expected type (" & TableName & ").")
            End If

            Dim result As Integer

            ' Prepare select statement
            Adapter.SelectCommand = New SqlCommand()

            With Adapter.SelectCommand
                .Parameters.AddWithValue("@FeatureCaseId", FeatureCaseId)
                .Connection = DataConnection.SQLConnection()
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Process.IndexGetByFeatureCaseId()
            End With
            ' Perform Select
            If ClearBeforeFill = True Then
                dataTable.Clear()
            End If
            result = Adapter.Fill(dataTable)

            ' Reset the select method to the complete table select
            Adapter.SelectCommand = m_SelectAllCommand

            Return result
        End Function
        Public Function FillByProcessId(ByVal dataTable As DataTable, ByVal FeatureCaseId As Guid) As Integer
            ' Check Table
            If TableName <> dataTable.TableName Then
                Throw New Exception("Invalid Table: expected type (" & TableName & ").")
            End If

            Dim result As Integer

            ' Prepare select statement
            Adapter.SelectCommand = New SqlCommand()

            With Adapter.SelectCommand
                ' Only the parameter name @ProcessId and the SQL from IndexGetByProcessId
                ' distinguish this fill from FillByFeatureCaseId.
                .Parameters.AddWithValue("@ProcessId", FeatureCaseId)
                .Connection = DataConnection.SQLConnection()
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Process.IndexGetByProcessId()
            End With
            ' Perform Select
            If ClearBeforeFill = True Then
                dataTable.Clear()
            End If
            result = Adapter.Fill(dataTable)

            ' Reset the select method to the complete table select
            Adapter.SelectCommand = m_SelectAllCommand

            Return result
        End Function
        Public Function FillByPartType(ByVal dataTable As DataTable, ByVal PartTypeId As Guid) As Integer
            ' Check Table
            If TableName <> dataTable.TableName Then
                Throw New Exception("Invalid Table: expected type (" & TableName & ").")
            End If

            Dim result As Integer

            ' Prepare select statement
            Adapter.SelectCommand = New SqlCommand()

            With Adapter.SelectCommand
                .Parameters.AddWithValue("@PartTypeId", PartTypeId)
                .Connection = DataConnection.SQLConnection()
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Process.IndexGetByPartTypeId()
            End With
            ' Perform Select
            If ClearBeforeFill = True Then
                dataTable.Clear()
            End If
            result = Adapter.Fill(dataTable)

            ' Reset the select method to the complete table select
            Adapter.SelectCommand = m_SelectAllCommand

            Return result
        End Function
#End Region

    End Class

    ''' <summary>
    ''' Adapter for tblProcessMaterialClassIndex, a table pairing a process with a material class.
    ''' Like the process index adapter, every write command is keyed on both ids.
    ''' </summary>
    Public Class tblProcessMaterialClassIndexTableAdapter
        Inherits TableAdapterBase
        Private m_Connection As SqlConnection
        Private m_SelectAllCommand As SqlCommand

        Public Sub New(ByVal sqlConnection As SqlConnection)
            m_Connection = sqlConnection
            Dim tbl As New dsPartsFeaturesProcesses.tblProcessMaterialClassIndexDataTable
            Me.TableName = tbl.TableName
            tbl.Dispose()
            ClearBeforeFill = True
            InitializeAdapter()
        End Sub

#Region "Initialisation"
        ''' <summary>
        ''' Built the same way as the process index adapter, with MaterialClassId in place of
        ''' FeatureCaseId.
        ''' </summary>
        Public Overrides Sub InitializeAdapter()
            ' Mapping
            Dim tableMapping As New DataTableMapping("Table", TableName)
            With tableMapping.ColumnMappings
                ' Unlike the process index mapping, _ProcessId maps to a column named ProcessId,
                ' so the source column names below match the SQL parameter names.
                .Add("_ProcessId", "ProcessId")
                .Add("_MaterialClassId", "MaterialClassId")

            End With
            Adapter.TableMappings.Add(tableMapping)


            ' Initialisation of prepare statement
            m_SelectAllCommand = New SqlCommand()
            With m_SelectAllCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Process.MaterialClassIndexGetAll()
                .UpdatedRowSource = UpdateRowSource.None
            End With

            '============= Set commands to be executed on update ============
            Adapter.SelectCommand = m_SelectAllCommand
            'Prepare update on event update is called
            Adapter.UpdateCommand = New SqlCommand()

            With Adapter.UpdateCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Process.MaterialClassIndexUpdate()
                ' The Original values find the stored pair and the Current values give the new
                ' pair. Changing only the material class sends the same process id in
                ' @ProcessIdOriginal and @ProcessId.
                .Parameters.Add(New SqlParameter("@ProcessIdOriginal", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ProcessId", DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@MaterialClassIdOriginal", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MaterialClassId", DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@ProcessId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ProcessId", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@MaterialClassId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MaterialClassId", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With

            Adapter.DeleteCommand = New SqlCommand()
            With Adapter.DeleteCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Process.MaterialClassIndexDelete()
                ' The delete matches on the Original pair, as loaded.
                .Parameters.Add(New SqlParameter("@ProcessId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ProcessId", DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@MaterialClassId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MaterialClassId", DataRowVersion.Original, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With

            Adapter.InsertCommand = New SqlCommand()
            With Adapter.InsertCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Process.MaterialClassIndexAdd()
                ' The insert reads both ids from the Original version of the row, the same as the
                ' delete.
                .Parameters.Add(New SqlParameter("@ProcessId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ProcessId", DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@MaterialClassId", SqlDbType.UniqueIdentifier, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "MaterialClassId", DataRowVersion.Original, Nothing))
                .UpdatedRowSource = UpdateRowSource.OutputParameters
            End With
        End Sub

#End Region

#Region "Fill methods"

        ''' <summary>
        ''' Fills with the link matching both ids. A pair that is not stored adds no rows, so the
        ''' method returns 0, and with ClearBeforeFill True it also leaves the table empty.
        ''' </summary>
        Public Overloads Function Fill(ByVal dataTable As DataTable, ByVal ProcessId As Guid, ByVal MaterialClassId As Guid) As Integer
            ' Check Table
            If TableName <> dataTable.TableName Then
                Throw New Exception("Invalid Table: expected type (" & TableName & ").")
            End If

            Dim result As Integer

            ' Prepare select statement
            Adapter.SelectCommand = New SqlCommand()

            With Adapter.SelectCommand
                .Parameters.AddWithValue("@ProcessId", ProcessId)
                ' Both halves of the key are sent as separate parameters, matching the two-column
                ' identity used by the write commands.
                .Parameters.AddWithValue("@MaterialClassId", MaterialClassId)
                .Connection = DataConnection.SQLConnection()
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.Process.MaterialClassIndexGet()
            End With
            ' Perform Select
            If ClearBeforeFill = True Then
                dataTable.Clear()
            End If
            ' The return value is Adapter.Fill's count of rows added or refreshed. With
            ' ClearBeforeFill True, the table holds only these rows afterwards.
            result = Adapter.Fill(dataTable)

            ' Reset the select method to the complete table select
            Adapter.SelectCommand = m_SelectAllCommand

            Return result
        End Function

#End Region

    End Class

End Namespace
