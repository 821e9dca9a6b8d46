' The parts of the typed DataSet dsSpeedFeeds that its other pieces declare and use but do not hold:
' the row classes, their change events and handlers, and the table members and tables missing.
Option Strict Off
Option Explicit On

Namespace DataSets.SpeedFeeds
Partial Public Class dsSpeedFeeds

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblCutterMaterialRow
        Inherits Global.System.Data.DataRow

        Private tabletblCutterMaterial As tblCutterMaterialDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblCutterMaterial = CType(Me.Table,tblCutterMaterialDataTable)
        End Sub

        Public Property Id() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblCutterMaterial.IdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblCutterMaterial.IdColumn) = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return CType(Me(Me.tabletblCutterMaterial.NameColumn),String)
            End Get
            Set
                Me(Me.tabletblCutterMaterial.NameColumn) = value
            End Set
        End Property

        Public Property Standard() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblCutterMaterial.StandardColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblCutterMaterial.StandardColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblCutterMaterialRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblCutterMaterialRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblCutterMaterialRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblCutterMaterialRow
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

    Public Delegate Sub tblCutterMaterialRowChangeEventHandler(ByVal sender As Object, ByVal e As tblCutterMaterialRowChangeEvent)

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblOperationRow
        Inherits Global.System.Data.DataRow

        Private tabletblOperation As tblOperationDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblOperation = CType(Me.Table,tblOperationDataTable)
        End Sub

        Public Property Id() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblOperation.IdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblOperation.IdColumn) = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return CType(Me(Me.tabletblOperation.NameColumn),String)
            End Get
            Set
                Me(Me.tabletblOperation.NameColumn) = value
            End Set
        End Property

        Public Property Standard() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblOperation.StandardColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblOperation.StandardColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblOperationRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblOperationRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblOperationRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblOperationRow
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

    Public Delegate Sub tblOperationRowChangeEventHandler(ByVal sender As Object, ByVal e As tblOperationRowChangeEvent)

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblPartMaterialRow
        Inherits Global.System.Data.DataRow

        Private tabletblPartMaterial As tblPartMaterialDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblPartMaterial = CType(Me.Table,tblPartMaterialDataTable)
        End Sub

        Public Property Id() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblPartMaterial.IdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblPartMaterial.IdColumn) = value
            End Set
        End Property

        Public Property PartMaterialStandardId() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblPartMaterial.PartMaterialStandardIdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblPartMaterial.PartMaterialStandardIdColumn) = value
            End Set
        End Property

        Public Property UserFlag() As Integer
            Get
                Return CType(Me(Me.tabletblPartMaterial.UserFlagColumn),Integer)
            End Get
            Set
                Me(Me.tabletblPartMaterial.UserFlagColumn) = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return CType(Me(Me.tabletblPartMaterial.NameColumn),String)
            End Get
            Set
                Me(Me.tabletblPartMaterial.NameColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblPartMaterialRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblPartMaterialRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblPartMaterialRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblPartMaterialRow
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

    Public Delegate Sub tblPartMaterialRowChangeEventHandler(ByVal sender As Object, ByVal e As tblPartMaterialRowChangeEvent)

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblPartMaterialClassRow
        Inherits Global.System.Data.DataRow

        Private tabletblPartMaterialClass As tblPartMaterialClassDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblPartMaterialClass = CType(Me.Table,tblPartMaterialClassDataTable)
        End Sub

        Public Property Id() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblPartMaterialClass.IdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblPartMaterialClass.IdColumn) = value
            End Set
        End Property

        Public Property DataSource() As Integer
            Get
                Return CType(Me(Me.tabletblPartMaterialClass.DataSourceColumn),Integer)
            End Get
            Set
                Me(Me.tabletblPartMaterialClass.DataSourceColumn) = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return CType(Me(Me.tabletblPartMaterialClass.NameColumn),String)
            End Get
            Set
                Me(Me.tabletblPartMaterialClass.NameColumn) = value
            End Set
        End Property

        Public Property Standard() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblPartMaterialClass.StandardColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblPartMaterialClass.StandardColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblPartMaterialClassRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblPartMaterialClassRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblPartMaterialClassRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblPartMaterialClassRow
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

    Public Delegate Sub tblPartMaterialClassRowChangeEventHandler(ByVal sender As Object, ByVal e As tblPartMaterialClassRowChangeEvent)

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblPartMaterialConditionRow
        Inherits Global.System.Data.DataRow

        Private tabletblPartMaterialCondition As tblPartMaterialConditionDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblPartMaterialCondition = CType(Me.Table,tblPartMaterialConditionDataTable)
        End Sub

        Public Property Id() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblPartMaterialCondition.IdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblPartMaterialCondition.IdColumn) = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return CType(Me(Me.tabletblPartMaterialCondition.NameColumn),String)
            End Get
            Set
                Me(Me.tabletblPartMaterialCondition.NameColumn) = value
            End Set
        End Property

        Public Property Standard() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblPartMaterialCondition.StandardColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblPartMaterialCondition.StandardColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblPartMaterialConditionRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblPartMaterialConditionRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblPartMaterialConditionRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblPartMaterialConditionRow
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

    Public Delegate Sub tblPartMaterialConditionRowChangeEventHandler(ByVal sender As Object, ByVal e As tblPartMaterialConditionRowChangeEvent)

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblPartMaterialGroupRow
        Inherits Global.System.Data.DataRow

        Private tabletblPartMaterialGroup As tblPartMaterialGroupDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblPartMaterialGroup = CType(Me.Table,tblPartMaterialGroupDataTable)
        End Sub

        Public Property Id() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblPartMaterialGroup.IdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblPartMaterialGroup.IdColumn) = value
            End Set
        End Property

        Public Property PartMaterialClassId() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblPartMaterialGroup.PartMaterialClassIdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblPartMaterialGroup.PartMaterialClassIdColumn) = value
            End Set
        End Property

        Public Property PartMaterialConditionId() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblPartMaterialGroup.PartMaterialConditionIdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblPartMaterialGroup.PartMaterialConditionIdColumn) = value
            End Set
        End Property

        Public Property Standard() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblPartMaterialGroup.StandardColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblPartMaterialGroup.StandardColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblPartMaterialGroupRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblPartMaterialGroupRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblPartMaterialGroupRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblPartMaterialGroupRow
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

    Public Delegate Sub tblPartMaterialGroupRowChangeEventHandler(ByVal sender As Object, ByVal e As tblPartMaterialGroupRowChangeEvent)

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblPartMaterialIndexRow
        Inherits Global.System.Data.DataRow

        Private tabletblPartMaterialIndex As tblPartMaterialIndexDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblPartMaterialIndex = CType(Me.Table,tblPartMaterialIndexDataTable)
        End Sub

        Public Property PartMaterialGroupId() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblPartMaterialIndex.PartMaterialGroupIdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblPartMaterialIndex.PartMaterialGroupIdColumn) = value
            End Set
        End Property

        Public Property PartMaterialId() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblPartMaterialIndex.PartMaterialIdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblPartMaterialIndex.PartMaterialIdColumn) = value
            End Set
        End Property

        Public Property Standard() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblPartMaterialIndex.StandardColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblPartMaterialIndex.StandardColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblPartMaterialIndexRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblPartMaterialIndexRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblPartMaterialIndexRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblPartMaterialIndexRow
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

    Public Delegate Sub tblPartMaterialIndexRowChangeEventHandler(ByVal sender As Object, ByVal e As tblPartMaterialIndexRowChangeEvent)

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblPartMaterialStandardRow
        Inherits Global.System.Data.DataRow

        Private tabletblPartMaterialStandard As tblPartMaterialStandardDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblPartMaterialStandard = CType(Me.Table,tblPartMaterialStandardDataTable)
        End Sub

        Public Property Id() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblPartMaterialStandard.IdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblPartMaterialStandard.IdColumn) = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return CType(Me(Me.tabletblPartMaterialStandard.NameColumn),String)
            End Get
            Set
                Me(Me.tabletblPartMaterialStandard.NameColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblPartMaterialStandardRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblPartMaterialStandardRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblPartMaterialStandardRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblPartMaterialStandardRow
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

    Public Delegate Sub tblPartMaterialStandardRowChangeEventHandler(ByVal sender As Object, ByVal e As tblPartMaterialStandardRowChangeEvent)

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblProcessMaterialClassIndexRow
        Inherits Global.System.Data.DataRow

        Private tabletblProcessMaterialClassIndex As tblProcessMaterialClassIndexDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblProcessMaterialClassIndex = CType(Me.Table,tblProcessMaterialClassIndexDataTable)
        End Sub

        Public Property ProcessId() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblProcessMaterialClassIndex.ProcessIdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblProcessMaterialClassIndex.ProcessIdColumn) = value
            End Set
        End Property

        Public Property MaterialClassId() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblProcessMaterialClassIndex.MaterialClassIdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblProcessMaterialClassIndex.MaterialClassIdColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblProcessMaterialClassIndexRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblProcessMaterialClassIndexRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblProcessMaterialClassIndexRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblProcessMaterialClassIndexRow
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

    Public Delegate Sub tblProcessMaterialClassIndexRowChangeEventHandler(ByVal sender As Object, ByVal e As tblProcessMaterialClassIndexRowChangeEvent)

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class tblSpeedFeedDataDataTable
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As tblSpeedFeedDataRow
            Get
                Return CType(Me.Rows(index),tblSpeedFeedDataRow)
            End Get
        End Property

        Public Event tblSpeedFeedDataRowChanging As tblSpeedFeedDataRowChangeEventHandler

        Public Event tblSpeedFeedDataRowChanged As tblSpeedFeedDataRowChangeEventHandler

        Public Event tblSpeedFeedDataRowDeleting As tblSpeedFeedDataRowChangeEventHandler

        Public Event tblSpeedFeedDataRowDeleted As tblSpeedFeedDataRowChangeEventHandler

        Public Overloads Sub AddtblSpeedFeedDataRow(ByVal row As tblSpeedFeedDataRow)
            Me.Rows.Add(row)
        End Sub

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblSpeedFeedDataDataTable = CType(MyBase.Clone,tblSpeedFeedDataDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblSpeedFeedDataDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnId = MyBase.Columns("Id")
            Me.columnOperationId = MyBase.Columns("OperationId")
            Me.columnPartMaterialGroupId = MyBase.Columns("PartMaterialGroupId")
            Me.columnCutterMaterialId = MyBase.Columns("CutterMaterialId")
            Me.columnCutDepthInch = MyBase.Columns("CutDepthInch")
            Me.columnCutDepthMetric = MyBase.Columns("CutDepthMetric")
            Me.columnCutDepthRadialInch = MyBase.Columns("CutDepthRadialInch")
            Me.columnCutDepthRadialMetric = MyBase.Columns("CutDepthRadialMetric")
            Me.columnSpeed = MyBase.Columns("Speed")
            Me.columnFeed = MyBase.Columns("Feed")
            Me.columnUnitPower = MyBase.Columns("UnitPower")
            Me.columnNote = MyBase.Columns("Note")
            Me.columnStandard = MyBase.Columns("Standard")
            Me.columnSpeedMetric = MyBase.Columns("SpeedMetric")
            Me.columnFeedMetric = MyBase.Columns("FeedMetric")
        End Sub

        Private Sub InitClass()
            Me.columnId = New Global.System.Data.DataColumn("Id", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnId)
            Me.columnOperationId = New Global.System.Data.DataColumn("OperationId", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperationId)
            Me.columnPartMaterialGroupId = New Global.System.Data.DataColumn("PartMaterialGroupId", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPartMaterialGroupId)
            Me.columnCutterMaterialId = New Global.System.Data.DataColumn("CutterMaterialId", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCutterMaterialId)
            Me.columnCutDepthInch = New Global.System.Data.DataColumn("CutDepthInch", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCutDepthInch)
            Me.columnCutDepthMetric = New Global.System.Data.DataColumn("CutDepthMetric", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCutDepthMetric)
            Me.columnCutDepthRadialInch = New Global.System.Data.DataColumn("CutDepthRadialInch", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCutDepthRadialInch)
            Me.columnCutDepthRadialMetric = New Global.System.Data.DataColumn("CutDepthRadialMetric", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCutDepthRadialMetric)
            Me.columnSpeed = New Global.System.Data.DataColumn("Speed", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSpeed)
            Me.columnFeed = New Global.System.Data.DataColumn("Feed", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFeed)
            Me.columnUnitPower = New Global.System.Data.DataColumn("UnitPower", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUnitPower)
            Me.columnNote = New Global.System.Data.DataColumn("Note", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNote)
            Me.columnStandard = New Global.System.Data.DataColumn("Standard", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStandard)
            Me.columnSpeedMetric = New Global.System.Data.DataColumn("SpeedMetric", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSpeedMetric)
            Me.columnFeedMetric = New Global.System.Data.DataColumn("FeedMetric", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFeedMetric)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnId}, true))
            Me.columnId.AllowDBNull = false
            Me.columnId.Unique = true
        End Sub

        Public Function NewtblSpeedFeedDataRow() As tblSpeedFeedDataRow
            Return CType(Me.NewRow,tblSpeedFeedDataRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblSpeedFeedDataRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblSpeedFeedDataRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblSpeedFeedDataRowChangedEvent) Is Nothing) Then
                RaiseEvent tblSpeedFeedDataRowChanged(Me, New tblSpeedFeedDataRowChangeEvent(CType(e.Row,tblSpeedFeedDataRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblSpeedFeedDataRowChangingEvent) Is Nothing) Then
                RaiseEvent tblSpeedFeedDataRowChanging(Me, New tblSpeedFeedDataRowChangeEvent(CType(e.Row,tblSpeedFeedDataRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblSpeedFeedDataRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblSpeedFeedDataRowDeleted(Me, New tblSpeedFeedDataRowChangeEvent(CType(e.Row,tblSpeedFeedDataRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblSpeedFeedDataRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblSpeedFeedDataRowDeleting(Me, New tblSpeedFeedDataRowChangeEvent(CType(e.Row,tblSpeedFeedDataRow), e.Action))
            End If
        End Sub

        Public Sub RemovetblSpeedFeedDataRow(ByVal row As tblSpeedFeedDataRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblSpeedFeedDataRow
        Inherits Global.System.Data.DataRow

        Private tabletblSpeedFeedData As tblSpeedFeedDataDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblSpeedFeedData = CType(Me.Table,tblSpeedFeedDataDataTable)
        End Sub

        Public Property Id() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblSpeedFeedData.IdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblSpeedFeedData.IdColumn) = value
            End Set
        End Property

        Public Property OperationId() As Global.System.Guid
            Get
                Try
                    Return CType(Me(Me.tabletblSpeedFeedData.OperationIdColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperationId' in table 'tblSpeedFeedData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblSpeedFeedData.OperationIdColumn) = value
            End Set
        End Property

        Public Property PartMaterialGroupId() As Global.System.Guid
            Get
                Try
                    Return CType(Me(Me.tabletblSpeedFeedData.PartMaterialGroupIdColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PartMaterialGroupId' in table 'tblSpeedFeedData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblSpeedFeedData.PartMaterialGroupIdColumn) = value
            End Set
        End Property

        Public Property CutterMaterialId() As Global.System.Guid
            Get
                Try
                    Return CType(Me(Me.tabletblSpeedFeedData.CutterMaterialIdColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CutterMaterialId' in table 'tblSpeedFeedData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblSpeedFeedData.CutterMaterialIdColumn) = value
            End Set
        End Property

        Public Property CutDepthInch() As Double
            Get
                Try
                    Return CType(Me(Me.tabletblSpeedFeedData.CutDepthInchColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CutDepthInch' in table 'tblSpeedFeedData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblSpeedFeedData.CutDepthInchColumn) = value
            End Set
        End Property

        Public Property CutDepthMetric() As Double
            Get
                Try
                    Return CType(Me(Me.tabletblSpeedFeedData.CutDepthMetricColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CutDepthMetric' in table 'tblSpeedFeedData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblSpeedFeedData.CutDepthMetricColumn) = value
            End Set
        End Property

        Public Property CutDepthRadialInch() As Double
            Get
                Try
                    Return CType(Me(Me.tabletblSpeedFeedData.CutDepthRadialInchColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CutDepthRadialInch' in table 'tblSpeedFeedData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblSpeedFeedData.CutDepthRadialInchColumn) = value
            End Set
        End Property

        Public Property CutDepthRadialMetric() As Double
            Get
                Try
                    Return CType(Me(Me.tabletblSpeedFeedData.CutDepthRadialMetricColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CutDepthRadialMetric' in table 'tblSpeedFeedData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblSpeedFeedData.CutDepthRadialMetricColumn) = value
            End Set
        End Property

        Public Property Speed() As Double
            Get
                Try
                    Return CType(Me(Me.tabletblSpeedFeedData.SpeedColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Speed' in table 'tblSpeedFeedData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblSpeedFeedData.SpeedColumn) = value
            End Set
        End Property

        Public Property Feed() As Double
            Get
                Try
                    Return CType(Me(Me.tabletblSpeedFeedData.FeedColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Feed' in table 'tblSpeedFeedData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblSpeedFeedData.FeedColumn) = value
            End Set
        End Property

        Public Property UnitPower() As Double
            Get
                Try
                    Return CType(Me(Me.tabletblSpeedFeedData.UnitPowerColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UnitPower' in table 'tblSpeedFeedData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblSpeedFeedData.UnitPowerColumn) = value
            End Set
        End Property

        Public Property Note() As String
            Get
                Try
                    Return CType(Me(Me.tabletblSpeedFeedData.NoteColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Note' in table 'tblSpeedFeedData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblSpeedFeedData.NoteColumn) = value
            End Set
        End Property

        Public Property Standard() As Global.System.Guid
            Get
                Try
                    Return CType(Me(Me.tabletblSpeedFeedData.StandardColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Standard' in table 'tblSpeedFeedData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblSpeedFeedData.StandardColumn) = value
            End Set
        End Property

        Public Property SpeedMetric() As Double
            Get
                Try
                    Return CType(Me(Me.tabletblSpeedFeedData.SpeedMetricColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SpeedMetric' in table 'tblSpeedFeedData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblSpeedFeedData.SpeedMetricColumn) = value
            End Set
        End Property

        Public Property FeedMetric() As Double
            Get
                Try
                    Return CType(Me(Me.tabletblSpeedFeedData.FeedMetricColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FeedMetric' in table 'tblSpeedFeedData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblSpeedFeedData.FeedMetricColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblSpeedFeedDataRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblSpeedFeedDataRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblSpeedFeedDataRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblSpeedFeedDataRow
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

    Public Delegate Sub tblSpeedFeedDataRowChangeEventHandler(ByVal sender As Object, ByVal e As tblSpeedFeedDataRowChangeEvent)

End Class
End Namespace
