' Two table adapters wire one caller-supplied SqlConnection into a data adapter with select,
' update, delete and insert commands for a table whose rows are an Id and a Name. The constructor
' takes the target table name from a temporary typed DataTable and then calls InitializeAdapter.
' InitializeAdapter maps the query's "_Id" and "_Name" result columns onto the DataTable's Id and
' Name columns and builds each command from SQL text held in SQLProcedures.CuttingToolGeometry.
' The two classes differ only in the DataTable type they name and the SQL strings they use.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports BRIVORIO.KBMDAL.DataSets.CuttingTools

Namespace DataSets.CuttingTools

	''' <summary>
	'''Represents the connection and commands used to retrieve and save data.
	'''</summary>
	Public Class tblComGeoTypeTableAdapter
		Inherits TableAdapterBase


		''' <summary>
		''' Shared by every command this adapter builds; this class stores the reference but never
		''' opens, closes or disposes it.
		''' </summary>
		Private m_Connection As SqlConnection


        ''' <summary>
        ''' Kept in a field as well as assigned to Adapter.SelectCommand, so both refer to the same
        ''' command object.
        ''' </summary>
        Private m_SelectAllCommand As SqlCommand

		Public Sub New(ByVal sqlConnection As SqlConnection)
            ' The connection must be stored before InitializeAdapter runs, because each command
            ' copies this reference when it is built; otherwise the commands would hold Nothing.
            Me.m_Connection = sqlConnection
            Dim dataTable As New dsCuttingTools.tblComGeoTypeDataTable
            Me.TableName = dataTable.TableName
            ' Only the generated table name is needed, so the temporary table is disposed straight
            ' away.
            dataTable.Dispose()
            Me.ClearBeforeFill = True
            ' Must follow the TableName assignment, since the table mapping is created from
            ' TableName.
            Me.InitializeAdapter()
		End Sub

		Public Overrides Sub InitializeAdapter()
			' "Table" is the default source table name a DataAdapter fill uses, so rows from the
			' select land in the table named TableName.
			Dim mapping as System.Data.Common.DataTableMapping = new System.Data.Common.DataTableMapping("Table", TableName)
			' Renames result columns: a value returned in "_Id" fills the row's Id column, while a
			' column returned without the underscore is not matched by this mapping.
			mapping.ColumnMappings.Add("_Id", "Id")
			mapping.ColumnMappings.Add("_Name", "Name")
			Me.Adapter.TableMappings.Add(mapping)

			m_SelectAllCommand = New SqlCommand()
            With m_SelectAllCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.CuttingToolGeometry.ComGeoTypeGetAll
                .UpdatedRowSource = UpdateRowSource.None
            End With

			Me.Adapter.SelectCommand = m_SelectAllCommand

			Dim comm As SqlCommand
            '//UPDATE COMMAND
            comm = New SqlCommand()
            With comm
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.CuttingToolGeometry.ComGeoTypeUpdate
                ' Parameter values come from each row's Current version of the Id and Name
                ' columns, so the edited values are what get sent.
                .Parameters.Add(New SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
                ' For a variable-length type the size caps what is sent: a 60-character Name is
                ' sent as its first 50 characters.
                .Parameters.Add(New SqlParameter("@Name", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With
            Me.Adapter.UpdateCommand = comm

            '//DELETE COMMAND
            comm = New SqlCommand
            With comm
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.CuttingToolGeometry.ComGeoTypeDelete
                ' Deletion is keyed by Id alone; Name plays no part in it.
                .Parameters.Add(New SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With
            Me.Adapter.DeleteCommand = comm

            '//INSERT COMMAND 
            comm = New SqlCommand
            With comm
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.CuttingToolGeometry.ComGeoTypeAdd

                ' The insert sends Id as well as Name, so every new row needs its Id filled in
                ' before it is saved.
                .Parameters.Add(New SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Name", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.OutputParameters

            End With
            Me.Adapter.InsertCommand = comm

		End Sub
 
	End Class

    ''' <summary>
    ''' Same structure as tblComGeoTypeTableAdapter, but bound to
    ''' tblCuttingToolCustomGeometryTypeDataTable and the GeometryType SQL texts.
    ''' </summary>
    Public Class tblCuttingToolCustomGeometryTypeTableAdapter
        Inherits TableAdapterBase


        Private m_Connection As SqlConnection


        Private m_SelectAllCommand As SqlCommand

        Public Sub New(ByVal sqlConnection As SqlConnection)
            ' Stored first for the same reason as in the other adapter: the commands built next
            ' take this connection.
            Me.m_Connection = sqlConnection
            Dim dataTable As New dsCuttingTools.tblCuttingToolCustomGeometryTypeDataTable
            Me.TableName = dataTable.TableName
            dataTable.Dispose()
            Me.ClearBeforeFill = True
            Me.InitializeAdapter()
        End Sub

        Public Overrides Sub InitializeAdapter()
            Dim mapping As System.Data.Common.DataTableMapping = New System.Data.Common.DataTableMapping("Table", TableName)
            ' Maps the same "_Id" and "_Name" result columns as the other adapter, so the
            ' GeometryType select must return those column names.
            mapping.ColumnMappings.Add("_Id", "Id")
            mapping.ColumnMappings.Add("_Name", "Name")
            Me.Adapter.TableMappings.Add(mapping)

            m_SelectAllCommand = New SqlCommand()
            With m_SelectAllCommand
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.CuttingToolGeometry.GeometryTypeGetAll
                .UpdatedRowSource = UpdateRowSource.None
            End With

            Me.Adapter.SelectCommand = m_SelectAllCommand

            Dim comm As SqlCommand
            '//UPDATE COMMAND
            comm = New SqlCommand()
            With comm
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.CuttingToolGeometry.GeometryTypeUpdate
                ' Both update parameters read the Current row version, with Id as a 4-byte int and
                ' Name capped at 50 characters.
                .Parameters.Add(New SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Name", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With
            Me.Adapter.UpdateCommand = comm

            '//DELETE COMMAND
            comm = New SqlCommand
            With comm
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.CuttingToolGeometry.GeometryTypeDelete
                .Parameters.Add(New SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.None
            End With
            Me.Adapter.DeleteCommand = comm

            '//INSERT COMMAND 
            comm = New SqlCommand
            With comm
                .Connection = m_Connection
                .CommandType = CommandType.Text
                .CommandText = SQLProcedures.CuttingToolGeometry.GeometryTypeAdd

                ' As in the other adapter, Id is passed as input to the insert, so callers supply
                ' it on each new row.
                .Parameters.Add(New SqlParameter("@Id", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Id", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Name", SqlDbType.NVarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "Name", DataRowVersion.Current, Nothing))
                .UpdatedRowSource = UpdateRowSource.OutputParameters

            End With
            Me.Adapter.InsertCommand = comm

        End Sub

    End Class

End Namespace
