' Base class for table adapters that share one lazily created SqlDataAdapter. A subclass
' implements InitializeAdapter and calls SetCommands with its SELECT text. SetCommands binds a
' connection and has a SqlCommandBuilder derive delete, update and insert commands from that
' query. Fill loads a table only if its name matches TableName, and the Update overloads send row
' changes back through the derived commands. SetCommands therefore has to run before Fill or
' Update.
Imports System.Data.SqlClient


Namespace DataSets
Public MustInherit Class TableAdapterBase
    Implements IDisposable
    Implements ITableAdapter

    ''' <summary>
    ''' Created on first read of Adapter, so SetCommands, Fill and every Update overload act on the
    ''' same instance.
    ''' </summary>
    Private WithEvents m_adapter As SqlDataAdapter
    Private m_SqlBuilder As SqlCommandBuilder
    Private m_clearBeforeFill As Boolean
    Private m_TableName As String

    Public MustOverride Sub InitializeAdapter() Implements ITableAdapter.InitializeAdapter

    Protected Sub SetCommands(ByVal SelectCommandText As String)
        ' The select command gets its connection before the builder runs, because the builder
        ' reads the query's schema through it when generating the other commands.
        Adapter.SelectCommand = New SqlCommand()

        With m_adapter.SelectCommand
            .Connection = Database.DataConnection.SQLConnection()
            .CommandType = CommandType.Text
            .CommandText = SelectCommandText
            .UpdatedRowSource = UpdateRowSource.None
        End With

        m_SqlBuilder = New SqlCommandBuilder()
        With m_SqlBuilder
            .DataAdapter = m_adapter
            .DataAdapter.SelectCommand = Adapter.SelectCommand

            ' SetAllValues makes the UPDATE write every column, not only the changed ones, and
            ' OverwriteChanges keys the WHERE clause on the primary key alone, so the last writer
            ' wins.
            .SetAllValues = True
            .ConflictOption = ConflictOption.OverwriteChanges

            ' Passing True names the generated parameters after their columns instead of numbering
            ' them.
            Adapter.DeleteCommand = .GetDeleteCommand(True)
            Adapter.UpdateCommand = .GetUpdateCommand(True)
            Adapter.InsertCommand = .GetInsertCommand(True)
        End With
    End Sub


    Private Sub SetCommandsIfaces(ByVal SelectCommandText As String) Implements ITableAdapter.SetCommands
        SetCommands(SelectCommandText)
    End Sub

    Public Function Fill(ByVal dataTable As System.Data.DataTable) As Integer Implements ITableAdapter.Fill

        ' A table named, for example, "Orders" passes only when TableName is also "Orders"; any
        ' other table is rejected before the database is touched.
        If (Me.TableName <> dataTable.TableName) Then
            Throw New Exception("Invalid Table: expected type (" & TableName & ").")
        End If

        If (Me.ClearBeforeFill = True) Then
            ' Without clearing, Fill adds the fetched rows to the existing ones, or refreshes them
            ' when the table has a primary key.
            dataTable.Clear()
        End If

        Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
        Return returnValue
    End Function

    Public ReadOnly Property Adapter() As SqlDataAdapter Implements ITableAdapter.Adapter
        Get
            If m_adapter Is Nothing Then
                m_adapter = New SqlDataAdapter()
            End If
            Return m_adapter
        End Get
    End Property

    Public Property ClearBeforeFill() As Boolean Implements ITableAdapter.ClearBeforeFill
        Get
            Return m_clearBeforeFill
        End Get
        Set(ByVal value As Boolean)
            m_clearBeforeFill = value
        End Set
    End Property

    Public Property TableName() As String Implements ITableAdapter.TableName
        Get
            Return m_TableName
        End Get
        Set(ByVal value As String)
            m_TableName = value
        End Set
    End Property

    Public Overridable Function Update(ByVal DataSet As DataSet, ByVal dataTable As DataTable) As Integer
        ' The table is picked by the passed table's own name, while the DataSet-only overload uses
        ' TableName.
        Return Me.Adapter.Update(DataSet, dataTable.TableName)
    End Function

    Public Overridable Function Update(ByVal dataTable As DataTable) As Integer
        Try
            Return Me.Adapter.Update(dataTable)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Overridable Function Update(ByVal dataSet As DataSet) As Integer
        Try
            Return Me.Adapter.Update(dataSet, Me.TableName)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Overridable Function Update(ByVal dataRow As DataRow) As Integer
        Dim returnValue As Integer
        Try
            ' The adapter's Update accepts an array, so the single row is wrapped in a one-element
            ' array.
            returnValue = Me.Adapter.Update(New DataRow() {dataRow})
        Catch ex As Exception
            Throw ex
        End Try
        Return returnValue
    End Function

    Public Overridable Function Update(ByVal dataRows As DataRow()) As Integer
        Try
            Return Me.Adapter.Update(dataRows)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                m_SqlBuilder.Dispose()
            End If
        End If
        ' The flag is set even when disposing is False.
        Me.disposedValue = True
    End Sub
#Region " IDisposable Support "
    Private disposedValue As Boolean = False

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
        System.GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class

End Namespace
