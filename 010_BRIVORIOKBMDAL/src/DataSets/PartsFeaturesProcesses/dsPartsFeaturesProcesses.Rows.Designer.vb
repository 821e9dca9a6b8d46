' The parts of the typed DataSet dsPartsFeaturesProcesses that its other pieces declare and use but do not hold:
' the row classes, their change events and handlers, and the table members and tables missing.
Option Strict Off
Option Explicit On

Namespace DataSets.PartsFeaturesProcesses
Partial Public Class dsPartsFeaturesProcesses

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
                Return CType(Me(Me.tabletblESPCuttingCycle.NameColumn),String)
            End Get
            Set
                Me(Me.tabletblESPCuttingCycle.NameColumn) = value
            End Set
        End Property

        Public Property TechnologyType() As Integer
            Get
                Return CType(Me(Me.tabletblESPCuttingCycle.TechnologyTypeColumn),Integer)
            End Get
            Set
                Me(Me.tabletblESPCuttingCycle.TechnologyTypeColumn) = value
            End Set
        End Property

        Public Property ToolType() As Integer
            Get
                Return CType(Me(Me.tabletblESPCuttingCycle.ToolTypeColumn),Integer)
            End Get
            Set
                Me(Me.tabletblESPCuttingCycle.ToolTypeColumn) = value
            End Set
        End Property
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

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblESPFeatureTypeRow
        Inherits Global.System.Data.DataRow

        Private tabletblESPFeatureType As tblESPFeatureTypeDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblESPFeatureType = CType(Me.Table,tblESPFeatureTypeDataTable)
        End Sub

        Public Property Id() As Integer
            Get
                Return CType(Me(Me.tabletblESPFeatureType.IdColumn),Integer)
            End Get
            Set
                Me(Me.tabletblESPFeatureType.IdColumn) = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Try
                    Return CType(Me(Me.tabletblESPFeatureType.NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Name' in table 'tblESPFeatureType' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblESPFeatureType.NameColumn) = value
            End Set
        End Property

        Public Function IsNameNull() As Boolean
            Return Me.IsNull(Me.tabletblESPFeatureType.NameColumn)
        End Function

        Public Sub SetNameNull()
            Me(Me.tabletblESPFeatureType.NameColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblESPFeatureTypeRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblESPFeatureTypeRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblESPFeatureTypeRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblESPFeatureTypeRow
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

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblFeatureCaseRow
        Inherits Global.System.Data.DataRow

        Private tabletblFeatureCase As tblFeatureCaseDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblFeatureCase = CType(Me.Table,tblFeatureCaseDataTable)
        End Sub

        Public Property FeatureCaseId() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblFeatureCase.FeatureCaseIdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblFeatureCase.FeatureCaseIdColumn) = value
            End Set
        End Property

        Public Property FeatureTypeId() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblFeatureCase.FeatureTypeIdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblFeatureCase.FeatureTypeIdColumn) = value
            End Set
        End Property

        Public Property IntId() As Integer
            Get
                Return CType(Me(Me.tabletblFeatureCase.IntIdColumn),Integer)
            End Get
            Set
                Me(Me.tabletblFeatureCase.IntIdColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblFeatureCaseRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblFeatureCaseRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblFeatureCaseRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblFeatureCaseRow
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

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class tblFeatureTypeDataTable
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblFeatureTypeRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblFeatureTypeRowChangedEvent) Is Nothing) Then
                RaiseEvent tblFeatureTypeRowChanged(Me, New tblFeatureTypeRowChangeEvent(CType(e.Row,tblFeatureTypeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblFeatureTypeRowChangingEvent) Is Nothing) Then
                RaiseEvent tblFeatureTypeRowChanging(Me, New tblFeatureTypeRowChangeEvent(CType(e.Row,tblFeatureTypeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblFeatureTypeRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblFeatureTypeRowDeleted(Me, New tblFeatureTypeRowChangeEvent(CType(e.Row,tblFeatureTypeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblFeatureTypeRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblFeatureTypeRowDeleting(Me, New tblFeatureTypeRowChangeEvent(CType(e.Row,tblFeatureTypeRow), e.Action))
            End If
        End Sub

        Public Sub RemovetblFeatureTypeRow(ByVal row As tblFeatureTypeRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblFeatureTypeRow
        Inherits Global.System.Data.DataRow

        Private tabletblFeatureType As tblFeatureTypeDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblFeatureType = CType(Me.Table,tblFeatureTypeDataTable)
        End Sub

        Public Property Id() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblFeatureType.IdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblFeatureType.IdColumn) = value
            End Set
        End Property

        Public Property ESPFeatureTypeId() As Integer
            Get
                Return CType(Me(Me.tabletblFeatureType.ESPFeatureTypeIdColumn),Integer)
            End Get
            Set
                Me(Me.tabletblFeatureType.ESPFeatureTypeIdColumn) = value
            End Set
        End Property

        Public Property UnitId() As Integer
            Get
                Try
                    Return CType(Me(Me.tabletblFeatureType.UnitIdColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UnitId' in table 'tblFeatureType' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblFeatureType.UnitIdColumn) = value
            End Set
        End Property

        Public Property RecognitionRules() As String
            Get
                Try
                    Return CType(Me(Me.tabletblFeatureType.RecognitionRulesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RecognitionRules' in table 'tblFeatureType' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblFeatureType.RecognitionRulesColumn) = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Try
                    Return CType(Me(Me.tabletblFeatureType.DescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Description' in table 'tblFeatureType' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblFeatureType.DescriptionColumn) = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Try
                    Return CType(Me(Me.tabletblFeatureType.NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Name' in table 'tblFeatureType' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblFeatureType.NameColumn) = value
            End Set
        End Property

        Public Function IsDescriptionNull() As Boolean
            Return Me.IsNull(Me.tabletblFeatureType.DescriptionColumn)
        End Function

        Public Sub SetDescriptionNull()
            Me(Me.tabletblFeatureType.DescriptionColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function IsNameNull() As Boolean
            Return Me.IsNull(Me.tabletblFeatureType.NameColumn)
        End Function

        Public Sub SetNameNull()
            Me(Me.tabletblFeatureType.NameColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblFeatureTypeRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblFeatureTypeRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblFeatureTypeRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblFeatureTypeRow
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

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class tblFeatureTypeIndexDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblFeatureTypeIndexRow)

        Private columnId As Global.System.Data.DataColumn

        Private columnFeatureTypeId As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "tblFeatureTypeIndex"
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

        Public ReadOnly Property FeatureTypeIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFeatureTypeId
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As tblFeatureTypeIndexRow
            Get
                Return CType(Me.Rows(index),tblFeatureTypeIndexRow)
            End Get
        End Property

        Public Event tblFeatureTypeIndexRowChanging As tblFeatureTypeIndexRowChangeEventHandler

        Public Event tblFeatureTypeIndexRowChanged As tblFeatureTypeIndexRowChangeEventHandler

        Public Event tblFeatureTypeIndexRowDeleting As tblFeatureTypeIndexRowChangeEventHandler

        Public Event tblFeatureTypeIndexRowDeleted As tblFeatureTypeIndexRowChangeEventHandler

        Public Overloads Sub AddtblFeatureTypeIndexRow(ByVal row As tblFeatureTypeIndexRow)
            Me.Rows.Add(row)
        End Sub

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblFeatureTypeIndexDataTable = CType(MyBase.Clone,tblFeatureTypeIndexDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblFeatureTypeIndexDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnId = MyBase.Columns("Id")
            Me.columnFeatureTypeId = MyBase.Columns("FeatureTypeId")
        End Sub

        Private Sub InitClass()
            Me.columnId = New Global.System.Data.DataColumn("Id", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnId)
            Me.columnFeatureTypeId = New Global.System.Data.DataColumn("FeatureTypeId", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFeatureTypeId)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnId, Me.columnFeatureTypeId}, true))
            Me.columnId.AllowDBNull = false
            Me.columnFeatureTypeId.AllowDBNull = false
        End Sub

        Public Function NewtblFeatureTypeIndexRow() As tblFeatureTypeIndexRow
            Return CType(Me.NewRow,tblFeatureTypeIndexRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblFeatureTypeIndexRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblFeatureTypeIndexRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblFeatureTypeIndexRowChangedEvent) Is Nothing) Then
                RaiseEvent tblFeatureTypeIndexRowChanged(Me, New tblFeatureTypeIndexRowChangeEvent(CType(e.Row,tblFeatureTypeIndexRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblFeatureTypeIndexRowChangingEvent) Is Nothing) Then
                RaiseEvent tblFeatureTypeIndexRowChanging(Me, New tblFeatureTypeIndexRowChangeEvent(CType(e.Row,tblFeatureTypeIndexRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblFeatureTypeIndexRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblFeatureTypeIndexRowDeleted(Me, New tblFeatureTypeIndexRowChangeEvent(CType(e.Row,tblFeatureTypeIndexRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblFeatureTypeIndexRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblFeatureTypeIndexRowDeleting(Me, New tblFeatureTypeIndexRowChangeEvent(CType(e.Row,tblFeatureTypeIndexRow), e.Action))
            End If
        End Sub

        Public Sub RemovetblFeatureTypeIndexRow(ByVal row As tblFeatureTypeIndexRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblFeatureTypeIndexRow
        Inherits Global.System.Data.DataRow

        Private tabletblFeatureTypeIndex As tblFeatureTypeIndexDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblFeatureTypeIndex = CType(Me.Table,tblFeatureTypeIndexDataTable)
        End Sub

        Public Property Id() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblFeatureTypeIndex.IdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblFeatureTypeIndex.IdColumn) = value
            End Set
        End Property

        Public Property FeatureTypeId() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblFeatureTypeIndex.FeatureTypeIdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblFeatureTypeIndex.FeatureTypeIdColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblFeatureTypeIndexRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblFeatureTypeIndexRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblFeatureTypeIndexRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblFeatureTypeIndexRow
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

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class tblKeyDataTable
        Public Sub New()
            MyBase.New
            Me.TableName = "tblKey"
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

        Public ReadOnly Property DescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescription
            End Get
        End Property

        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property

        Public ReadOnly Property CaptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCaption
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
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblKeyRow
        Inherits Global.System.Data.DataRow

        Private tabletblKey As tblKeyDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblKey = CType(Me.Table,tblKeyDataTable)
        End Sub

        Public Property Id() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblKey.IdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblKey.IdColumn) = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return CType(Me(Me.tabletblKey.DescriptionColumn),String)
            End Get
            Set
                Me(Me.tabletblKey.DescriptionColumn) = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return CType(Me(Me.tabletblKey.NameColumn),String)
            End Get
            Set
                Me(Me.tabletblKey.NameColumn) = value
            End Set
        End Property

        Public Property Caption() As String
            Get
                Return CType(Me(Me.tabletblKey.CaptionColumn),String)
            End Get
            Set
                Me(Me.tabletblKey.CaptionColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblKeyRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblKeyRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblKeyRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblKeyRow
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

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblKeyIndexRow
        Inherits Global.System.Data.DataRow

        Private tabletblKeyIndex As tblKeyIndexDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblKeyIndex = CType(Me.Table,tblKeyIndexDataTable)
        End Sub

        Public Property Id() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblKeyIndex.IdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblKeyIndex.IdColumn) = value
            End Set
        End Property

        Public Property KeyId() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblKeyIndex.KeyIdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblKeyIndex.KeyIdColumn) = value
            End Set
        End Property

        Public Property Priority() As Integer
            Get
                Return CType(Me(Me.tabletblKeyIndex.PriorityColumn),Integer)
            End Get
            Set
                Me(Me.tabletblKeyIndex.PriorityColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblKeyIndexRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblKeyIndexRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblKeyIndexRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblKeyIndexRow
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

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblPartTypeRow
        Inherits Global.System.Data.DataRow

        Private tabletblPartType As tblPartTypeDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblPartType = CType(Me.Table,tblPartTypeDataTable)
        End Sub

        Public Property Id() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblPartType.IdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblPartType.IdColumn) = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return CType(Me(Me.tabletblPartType.DescriptionColumn),String)
            End Get
            Set
                Me(Me.tabletblPartType.DescriptionColumn) = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return CType(Me(Me.tabletblPartType.NameColumn),String)
            End Get
            Set
                Me(Me.tabletblPartType.NameColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblPartTypeRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblPartTypeRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblPartTypeRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblPartTypeRow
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

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblProcessRow
        Inherits Global.System.Data.DataRow

        Private tabletblProcess As tblProcessDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblProcess = CType(Me.Table,tblProcessDataTable)
        End Sub

        Public Property Id() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblProcess.IdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblProcess.IdColumn) = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return CType(Me(Me.tabletblProcess.DescriptionColumn),String)
            End Get
            Set
                Me(Me.tabletblProcess.DescriptionColumn) = value
            End Set
        End Property

        Public Property Rule() As String
            Get
                Return CType(Me(Me.tabletblProcess.RuleColumn),String)
            End Get
            Set
                Me(Me.tabletblProcess.RuleColumn) = value
            End Set
        End Property

        Public Property UnitId() As Integer
            Get
                Return CType(Me(Me.tabletblProcess.UnitIdColumn),Integer)
            End Get
            Set
                Me(Me.tabletblProcess.UnitIdColumn) = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return CType(Me(Me.tabletblProcess.NameColumn),String)
            End Get
            Set
                Me(Me.tabletblProcess.NameColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblProcessRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblProcessRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblProcessRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblProcessRow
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

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblProcessIndexRow
        Inherits Global.System.Data.DataRow

        Private tabletblProcessIndex As tblProcessIndexDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblProcessIndex = CType(Me.Table,tblProcessIndexDataTable)
        End Sub

        Public Property ProcessIndexId() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblProcessIndex.ProcessIndexIdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblProcessIndex.ProcessIndexIdColumn) = value
            End Set
        End Property

        Public Property FeatureCaseId() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblProcessIndex.FeatureCaseIdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblProcessIndex.FeatureCaseIdColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class tblProcessIndexRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblProcessIndexRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblProcessIndexRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblProcessIndexRow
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

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class tblProcessMaterialClassIndexDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblProcessMaterialClassIndexRow)

        Private columnProcessId As Global.System.Data.DataColumn

        Private columnMaterialClassId As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "tblProcessMaterialClassIndex"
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

        Public ReadOnly Property ProcessIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProcessId
            End Get
        End Property

        Public ReadOnly Property MaterialClassIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaterialClassId
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As tblProcessMaterialClassIndexRow
            Get
                Return CType(Me.Rows(index),tblProcessMaterialClassIndexRow)
            End Get
        End Property

        Public Event tblProcessMaterialClassIndexRowChanging As tblProcessMaterialClassIndexRowChangeEventHandler

        Public Event tblProcessMaterialClassIndexRowChanged As tblProcessMaterialClassIndexRowChangeEventHandler

        Public Event tblProcessMaterialClassIndexRowDeleting As tblProcessMaterialClassIndexRowChangeEventHandler

        Public Event tblProcessMaterialClassIndexRowDeleted As tblProcessMaterialClassIndexRowChangeEventHandler

        Public Overloads Sub AddtblProcessMaterialClassIndexRow(ByVal row As tblProcessMaterialClassIndexRow)
            Me.Rows.Add(row)
        End Sub

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblProcessMaterialClassIndexDataTable = CType(MyBase.Clone,tblProcessMaterialClassIndexDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblProcessMaterialClassIndexDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnProcessId = MyBase.Columns("ProcessId")
            Me.columnMaterialClassId = MyBase.Columns("MaterialClassId")
        End Sub

        Private Sub InitClass()
            Me.columnProcessId = New Global.System.Data.DataColumn("ProcessId", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProcessId)
            Me.columnMaterialClassId = New Global.System.Data.DataColumn("MaterialClassId", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaterialClassId)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnProcessId, Me.columnMaterialClassId}, true))
            Me.columnProcessId.AllowDBNull = false
            Me.columnMaterialClassId.AllowDBNull = false
        End Sub

        Public Function NewtblProcessMaterialClassIndexRow() As tblProcessMaterialClassIndexRow
            Return CType(Me.NewRow,tblProcessMaterialClassIndexRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblProcessMaterialClassIndexRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblProcessMaterialClassIndexRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblProcessMaterialClassIndexRowChangedEvent) Is Nothing) Then
                RaiseEvent tblProcessMaterialClassIndexRowChanged(Me, New tblProcessMaterialClassIndexRowChangeEvent(CType(e.Row,tblProcessMaterialClassIndexRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblProcessMaterialClassIndexRowChangingEvent) Is Nothing) Then
                RaiseEvent tblProcessMaterialClassIndexRowChanging(Me, New tblProcessMaterialClassIndexRowChangeEvent(CType(e.Row,tblProcessMaterialClassIndexRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblProcessMaterialClassIndexRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblProcessMaterialClassIndexRowDeleted(Me, New tblProcessMaterialClassIndexRowChangeEvent(CType(e.Row,tblProcessMaterialClassIndexRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblProcessMaterialClassIndexRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblProcessMaterialClassIndexRowDeleting(Me, New tblProcessMaterialClassIndexRowChangeEvent(CType(e.Row,tblProcessMaterialClassIndexRow), e.Action))
            End If
        End Sub

        Public Sub RemovetblProcessMaterialClassIndexRow(ByVal row As tblProcessMaterialClassIndexRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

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

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class tblProcessStepDataTable
        Public Sub New()
            MyBase.New
            Me.TableName = "tblProcessStep"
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

        Public ReadOnly Property PriorityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriority
            End Get
        End Property

        Public ReadOnly Property ProcessIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProcessId
            End Get
        End Property

        Public ReadOnly Property ESPCuttingCycleIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnESPCuttingCycleId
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

        Default Public ReadOnly Property Item(ByVal index As Integer) As tblProcessStepRow
            Get
                Return CType(Me.Rows(index),tblProcessStepRow)
            End Get
        End Property

        Public Event tblProcessStepRowChanging As tblProcessStepRowChangeEventHandler

        Public Event tblProcessStepRowChanged As tblProcessStepRowChangeEventHandler

        Public Event tblProcessStepRowDeleting As tblProcessStepRowChangeEventHandler

        Public Event tblProcessStepRowDeleted As tblProcessStepRowChangeEventHandler

        Public Overloads Sub AddtblProcessStepRow(ByVal row As tblProcessStepRow)
            Me.Rows.Add(row)
        End Sub

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblProcessStepDataTable = CType(MyBase.Clone,tblProcessStepDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblProcessStepDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnId = MyBase.Columns("Id")
            Me.columnPriority = MyBase.Columns("Priority")
            Me.columnProcessId = MyBase.Columns("ProcessId")
            Me.columnESPCuttingCycleId = MyBase.Columns("ESPCuttingCycleId")
            Me.columnName = MyBase.Columns("Name")
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblProcessStepRow
        Inherits Global.System.Data.DataRow

        Private tabletblProcessStep As tblProcessStepDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblProcessStep = CType(Me.Table,tblProcessStepDataTable)
        End Sub

        Public Property Id() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblProcessStep.IdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblProcessStep.IdColumn) = value
            End Set
        End Property

        Public Property Priority() As Integer
            Get
                Try
                    Return CType(Me(Me.tabletblProcessStep.PriorityColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Priority' in table 'tblProcessStep' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProcessStep.PriorityColumn) = value
            End Set
        End Property

        Public Property ProcessId() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblProcessStep.ProcessIdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblProcessStep.ProcessIdColumn) = value
            End Set
        End Property

        Public Property ESPCuttingCycleId() As Integer
            Get
                Try
                    Return CType(Me(Me.tabletblProcessStep.ESPCuttingCycleIdColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ESPCuttingCycleId' in table 'tblProcessStep' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProcessStep.ESPCuttingCycleIdColumn) = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return CType(Me(Me.tabletblProcessStep.NameColumn),String)
            End Get
            Set
                Me(Me.tabletblProcessStep.NameColumn) = value
            End Set
        End Property
    End Class

    Partial Public Class tblProcessStepRowChangeEvent
        Private eventRow As tblProcessStepRow

        Public Sub New(ByVal row As tblProcessStepRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblProcessStepRow
            Get
                Return Me.eventRow
            End Get
        End Property
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblProcessStepParameterRow
        Inherits Global.System.Data.DataRow

        Private tabletblProcessStepParameter As tblProcessStepParameterDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblProcessStepParameter = CType(Me.Table,tblProcessStepParameterDataTable)
        End Sub

        Public Property Value() As String
            Get
                Try
                    Return CType(Me(Me.tabletblProcessStepParameter.ValueColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Value' in table 'tblProcessStepParameter' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProcessStepParameter.ValueColumn) = value
            End Set
        End Property

        Public Property CLFileCode() As Integer
            Get
                Return CType(Me(Me.tabletblProcessStepParameter.CLFileCodeColumn),Integer)
            End Get
            Set
                Me(Me.tabletblProcessStepParameter.CLFileCodeColumn) = value
            End Set
        End Property

        Public Property ProcessStepID() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblProcessStepParameter.ProcessStepIDColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblProcessStepParameter.ProcessStepIDColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class tblTechnologyTypeDataTable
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

        Default Public ReadOnly Property Item(ByVal index As Integer) As tblTechnologyTypeRow
            Get
                Return CType(Me.Rows(index),tblTechnologyTypeRow)
            End Get
        End Property

        Public Overloads Sub AddtblTechnologyTypeRow(ByVal row As tblTechnologyTypeRow)
            Me.Rows.Add(row)
        End Sub

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblTechnologyTypeDataTable = CType(MyBase.Clone,tblTechnologyTypeDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblTechnologyTypeDataTable()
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

        Public Function NewtblTechnologyTypeRow() As tblTechnologyTypeRow
            Return CType(Me.NewRow,tblTechnologyTypeRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblTechnologyTypeRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblTechnologyTypeRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblTechnologyTypeRowChangedEvent) Is Nothing) Then
                RaiseEvent tblTechnologyTypeRowChanged(Me, New tblTechnologyTypeRowChangeEvent(CType(e.Row,tblTechnologyTypeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblTechnologyTypeRowChangingEvent) Is Nothing) Then
                RaiseEvent tblTechnologyTypeRowChanging(Me, New tblTechnologyTypeRowChangeEvent(CType(e.Row,tblTechnologyTypeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblTechnologyTypeRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblTechnologyTypeRowDeleted(Me, New tblTechnologyTypeRowChangeEvent(CType(e.Row,tblTechnologyTypeRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblTechnologyTypeRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblTechnologyTypeRowDeleting(Me, New tblTechnologyTypeRowChangeEvent(CType(e.Row,tblTechnologyTypeRow), e.Action))
            End If
        End Sub

        Public Sub RemovetblTechnologyTypeRow(ByVal row As tblTechnologyTypeRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblTechnologyTypeRow
        Inherits Global.System.Data.DataRow

        Private tabletblTechnologyType As tblTechnologyTypeDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblTechnologyType = CType(Me.Table,tblTechnologyTypeDataTable)
        End Sub

        Public Property Id() As Integer
            Get
                Return CType(Me(Me.tabletblTechnologyType.IdColumn),Integer)
            End Get
            Set
                Me(Me.tabletblTechnologyType.IdColumn) = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Try
                    Return CType(Me(Me.tabletblTechnologyType.NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Name' in table 'tblTechnologyType' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblTechnologyType.NameColumn) = value
            End Set
        End Property

        Public Function IsNameNull() As Boolean
            Return Me.IsNull(Me.tabletblTechnologyType.NameColumn)
        End Function

        Public Sub SetNameNull()
            Me(Me.tabletblTechnologyType.NameColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class tblValueDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblValueRow)

        Private columnId As Global.System.Data.DataColumn

        Private columnKeyId As Global.System.Data.DataColumn

        Private columnRecognitionRules As Global.System.Data.DataColumn

        Private columnPriority As Global.System.Data.DataColumn

        Private columnName As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "tblValue"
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

        Public ReadOnly Property KeyIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKeyId
            End Get
        End Property

        Public ReadOnly Property RecognitionRulesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRecognitionRules
            End Get
        End Property

        Public ReadOnly Property PriorityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriority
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

        Default Public ReadOnly Property Item(ByVal index As Integer) As tblValueRow
            Get
                Return CType(Me.Rows(index),tblValueRow)
            End Get
        End Property

        Public Event tblValueRowChanging As tblValueRowChangeEventHandler

        Public Event tblValueRowChanged As tblValueRowChangeEventHandler

        Public Event tblValueRowDeleting As tblValueRowChangeEventHandler

        Public Event tblValueRowDeleted As tblValueRowChangeEventHandler

        Public Overloads Sub AddtblValueRow(ByVal row As tblValueRow)
            Me.Rows.Add(row)
        End Sub

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblValueDataTable = CType(MyBase.Clone,tblValueDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblValueDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnId = MyBase.Columns("Id")
            Me.columnKeyId = MyBase.Columns("KeyId")
            Me.columnRecognitionRules = MyBase.Columns("RecognitionRules")
            Me.columnPriority = MyBase.Columns("Priority")
            Me.columnName = MyBase.Columns("Name")
        End Sub

        Private Sub InitClass()
            Me.columnId = New Global.System.Data.DataColumn("Id", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnId)
            Me.columnKeyId = New Global.System.Data.DataColumn("KeyId", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKeyId)
            Me.columnRecognitionRules = New Global.System.Data.DataColumn("RecognitionRules", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecognitionRules)
            Me.columnPriority = New Global.System.Data.DataColumn("Priority", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPriority)
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnId}, true))
            Me.columnId.AllowDBNull = false
            Me.columnId.Unique = true
        End Sub

        Public Function NewtblValueRow() As tblValueRow
            Return CType(Me.NewRow,tblValueRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblValueRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblValueRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblValueRowChangedEvent) Is Nothing) Then
                RaiseEvent tblValueRowChanged(Me, New tblValueRowChangeEvent(CType(e.Row,tblValueRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblValueRowChangingEvent) Is Nothing) Then
                RaiseEvent tblValueRowChanging(Me, New tblValueRowChangeEvent(CType(e.Row,tblValueRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblValueRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblValueRowDeleted(Me, New tblValueRowChangeEvent(CType(e.Row,tblValueRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblValueRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblValueRowDeleting(Me, New tblValueRowChangeEvent(CType(e.Row,tblValueRow), e.Action))
            End If
        End Sub

        Public Sub RemovetblValueRow(ByVal row As tblValueRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblValueRow
        Inherits Global.System.Data.DataRow

        Private tabletblValue As tblValueDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblValue = CType(Me.Table,tblValueDataTable)
        End Sub

        Public Property Id() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblValue.IdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblValue.IdColumn) = value
            End Set
        End Property

        Public Property KeyId() As Global.System.Guid
            Get
                Try
                    Return CType(Me(Me.tabletblValue.KeyIdColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'KeyId' in table 'tblValue' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblValue.KeyIdColumn) = value
            End Set
        End Property

        Public Property RecognitionRules() As String
            Get
                Try
                    Return CType(Me(Me.tabletblValue.RecognitionRulesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RecognitionRules' in table 'tblValue' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblValue.RecognitionRulesColumn) = value
            End Set
        End Property

        Public Property Priority() As Integer
            Get
                Try
                    Return CType(Me(Me.tabletblValue.PriorityColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Priority' in table 'tblValue' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblValue.PriorityColumn) = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Try
                    Return CType(Me(Me.tabletblValue.NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Name' in table 'tblValue' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblValue.NameColumn) = value
            End Set
        End Property

        Public Function IsNameNull() As Boolean
            Return Me.IsNull(Me.tabletblValue.NameColumn)
        End Function

        Public Sub SetNameNull()
            Me(Me.tabletblValue.NameColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class tblValueIndexDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblValueIndexRow)

        Private columnId As Global.System.Data.DataColumn

        Private columnFeatureCaseId As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "tblValueIndex"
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

        Public ReadOnly Property FeatureCaseIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFeatureCaseId
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As tblValueIndexRow
            Get
                Return CType(Me.Rows(index),tblValueIndexRow)
            End Get
        End Property

        Public Event tblValueIndexRowChanging As tblValueIndexRowChangeEventHandler

        Public Event tblValueIndexRowChanged As tblValueIndexRowChangeEventHandler

        Public Event tblValueIndexRowDeleting As tblValueIndexRowChangeEventHandler

        Public Event tblValueIndexRowDeleted As tblValueIndexRowChangeEventHandler

        Public Overloads Sub AddtblValueIndexRow(ByVal row As tblValueIndexRow)
            Me.Rows.Add(row)
        End Sub

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblValueIndexDataTable = CType(MyBase.Clone,tblValueIndexDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblValueIndexDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnId = MyBase.Columns("Id")
            Me.columnFeatureCaseId = MyBase.Columns("FeatureCaseId")
        End Sub

        Private Sub InitClass()
            Me.columnId = New Global.System.Data.DataColumn("Id", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnId)
            Me.columnFeatureCaseId = New Global.System.Data.DataColumn("FeatureCaseId", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFeatureCaseId)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnId, Me.columnFeatureCaseId}, true))
            Me.columnId.AllowDBNull = false
            Me.columnFeatureCaseId.AllowDBNull = false
        End Sub

        Public Function NewtblValueIndexRow() As tblValueIndexRow
            Return CType(Me.NewRow,tblValueIndexRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblValueIndexRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblValueIndexRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblValueIndexRowChangedEvent) Is Nothing) Then
                RaiseEvent tblValueIndexRowChanged(Me, New tblValueIndexRowChangeEvent(CType(e.Row,tblValueIndexRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblValueIndexRowChangingEvent) Is Nothing) Then
                RaiseEvent tblValueIndexRowChanging(Me, New tblValueIndexRowChangeEvent(CType(e.Row,tblValueIndexRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblValueIndexRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblValueIndexRowDeleted(Me, New tblValueIndexRowChangeEvent(CType(e.Row,tblValueIndexRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblValueIndexRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblValueIndexRowDeleting(Me, New tblValueIndexRowChangeEvent(CType(e.Row,tblValueIndexRow), e.Action))
            End If
        End Sub

        Public Sub RemovetblValueIndexRow(ByVal row As tblValueIndexRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblValueIndexRow
        Inherits Global.System.Data.DataRow

        Private tabletblValueIndex As tblValueIndexDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblValueIndex = CType(Me.Table,tblValueIndexDataTable)
        End Sub

        Public Property Id() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblValueIndex.IdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblValueIndex.IdColumn) = value
            End Set
        End Property

        Public Property FeatureCaseId() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblValueIndex.FeatureCaseIdColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblValueIndex.FeatureCaseIdColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class tblValueVariableDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblValueVariableRow)

        Private columnKeyID As Global.System.Data.DataColumn

        Private columnValueID As Global.System.Data.DataColumn

        Private columnVariableValue As Global.System.Data.DataColumn

        Private columnVariableName As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "tblValueVariable"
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

        Public ReadOnly Property KeyIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKeyID
            End Get
        End Property

        Public ReadOnly Property ValueIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnValueID
            End Get
        End Property

        Public ReadOnly Property VariableValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVariableValue
            End Get
        End Property

        Public ReadOnly Property VariableNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVariableName
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As tblValueVariableRow
            Get
                Return CType(Me.Rows(index),tblValueVariableRow)
            End Get
        End Property

        Public Event tblValueVariableRowChanging As tblValueVariableRowChangeEventHandler

        Public Event tblValueVariableRowChanged As tblValueVariableRowChangeEventHandler

        Public Event tblValueVariableRowDeleting As tblValueVariableRowChangeEventHandler

        Public Event tblValueVariableRowDeleted As tblValueVariableRowChangeEventHandler

        Public Overloads Sub AddtblValueVariableRow(ByVal row As tblValueVariableRow)
            Me.Rows.Add(row)
        End Sub

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblValueVariableDataTable = CType(MyBase.Clone,tblValueVariableDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblValueVariableDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnKeyID = MyBase.Columns("KeyID")
            Me.columnValueID = MyBase.Columns("ValueID")
            Me.columnVariableValue = MyBase.Columns("VariableValue")
            Me.columnVariableName = MyBase.Columns("VariableName")
        End Sub

        Private Sub InitClass()
            Me.columnKeyID = New Global.System.Data.DataColumn("KeyID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKeyID)
            Me.columnValueID = New Global.System.Data.DataColumn("ValueID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnValueID)
            Me.columnVariableValue = New Global.System.Data.DataColumn("VariableValue", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVariableValue)
            Me.columnVariableName = New Global.System.Data.DataColumn("VariableName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVariableName)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnKeyID, Me.columnValueID, Me.columnVariableName}, true))
            Me.columnKeyID.AllowDBNull = false
            Me.columnValueID.AllowDBNull = false
            Me.columnVariableName.AllowDBNull = false
        End Sub

        Public Function NewtblValueVariableRow() As tblValueVariableRow
            Return CType(Me.NewRow,tblValueVariableRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblValueVariableRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblValueVariableRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblValueVariableRowChangedEvent) Is Nothing) Then
                RaiseEvent tblValueVariableRowChanged(Me, New tblValueVariableRowChangeEvent(CType(e.Row,tblValueVariableRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblValueVariableRowChangingEvent) Is Nothing) Then
                RaiseEvent tblValueVariableRowChanging(Me, New tblValueVariableRowChangeEvent(CType(e.Row,tblValueVariableRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblValueVariableRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblValueVariableRowDeleted(Me, New tblValueVariableRowChangeEvent(CType(e.Row,tblValueVariableRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblValueVariableRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblValueVariableRowDeleting(Me, New tblValueVariableRowChangeEvent(CType(e.Row,tblValueVariableRow), e.Action))
            End If
        End Sub

        Public Sub RemovetblValueVariableRow(ByVal row As tblValueVariableRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblValueVariableRow
        Inherits Global.System.Data.DataRow

        Private tabletblValueVariable As tblValueVariableDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblValueVariable = CType(Me.Table,tblValueVariableDataTable)
        End Sub

        Public Property KeyID() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblValueVariable.KeyIDColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblValueVariable.KeyIDColumn) = value
            End Set
        End Property

        Public Property ValueID() As Global.System.Guid
            Get
                Return CType(Me(Me.tabletblValueVariable.ValueIDColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblValueVariable.ValueIDColumn) = value
            End Set
        End Property

        Public Property VariableValue() As String
            Get
                Try
                    Return CType(Me(Me.tabletblValueVariable.VariableValueColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VariableValue' in table 'tblValueVariable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblValueVariable.VariableValueColumn) = value
            End Set
        End Property

        Public Property VariableName() As String
            Get
                Return CType(Me(Me.tabletblValueVariable.VariableNameColumn),String)
            End Get
            Set
                Me(Me.tabletblValueVariable.VariableNameColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable()>  _
    Partial Public Class tblESPUnitDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblESPUnitRow)

        Private columnId As Global.System.Data.DataColumn

        Private columnName As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "tblESPUnit"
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

        Default Public ReadOnly Property Item(ByVal index As Integer) As tblESPUnitRow
            Get
                Return CType(Me.Rows(index),tblESPUnitRow)
            End Get
        End Property

        Public Event tblESPUnitRowChanging As tblESPUnitRowChangeEventHandler

        Public Event tblESPUnitRowChanged As tblESPUnitRowChangeEventHandler

        Public Event tblESPUnitRowDeleting As tblESPUnitRowChangeEventHandler

        Public Event tblESPUnitRowDeleted As tblESPUnitRowChangeEventHandler

        Public Overloads Sub AddtblESPUnitRow(ByVal row As tblESPUnitRow)
            Me.Rows.Add(row)
        End Sub

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblESPUnitDataTable = CType(MyBase.Clone,tblESPUnitDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblESPUnitDataTable()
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

        Public Function NewtblESPUnitRow() As tblESPUnitRow
            Return CType(Me.NewRow,tblESPUnitRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblESPUnitRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblESPUnitRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblESPUnitRowChangedEvent) Is Nothing) Then
                RaiseEvent tblESPUnitRowChanged(Me, New tblESPUnitRowChangeEvent(CType(e.Row,tblESPUnitRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblESPUnitRowChangingEvent) Is Nothing) Then
                RaiseEvent tblESPUnitRowChanging(Me, New tblESPUnitRowChangeEvent(CType(e.Row,tblESPUnitRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblESPUnitRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblESPUnitRowDeleted(Me, New tblESPUnitRowChangeEvent(CType(e.Row,tblESPUnitRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblESPUnitRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblESPUnitRowDeleting(Me, New tblESPUnitRowChangeEvent(CType(e.Row,tblESPUnitRow), e.Action))
            End If
        End Sub

        Public Sub RemovetblESPUnitRow(ByVal row As tblESPUnitRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblESPUnitRow
        Inherits Global.System.Data.DataRow

        Private tabletblESPUnit As tblESPUnitDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblESPUnit = CType(Me.Table,tblESPUnitDataTable)
        End Sub

        Public Property Id() As Integer
            Get
                Return CType(Me(Me.tabletblESPUnit.IdColumn),Integer)
            End Get
            Set
                Me(Me.tabletblESPUnit.IdColumn) = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Try
                    Return CType(Me(Me.tabletblESPUnit.NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Name' in table 'tblESPUnit' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblESPUnit.NameColumn) = value
            End Set
        End Property

        Public Function IsNameNull() As Boolean
            Return Me.IsNull(Me.tabletblESPUnit.NameColumn)
        End Function

        Public Sub SetNameNull()
            Me(Me.tabletblESPUnit.NameColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

End Class
End Namespace
