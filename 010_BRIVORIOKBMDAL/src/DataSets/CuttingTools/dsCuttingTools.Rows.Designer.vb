' The parts of the typed DataSet dsCuttingTools that its other pieces declare and use but do not hold:
' the row classes, their change events and handlers, and the table members and tables missing.
Option Strict Off
Option Explicit On

Namespace DataSets.CuttingTools
Partial Public Class dsCuttingTools

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblComGeoTypeRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblComGeoTypeRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblComGeoTypeRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblComGeoTypeRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Public Delegate Sub tblComGeoTypeRowChangeEventHandler(ByVal sender As Object, ByVal e As tblComGeoTypeRowChangeEvent)

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblCuttingToolRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblCuttingToolRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblCuttingToolRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblCuttingToolRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Public Delegate Sub tblCuttingToolRowChangeEventHandler(ByVal sender As Object, ByVal e As tblCuttingToolRowChangeEvent)

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class tblCuttingToolCustomGeometryTypeDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblCuttingToolCustomGeometryTypeRow)

        Private columnId As Global.System.Data.DataColumn

        Private columnName As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "tblCuttingToolCustomGeometryType"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property IdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnId
            End Get
        End Property

        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As tblCuttingToolCustomGeometryTypeRow
            Get
                Return CType(Me.Rows(index),tblCuttingToolCustomGeometryTypeRow)
            End Get
        End Property

        Public Event tblCuttingToolCustomGeometryTypeRowChanging As tblCuttingToolCustomGeometryTypeRowChangeEventHandler

        Public Event tblCuttingToolCustomGeometryTypeRowChanged As tblCuttingToolCustomGeometryTypeRowChangeEventHandler

        Public Event tblCuttingToolCustomGeometryTypeRowDeleting As tblCuttingToolCustomGeometryTypeRowChangeEventHandler

        Public Event tblCuttingToolCustomGeometryTypeRowDeleted As tblCuttingToolCustomGeometryTypeRowChangeEventHandler

        Public Overloads Sub AddtblCuttingToolCustomGeometryTypeRow(ByVal row As tblCuttingToolCustomGeometryTypeRow)
            Me.Rows.Add(row)
        End Sub

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblCuttingToolCustomGeometryTypeDataTable = CType(MyBase.Clone,tblCuttingToolCustomGeometryTypeDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblCuttingToolCustomGeometryTypeDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnId = MyBase.Columns("Id")
            Me.columnName = MyBase.Columns("Name")
        End Sub

        Private Sub InitClass()
            Me.columnId = New Global.System.Data.DataColumn("Id", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnId)
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnId}, true))
            Me.columnId.AllowDBNull = false
            Me.columnId.Unique = true
        End Sub

        Public Function NewtblCuttingToolCustomGeometryTypeRow() As tblCuttingToolCustomGeometryTypeRow
            Return CType(Me.NewRow,tblCuttingToolCustomGeometryTypeRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCuttingToolCustomGeometryTypeRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblCuttingToolCustomGeometryTypeRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblCuttingToolCustomGeometryTypeRowChangedEvent) Is Nothing) Then
                RaiseEvent tblCuttingToolCustomGeometryTypeRowChanged(Me, New tblCuttingToolCustomGeometryTypeRowChangeEvent(CType(e.Row,tblCuttingToolCustomGeometryTypeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblCuttingToolCustomGeometryTypeRowChangingEvent) Is Nothing) Then
                RaiseEvent tblCuttingToolCustomGeometryTypeRowChanging(Me, New tblCuttingToolCustomGeometryTypeRowChangeEvent(CType(e.Row,tblCuttingToolCustomGeometryTypeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblCuttingToolCustomGeometryTypeRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblCuttingToolCustomGeometryTypeRowDeleted(Me, New tblCuttingToolCustomGeometryTypeRowChangeEvent(CType(e.Row,tblCuttingToolCustomGeometryTypeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblCuttingToolCustomGeometryTypeRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblCuttingToolCustomGeometryTypeRowDeleting(Me, New tblCuttingToolCustomGeometryTypeRowChangeEvent(CType(e.Row,tblCuttingToolCustomGeometryTypeRow), e.Action))
            End If
        End Sub

        Public Sub RemovetblCuttingToolCustomGeometryTypeRow(ByVal row As tblCuttingToolCustomGeometryTypeRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblCuttingToolCustomGeometryTypeRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblCuttingToolCustomGeometryTypeRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblCuttingToolCustomGeometryTypeRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblCuttingToolCustomGeometryTypeRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Public Delegate Sub tblCuttingToolCustomGeometryTypeRowChangeEventHandler(ByVal sender As Object, ByVal e As tblCuttingToolCustomGeometryTypeRowChangeEvent)

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class tblCuttingToolGeometryDataTable
        Public Sub New()
            MyBase.New
            Me.TableName = "tblCuttingToolGeometry"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property IdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnId
            End Get
        End Property

        Public ReadOnly Property CuttingToolIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCuttingToolId
            End Get
        End Property

        Public ReadOnly Property ComGeoTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnComGeoType
            End Get
        End Property

        Public ReadOnly Property SPxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSPx
            End Get
        End Property

        Public ReadOnly Property SPyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSPy
            End Get
        End Property

        Public ReadOnly Property SPzColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSPz
            End Get
        End Property

        Public ReadOnly Property EPxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEPx
            End Get
        End Property

        Public ReadOnly Property EPyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEPy
            End Get
        End Property

        Public ReadOnly Property EPzColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEPz
            End Get
        End Property

        Public ReadOnly Property CPxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCPx
            End Get
        End Property

        Public ReadOnly Property CPyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCPy
            End Get
        End Property

        Public ReadOnly Property CPzColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCPz
            End Get
        End Property

        Public ReadOnly Property RadiusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRadius
            End Get
        End Property

        Public ReadOnly Property StartAngleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStartAngle
            End Get
        End Property

        Public ReadOnly Property EndAngleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEndAngle
            End Get
        End Property

        Public ReadOnly Property CustomTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCustomType
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As tblCuttingToolGeometryRow
            Get
                Return CType(Me.Rows(index),tblCuttingToolGeometryRow)
            End Get
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblCuttingToolGeometryRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblCuttingToolGeometryRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblCuttingToolGeometryRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblCuttingToolGeometryRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Public Delegate Sub tblCuttingToolGeometryRowChangeEventHandler(ByVal sender As Object, ByVal e As tblCuttingToolGeometryRowChangeEvent)

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class tblCuttingToolGroupDataTable
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCuttingToolGroupRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblCuttingToolGroupRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblCuttingToolGroupRowChangedEvent) Is Nothing) Then
                RaiseEvent tblCuttingToolGroupRowChanged(Me, New tblCuttingToolGroupRowChangeEvent(CType(e.Row,tblCuttingToolGroupRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblCuttingToolGroupRowChangingEvent) Is Nothing) Then
                RaiseEvent tblCuttingToolGroupRowChanging(Me, New tblCuttingToolGroupRowChangeEvent(CType(e.Row,tblCuttingToolGroupRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblCuttingToolGroupRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblCuttingToolGroupRowDeleted(Me, New tblCuttingToolGroupRowChangeEvent(CType(e.Row,tblCuttingToolGroupRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblCuttingToolGroupRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblCuttingToolGroupRowDeleting(Me, New tblCuttingToolGroupRowChangeEvent(CType(e.Row,tblCuttingToolGroupRow), e.Action))
            End If
        End Sub

        Public Sub RemovetblCuttingToolGroupRow(ByVal row As tblCuttingToolGroupRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblCuttingToolGroupRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblCuttingToolGroupRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblCuttingToolGroupRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblCuttingToolGroupRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Public Delegate Sub tblCuttingToolGroupRowChangeEventHandler(ByVal sender As Object, ByVal e As tblCuttingToolGroupRowChangeEvent)

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class tblCuttingToolGroupIndexDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblCuttingToolGroupIndexRow)

        Private columnToolGroupId As Global.System.Data.DataColumn

        Private columnToolId As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "tblCuttingToolGroupIndex"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property ToolGroupIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnToolGroupId
            End Get
        End Property

        Public ReadOnly Property ToolIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnToolId
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As tblCuttingToolGroupIndexRow
            Get
                Return CType(Me.Rows(index),tblCuttingToolGroupIndexRow)
            End Get
        End Property

        Public Event tblCuttingToolGroupIndexRowChanging As tblCuttingToolGroupIndexRowChangeEventHandler

        Public Event tblCuttingToolGroupIndexRowChanged As tblCuttingToolGroupIndexRowChangeEventHandler

        Public Event tblCuttingToolGroupIndexRowDeleting As tblCuttingToolGroupIndexRowChangeEventHandler

        Public Event tblCuttingToolGroupIndexRowDeleted As tblCuttingToolGroupIndexRowChangeEventHandler

        Public Overloads Sub AddtblCuttingToolGroupIndexRow(ByVal row As tblCuttingToolGroupIndexRow)
            Me.Rows.Add(row)
        End Sub

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblCuttingToolGroupIndexDataTable = CType(MyBase.Clone,tblCuttingToolGroupIndexDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblCuttingToolGroupIndexDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnToolGroupId = MyBase.Columns("ToolGroupId")
            Me.columnToolId = MyBase.Columns("ToolId")
        End Sub

        Private Sub InitClass()
            Me.columnToolGroupId = New Global.System.Data.DataColumn("ToolGroupId", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnToolGroupId)
            Me.columnToolId = New Global.System.Data.DataColumn("ToolId", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnToolId)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnToolGroupId, Me.columnToolId}, true))
            Me.columnToolGroupId.AllowDBNull = false
            Me.columnToolId.AllowDBNull = false
        End Sub

        Public Function NewtblCuttingToolGroupIndexRow() As tblCuttingToolGroupIndexRow
            Return CType(Me.NewRow,tblCuttingToolGroupIndexRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCuttingToolGroupIndexRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblCuttingToolGroupIndexRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblCuttingToolGroupIndexRowChangedEvent) Is Nothing) Then
                RaiseEvent tblCuttingToolGroupIndexRowChanged(Me, New tblCuttingToolGroupIndexRowChangeEvent(CType(e.Row,tblCuttingToolGroupIndexRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblCuttingToolGroupIndexRowChangingEvent) Is Nothing) Then
                RaiseEvent tblCuttingToolGroupIndexRowChanging(Me, New tblCuttingToolGroupIndexRowChangeEvent(CType(e.Row,tblCuttingToolGroupIndexRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblCuttingToolGroupIndexRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblCuttingToolGroupIndexRowDeleted(Me, New tblCuttingToolGroupIndexRowChangeEvent(CType(e.Row,tblCuttingToolGroupIndexRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblCuttingToolGroupIndexRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblCuttingToolGroupIndexRowDeleting(Me, New tblCuttingToolGroupIndexRowChangeEvent(CType(e.Row,tblCuttingToolGroupIndexRow), e.Action))
            End If
        End Sub

        Public Sub RemovetblCuttingToolGroupIndexRow(ByVal row As tblCuttingToolGroupIndexRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblCuttingToolGroupIndexRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblCuttingToolGroupIndexRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblCuttingToolGroupIndexRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblCuttingToolGroupIndexRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Public Delegate Sub tblCuttingToolGroupIndexRowChangeEventHandler(ByVal sender As Object, ByVal e As tblCuttingToolGroupIndexRowChangeEvent)

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class tblCuttingToolParameterDataTable
        Public Sub New()
            MyBase.New
            Me.TableName = "tblCuttingToolParameter"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property ValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnValue
            End Get
        End Property

        Public ReadOnly Property CLFileCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCLFileCode
            End Get
        End Property

        Public ReadOnly Property CuttingToolIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCuttingToolId
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblCuttingToolParameterRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblCuttingToolParameterRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblCuttingToolParameterRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblCuttingToolParameterRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Public Delegate Sub tblCuttingToolParameterRowChangeEventHandler(ByVal sender As Object, ByVal e As tblCuttingToolParameterRowChangeEvent)

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblESPCuttingCycleRow
        Inherits Global.System.Data.DataRow

        Private tabletblESPCuttingCycle As tblESPCuttingCycleDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblESPCuttingCycle = CType(Me.Table,tblESPCuttingCycleDataTable)
        End Sub

        Public Property Id() As Integer
            Get
                Return CType(Me(Me.tabletblESPCuttingCycle.IdColumn),Integer)
            End Get
            Set
                Me(Me.tabletblESPCuttingCycle.IdColumn) = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Try
                    Return CType(Me(Me.tabletblESPCuttingCycle.NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Name' in table 'tblESPCuttingCycle' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblESPCuttingCycle.NameColumn) = value
            End Set
        End Property

        Public Property TechnologyType() As Integer
            Get
                Try
                    Return CType(Me(Me.tabletblESPCuttingCycle.TechnologyTypeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TechnologyType' in table 'tblESPCuttingCycle' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblESPCuttingCycle.TechnologyTypeColumn) = value
            End Set
        End Property

        Public Function IsNameNull() As Boolean
            Return Me.IsNull(Me.tabletblESPCuttingCycle.NameColumn)
        End Function

        Public Sub SetNameNull()
            Me(Me.tabletblESPCuttingCycle.NameColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblESPCuttingCycleRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblESPCuttingCycleRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblESPCuttingCycleRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblESPCuttingCycleRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Public Delegate Sub tblESPCuttingCycleRowChangeEventHandler(ByVal sender As Object, ByVal e As tblESPCuttingCycleRowChangeEvent)

End Class
End Namespace
