Imports System.Data.Common
Imports System.Data.SqlClient

Namespace DataSets.PartsFeaturesProcesses

    ''' <summary>
    ''' Adapter for the feature case table: all cases or those of one part type's feature types,
    ''' saved back through SQLProcedures.FeatureCase. IntId is numbered by the server and is not
    ''' written.
    ''' </summary>
    Public Class tblFeatureCaseTableAdapter
        Inherits TableAdapterBase

        ''' <summary>
        ''' Every command of this adapter is built on this connection. It is stored before
        ''' InitializeAdapter runs because each NewCommand call reads it.
        ''' </summary>
        Private m_Connection As SqlConnection
        ''' <summary>
        ''' Kept in its own field so FillByPartType can hand it to FillBy together with the
        ''' part-type SQL.
        ''' </summary>
        Private m_SelectAllCommand As SqlCommand

        Public Sub New(ByVal sqlConnection As SqlConnection)
            m_Connection = sqlConnection
            ' TableName must be set before InitializeAdapter, because the table mapping is built
            ' from it.
            Me.TableName = "tblFeatureCase"
            Me.ClearBeforeFill = True
            Me.InitializeAdapter()
        End Sub

        Public Overrides Sub InitializeAdapter()
            ' Maps the result set's columns into the named table: "_Id" arrives as FeatureCaseId.
            ' Under the adapter's default mapping action, columns with no mapping keep their own
            ' names.
            Dim tableMapping As New DataTableMapping("Table", Me.TableName)
            tableMapping.ColumnMappings.Add("_Id", "FeatureCaseId")
            tableMapping.ColumnMappings.Add("_FeatureTypeId", "FeatureTypeId")
            Me.Adapter.TableMappings.Add(tableMapping)

            ' UpdateRowSource.None on each command means nothing the server returns is written
            ' back into the row. Server-set values show up only after the next fill.
            m_SelectAllCommand = NewCommand(m_Connection, SQLProcedures.FeatureCase.GetAll(), UpdateRowSource.None)
            Me.Adapter.SelectCommand = m_SelectAllCommand
            Me.Adapter.InsertCommand = NewCommand(m_Connection, SQLProcedures.FeatureCase.Add(), UpdateRowSource.None, _
                ColumnParameter("@Id", SqlDbType.UniqueIdentifier, "FeatureCaseId"), ColumnParameter("@FeatureTypeId", SqlDbType.UniqueIdentifier, "FeatureTypeId"))
            ' The key is read from the Original row version, so a row whose FeatureCaseId was
            ' edited still updates the row it was loaded as. FeatureTypeId sends the current
            ' value.
            Me.Adapter.UpdateCommand = NewCommand(m_Connection, SQLProcedures.FeatureCase.Update(), UpdateRowSource.None, _
                ColumnParameter("@Id", SqlDbType.UniqueIdentifier, "FeatureCaseId", DataRowVersion.Original), ColumnParameter("@FeatureTypeId", SqlDbType.UniqueIdentifier, "FeatureTypeId"))
            ' Delete also reads the Original version, since a deleted row no longer has current
            ' values to read.
            Me.Adapter.DeleteCommand = NewCommand(m_Connection, SQLProcedures.FeatureCase.Delete(), UpdateRowSource.None, _
                ColumnParameter("@Id", SqlDbType.UniqueIdentifier, "FeatureCaseId", DataRowVersion.Original))
        End Sub

        Public Function FillByPartType(ByVal dataTable As DataTable, ByVal PartTypeId As Guid) As Integer
            Return FillBy(Me, m_SelectAllCommand, dataTable, SQLProcedures.FeatureCase.GetByPartTypeid(), New SqlParameter("@PartTypeId", PartTypeId))
        End Function
    End Class

    ''' <summary>
    ''' Adapter for the link rows between part types (Id) and feature types: all links or those of
    ''' one part type, saved back through the index SQL of SQLProcedures.FeatureType.
    ''' </summary>
    Public Class tblFeatureTypeIndexTableAdapter
        Inherits TableAdapterBase

        Private m_Connection As SqlConnection
        Private m_SelectAllCommand As SqlCommand

        Public Sub New(ByVal sqlConnection As SqlConnection)
            m_Connection = sqlConnection
            Me.TableName = "tblFeatureTypeIndex"
            Me.ClearBeforeFill = True
            Me.InitializeAdapter()
        End Sub

        Public Overrides Sub InitializeAdapter()
            Dim tableMapping As New DataTableMapping("Table", Me.TableName)
            ' Here the part type is held in a column named Id, so "_PartTypeId" from the server
            ' maps to Id, and every command below reads the part type from that column.
            tableMapping.ColumnMappings.Add("_PartTypeId", "Id")
            tableMapping.ColumnMappings.Add("_FeatureTypeId", "FeatureTypeId")
            Me.Adapter.TableMappings.Add(tableMapping)

            m_SelectAllCommand = NewCommand(m_Connection, SQLProcedures.FeatureType.IndexGetAll(), UpdateRowSource.None)
            Me.Adapter.SelectCommand = m_SelectAllCommand
            Me.Adapter.InsertCommand = NewCommand(m_Connection, SQLProcedures.FeatureType.IndexAdd(), UpdateRowSource.None, _
                ColumnParameter("@PartTypeId", SqlDbType.UniqueIdentifier, "Id"), ColumnParameter("@FeatureTypeId", SqlDbType.UniqueIdentifier, "FeatureTypeId"))
            ' The update sends both the new pair and the original pair of ids. For example,
            ' changing FeatureTypeId from A to B sends @FeatureTypeId = B and
            ' @FeatureTypeIdOriginal = A, with the same pattern for the part type.
            Me.Adapter.UpdateCommand = NewCommand(m_Connection, SQLProcedures.FeatureType.IndexUpdate(), UpdateRowSource.None, _
                ColumnParameter("@PartTypeId", SqlDbType.UniqueIdentifier, "Id"), ColumnParameter("@FeatureTypeId", SqlDbType.UniqueIdentifier, "FeatureTypeId"), _
                ColumnParameter("@PartTypeIdOriginal", SqlDbType.UniqueIdentifier, "Id", DataRowVersion.Original), _
                ColumnParameter("@FeatureTypeIdOriginal", SqlDbType.UniqueIdentifier, "FeatureTypeId", DataRowVersion.Original))
            ' Both ids come from the Original version, the only values a deleted row still holds.
            Me.Adapter.DeleteCommand = NewCommand(m_Connection, SQLProcedures.FeatureType.IndexDelete(), UpdateRowSource.None, _
                ColumnParameter("@PartId", SqlDbType.UniqueIdentifier, "Id", DataRowVersion.Original), _
                ColumnParameter("@FeatureTypeId", SqlDbType.UniqueIdentifier, "FeatureTypeId", DataRowVersion.Original))
        End Sub

        Public Function FillByPartType(ByVal dataTable As DataTable, ByVal PartTypeId As Guid) As Integer
            Return FillBy(Me, m_SelectAllCommand, dataTable, SQLProcedures.FeatureType.IndexGetByPartType(), New SqlParameter("@PartTypeId", PartTypeId))
        End Function
    End Class

End Namespace
