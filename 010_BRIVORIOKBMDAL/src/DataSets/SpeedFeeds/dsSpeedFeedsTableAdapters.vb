Imports System.Data.Common
Imports System.Data.SqlClient

Namespace DataSets.SpeedFeeds

    ''' <summary>
    ''' Adapter for the cutter material table: all rows or those of one standard, saved back through
    ''' SQLProcedures.CutterMaterial.
    ''' </summary>
    Public Class tblCutterMaterialTableAdapter
        Inherits TableAdapterBase

        ''' <summary>
        ''' Connection shared by the four commands built in InitializeAdapter. It is assigned first
        ''' in New because those commands are created from it.
        ''' </summary>
        Private m_Connection As SqlConnection
        ''' <summary>
        ''' Held so FillByStandardId can pass it to FillBy next to the by-standard SQL.
        ''' </summary>
        Private m_SelectAllCommand As SqlCommand

        Public Sub New(ByVal sqlConnection As SqlConnection)
            m_Connection = sqlConnection
            ' This name is the target of the table mapping made in InitializeAdapter, so it has to
            ' be set before that call.
            Me.TableName = "tblCutterMaterial"
            Me.ClearBeforeFill = True
            Me.InitializeAdapter()
        End Sub

        Public Overrides Sub InitializeAdapter()
            Dim tableMapping As New DataTableMapping("Table", Me.TableName)
            tableMapping.ColumnMappings.Add("_Id", "Id")
            tableMapping.ColumnMappings.Add("_Name", "Name")
            ' The server's "_StandardId" lands in a column named Standard, not StandardId. Insert
            ' and update read that same column for @StandardId.
            tableMapping.ColumnMappings.Add("_StandardId", "Standard")
            Me.Adapter.TableMappings.Add(tableMapping)

            ' All four commands use UpdateRowSource.None, so a save never changes the row from the
            ' server's reply.
            m_SelectAllCommand = NewCommand(m_Connection, SQLProcedures.CutterMaterial.GetAll(), UpdateRowSource.None)
            Me.Adapter.SelectCommand = m_SelectAllCommand
            Me.Adapter.InsertCommand = NewCommand(m_Connection, SQLProcedures.CutterMaterial.Add(), UpdateRowSource.None, _
                ColumnParameter("@Id", SqlDbType.UniqueIdentifier, "Id"), ColumnParameter("@Name", SqlDbType.NVarChar, "Name"), ColumnParameter("@StandardId", SqlDbType.UniqueIdentifier, "Standard"))
            ' @Id comes from the Original version, so an edited Id still reaches the stored row.
            ' Name and Standard are sent with their current values.
            Me.Adapter.UpdateCommand = NewCommand(m_Connection, SQLProcedures.CutterMaterial.Update(), UpdateRowSource.None, _
                ColumnParameter("@Id", SqlDbType.UniqueIdentifier, "Id", DataRowVersion.Original), ColumnParameter("@Name", SqlDbType.NVarChar, "Name"), ColumnParameter("@StandardId", SqlDbType.UniqueIdentifier, "Standard"))
            ' The delete parameter is named after the table (@CutterMaterialId) rather than @Id.
            ' It takes the Original Id because a deleted row keeps only that version.
            Me.Adapter.DeleteCommand = NewCommand(m_Connection, SQLProcedures.CutterMaterial.Delete(), UpdateRowSource.None, _
                ColumnParameter("@CutterMaterialId", SqlDbType.UniqueIdentifier, "Id", DataRowVersion.Original))
        End Sub

        Public Function FillByStandardId(ByVal dataTable As DataTable, ByVal StandardId As Guid) As Integer
            Return FillBy(Me, m_SelectAllCommand, dataTable, SQLProcedures.CutterMaterial.GetAllByStandard(), New SqlParameter("@StandardId", StandardId))
        End Function
    End Class

    ''' <summary>
    ''' Adapter for the operation table: all rows or those of one standard, saved back through
    ''' SQLProcedures.Operation.
    ''' </summary>
    Public Class tblOperationTableAdapter
        Inherits TableAdapterBase

        Private m_Connection As SqlConnection
        ''' <summary>
        ''' As in the other adapters, this command is passed to FillBy by the filtered fill below.
        ''' </summary>
        Private m_SelectAllCommand As SqlCommand

        Public Sub New(ByVal sqlConnection As SqlConnection)
            m_Connection = sqlConnection
            ' Set before InitializeAdapter, which maps the result into the table of this name.
            Me.TableName = "tblOperation"
            Me.ClearBeforeFill = True
            Me.InitializeAdapter()
        End Sub

        Public Overrides Sub InitializeAdapter()
            Dim tableMapping As New DataTableMapping("Table", Me.TableName)
            tableMapping.ColumnMappings.Add("_Id", "Id")
            tableMapping.ColumnMappings.Add("_Name", "Name")
            ' Same mapping as the cutter material adapter: "_StandardId" becomes the Standard
            ' column the commands read.
            tableMapping.ColumnMappings.Add("_StandardId", "Standard")
            Me.Adapter.TableMappings.Add(tableMapping)

            m_SelectAllCommand = NewCommand(m_Connection, SQLProcedures.Operation.GetAll(), UpdateRowSource.None)
            Me.Adapter.SelectCommand = m_SelectAllCommand
            Me.Adapter.InsertCommand = NewCommand(m_Connection, SQLProcedures.Operation.Add(), UpdateRowSource.None, _
                ColumnParameter("@Id", SqlDbType.UniqueIdentifier, "Id"), ColumnParameter("@Name", SqlDbType.NVarChar, "Name"), ColumnParameter("@StandardId", SqlDbType.UniqueIdentifier, "Standard"))
            ' Update locates the row by its Original Id and writes the current Name and Standard.
            Me.Adapter.UpdateCommand = NewCommand(m_Connection, SQLProcedures.Operation.Update(), UpdateRowSource.None, _
                ColumnParameter("@Id", SqlDbType.UniqueIdentifier, "Id", DataRowVersion.Original), ColumnParameter("@Name", SqlDbType.NVarChar, "Name"), ColumnParameter("@StandardId", SqlDbType.UniqueIdentifier, "Standard"))
            ' @OperationId, read from the Original Id of the deleted row.
            Me.Adapter.DeleteCommand = NewCommand(m_Connection, SQLProcedures.Operation.Delete(), UpdateRowSource.None, _
                ColumnParameter("@OperationId", SqlDbType.UniqueIdentifier, "Id", DataRowVersion.Original))
        End Sub

        Public Function FillByStandardId(ByVal dataTable As DataTable, ByVal StandardId As Guid) As Integer
            Return FillBy(Me, m_SelectAllCommand, dataTable, SQLProcedures.Operation.GetAllByStandard(), New SqlParameter("@StandardId", StandardId))
        End Function
    End Class

    ''' <summary>
    ''' Adapter for the part material class table: all rows, one class or the classes of one
    ''' standard, saved back through SQLProcedures.PartMaterialClass.
    ''' </summary>
    Public Class tblPartMaterialClassTableAdapter
        Inherits TableAdapterBase

        Private m_Connection As SqlConnection
        Private m_SelectAllCommand As SqlCommand

        Public Sub New(ByVal sqlConnection As SqlConnection)
            m_Connection = sqlConnection
            Me.TableName = "tblPartMaterialClass"
            Me.ClearBeforeFill = True
            Me.InitializeAdapter()
        End Sub

        Public Overrides Sub InitializeAdapter()
            Dim tableMapping As New DataTableMapping("Table", Me.TableName)
            tableMapping.ColumnMappings.Add("_Id", "Id")
            ' DataSource is the extra column of this table compared with operations and cutter
            ' materials. Insert and update send it as an Int.
            tableMapping.ColumnMappings.Add("_DataSource", "DataSource")
            tableMapping.ColumnMappings.Add("_Name", "Name")
            tableMapping.ColumnMappings.Add("_StandardId", "Standard")
            Me.Adapter.TableMappings.Add(tableMapping)

            m_SelectAllCommand = NewCommand(m_Connection, SQLProcedures.PartMaterialClass.GetAll(), UpdateRowSource.None)
            Me.Adapter.SelectCommand = m_SelectAllCommand
            Me.Adapter.InsertCommand = NewCommand(m_Connection, SQLProcedures.PartMaterialClass.Add(), UpdateRowSource.None, _
                ColumnParameter("@Id", SqlDbType.UniqueIdentifier, "Id"), ColumnParameter("@DataSource", SqlDbType.Int, "DataSource"), _
                ColumnParameter("@Name", SqlDbType.NVarChar, "Name"), ColumnParameter("@StandardId", SqlDbType.UniqueIdentifier, "Standard"))
            ' Update locates the row by its Original Id. DataSource, Name and Standard go with
            ' their current values.
            Me.Adapter.UpdateCommand = NewCommand(m_Connection, SQLProcedures.PartMaterialClass.Update(), UpdateRowSource.None, _
                ColumnParameter("@Id", SqlDbType.UniqueIdentifier, "Id", DataRowVersion.Original), ColumnParameter("@DataSource", SqlDbType.Int, "DataSource"), _
                ColumnParameter("@Name", SqlDbType.NVarChar, "Name"), ColumnParameter("@StandardId", SqlDbType.UniqueIdentifier, "Standard"))
            ' @PartMaterialClassId carries the Original Id of the row being deleted.
            Me.Adapter.DeleteCommand = NewCommand(m_Connection, SQLProcedures.PartMaterialClass.Delete(), UpdateRowSource.None, _
                ColumnParameter("@PartMaterialClassId", SqlDbType.UniqueIdentifier, "Id", DataRowVersion.Original))
        End Sub

        Public Overloads Function Fill(ByVal dataTable As DataTable, ByVal Id As Guid) As Integer
            Return FillBy(Me, m_SelectAllCommand, dataTable, SQLProcedures.PartMaterialClass.GetById(), New SqlParameter("@PartMaterialClassId", Id))
        End Function

        Public Function FillByStandardId(ByVal dataTable As DataTable, ByVal StandardId As Guid) As Integer
            Return FillBy(Me, m_SelectAllCommand, dataTable, SQLProcedures.PartMaterialClass.GetAllByStandard(), New SqlParameter("@StandardId", StandardId))
        End Function
    End Class

    ''' <summary>
    ''' Adapter for the part material condition table: all rows, one condition, the conditions of
    ''' one standard or of one class in a standard, saved back through
    ''' SQLProcedures.PartMaterialCondition.
    ''' </summary>
    Public Class tblPartMaterialConditionTableAdapter
        Inherits TableAdapterBase

        Private m_Connection As SqlConnection
        Private m_SelectAllCommand As SqlCommand

        Public Sub New(ByVal sqlConnection As SqlConnection)
            m_Connection = sqlConnection
            Me.TableName = "tblPartMaterialCondition"
            Me.ClearBeforeFill = True
            Me.InitializeAdapter()
        End Sub

        Public Overrides Sub InitializeAdapter()
            Dim tableMapping As New DataTableMapping("Table", Me.TableName)
            ' Same three mapped columns as operations: Id, Name, and "_StandardId" as Standard.
            tableMapping.ColumnMappings.Add("_Id", "Id")
            tableMapping.ColumnMappings.Add("_Name", "Name")
            tableMapping.ColumnMappings.Add("_StandardId", "Standard")
            Me.Adapter.TableMappings.Add(tableMapping)

            m_SelectAllCommand = NewCommand(m_Connection, SQLProcedures.PartMaterialCondition.GetAll(), UpdateRowSource.None)
            Me.Adapter.SelectCommand = m_SelectAllCommand
            Me.Adapter.InsertCommand = NewCommand(m_Connection, SQLProcedures.PartMaterialCondition.Add(), UpdateRowSource.None, _
                ColumnParameter("@Id", SqlDbType.UniqueIdentifier, "Id"), ColumnParameter("@Name", SqlDbType.NVarChar, "Name"), ColumnParameter("@StandardId", SqlDbType.UniqueIdentifier, "Standard"))
            ' Update locates the row by its Original Id and sends the current Name and Standard.
            Me.Adapter.UpdateCommand = NewCommand(m_Connection, SQLProcedures.PartMaterialCondition.Update(), UpdateRowSource.None, _
                ColumnParameter("@Id", SqlDbType.UniqueIdentifier, "Id", DataRowVersion.Original), ColumnParameter("@Name", SqlDbType.NVarChar, "Name"), ColumnParameter("@StandardId", SqlDbType.UniqueIdentifier, "Standard"))
            Me.Adapter.DeleteCommand = NewCommand(m_Connection, SQLProcedures.PartMaterialCondition.Delete(), UpdateRowSource.None, _
                ColumnParameter("@PartMaterialConditionId", SqlDbType.UniqueIdentifier, "Id", DataRowVersion.Original))
        End Sub

        Public Overloads Function Fill(ByVal dataTable As DataTable, ByVal Id As Guid) As Integer
            Return FillBy(Me, m_SelectAllCommand, dataTable, SQLProcedures.PartMaterialCondition.GetById(), New SqlParameter("@PartMaterialConditionId", Id))
        End Function

        Public Function FillByStandardId(ByVal dataTable As DataTable, ByVal StandardId As Guid) As Integer
            Return FillBy(Me, m_SelectAllCommand, dataTable, SQLProcedures.PartMaterialCondition.GetAllByStandard(), New SqlParameter("@StandardId", StandardId))
        End Function

        Public Function FillByMaterialClass_Standard(ByVal dataTable As DataTable, ByVal ClassId As Guid, ByVal StandardId As Guid) As Integer
            Return FillBy(Me, m_SelectAllCommand, dataTable, SQLProcedures.PartMaterialCondition.GetByClassId(), New SqlParameter("@ClassId", ClassId), New SqlParameter("@StandardId", StandardId))
        End Function
    End Class

    ''' <summary>
    ''' Adapter for the part material group table (one row per class and condition pair): all rows,
    ''' those of one standard, of one class or of one class and condition in a standard, saved back
    ''' through SQLProcedures.PartMaterialGroup.
    ''' </summary>
    Public Class tblPartMaterialGroupTableAdapter
        Inherits TableAdapterBase

        Private m_Connection As SqlConnection
        Private m_SelectAllCommand As SqlCommand

        Public Sub New(ByVal sqlConnection As SqlConnection)
            m_Connection = sqlConnection
            Me.TableName = "tblPartMaterialGroup"
            Me.ClearBeforeFill = True
            Me.InitializeAdapter()
        End Sub

        Public Overrides Sub InitializeAdapter()
            Dim tableMapping As New DataTableMapping("Table", Me.TableName)
            tableMapping.ColumnMappings.Add("_Id", "Id")
            ' "_ClassId" and "_ConditionId" map to PartMaterialClassId and
            ' PartMaterialConditionId, the columns a group row uses to name its class and
            ' condition.
            tableMapping.ColumnMappings.Add("_ClassId", "PartMaterialClassId")
            tableMapping.ColumnMappings.Add("_ConditionId", "PartMaterialConditionId")
            tableMapping.ColumnMappings.Add("_StandardId", "Standard")
            Me.Adapter.TableMappings.Add(tableMapping)

            m_SelectAllCommand = NewCommand(m_Connection, SQLProcedures.PartMaterialGroup.GetAll(), UpdateRowSource.None)
            Me.Adapter.SelectCommand = m_SelectAllCommand
            ' Insert writes all four columns from their current values; Id is sent from the row
            ' like the others.
            Me.Adapter.InsertCommand = NewCommand(m_Connection, SQLProcedures.PartMaterialGroup.Add(), UpdateRowSource.None, _
                ColumnParameter("@Id", SqlDbType.UniqueIdentifier, "Id"), ColumnParameter("@ClassId", SqlDbType.UniqueIdentifier, "PartMaterialClassId"), _
                ColumnParameter("@ConditionId", SqlDbType.UniqueIdentifier, "PartMaterialConditionId"), ColumnParameter("@StandardId", SqlDbType.UniqueIdentifier, "Standard"))
            ' Only Id is read from the Original version. Class, condition and standard are written
            ' as they stand now, so a row can be moved to another pair.
            Me.Adapter.UpdateCommand = NewCommand(m_Connection, SQLProcedures.PartMaterialGroup.Update(), UpdateRowSource.None, _
                ColumnParameter("@Id", SqlDbType.UniqueIdentifier, "Id", DataRowVersion.Original), ColumnParameter("@ClassId", SqlDbType.UniqueIdentifier, "PartMaterialClassId"), _
                ColumnParameter("@ConditionId", SqlDbType.UniqueIdentifier, "PartMaterialConditionId"), ColumnParameter("@StandardId", SqlDbType.UniqueIdentifier, "Standard"))
            ' @PartMaterialGroupId carries the Original Id of the deleted row.
            Me.Adapter.DeleteCommand = NewCommand(m_Connection, SQLProcedures.PartMaterialGroup.Delete(), UpdateRowSource.None, _
                ColumnParameter("@PartMaterialGroupId", SqlDbType.UniqueIdentifier, "Id", DataRowVersion.Original))
        End Sub

        Public Function FillByStandardId(ByVal dataTable As DataTable, ByVal StandardId As Guid) As Integer
            Return FillBy(Me, m_SelectAllCommand, dataTable, SQLProcedures.PartMaterialGroup.GetAllByStandard(), New SqlParameter("@StandardId", StandardId))
        End Function

        Public Function FillByMaterialClass_Standard(ByVal dataTable As DataTable, ByVal ClassId As Guid, ByVal StandardId As Guid) As Integer
            Return FillBy(Me, m_SelectAllCommand, dataTable, SQLProcedures.PartMaterialGroup.GetByClassId(), New SqlParameter("@ClassId", ClassId), New SqlParameter("@StandardId", StandardId))
        End Function

        Public Function FillByMaterialClass_MaterialCondition_Standard(ByVal dataTable As DataTable, ByVal ClassId As Guid, ByVal ConditionId As Guid, ByVal StandardId As Guid) As Integer
            Return FillBy(Me, m_SelectAllCommand, dataTable, SQLProcedures.PartMaterialGroup.GetByClass_Condition(), _
                New SqlParameter("@ClassId", ClassId), New SqlParameter("@ConditionId", ConditionId), New SqlParameter("@StandardId", StandardId))
        End Function
    End Class

End Namespace
