' Defines typed tables for part material classes and part material conditions, each tied to a
' material standard through a Standard Guid column. InitClass builds each table's columns and
' constraints when the table is constructed. InitVars binds the column fields again by name after
' Clone or deserialization. The base NewRow calls back into NewRowFromBuilder, so every row a
' table creates is its typed row class. The Add overloads fill values in column order and take
' Standard from the parent row. GetTypedTableSchema supplies the XML schema used for serialization
' and adds the data set schema to the caller's set only when no byte-equal copy is already there.
Namespace DataSets.SpeedFeeds
Partial Class dsSpeedFeeds
    Inherits Global.System.Data.DataSet
    Implements IDataSet
    
    Partial Public Class tblPartMaterialClassDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblPartMaterialClassRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblPartMaterialClassRow(ByVal row As tblPartMaterialClassRow)
            ' Rows.Add rejects a row already owned by a table. It also rejects a duplicate Id
            ' through the unique constraint, and a DBNull in any column whose AllowDBNull is
            ' false.
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblPartMaterialClassRow(ByVal Id As System.Guid, ByVal DataSource As Integer, ByVal Name As String, ByVal parenttblPartMaterialStandardRowByFK_tblPartMaterialClass_tblPartMaterialStandard As tblPartMaterialStandardRow) As tblPartMaterialClassRow
            ' The cast holds because NewRow builds the row through NewRowFromBuilder, which
            ' returns this typed row class.
            Dim rowtblPartMaterialClassRow As tblPartMaterialClassRow = CType(Me.NewRow,tblPartMaterialClassRow)
            ' Array positions must follow the column order InitClass creates: Id, DataSource,
            ' Name, Standard. The Standard slot starts as Nothing and is filled only from a parent
            ' row.
            Dim columnValuesArray() As Object = New Object() {Id, DataSource, Name, Nothing}
            If (Not (parenttblPartMaterialStandardRowByFK_tblPartMaterialClass_tblPartMaterialStandard) Is Nothing) Then
                ' Standard takes the value of the parent row's first column. With a parent row p,
                ' Add(g, 1, "Steel", p) gives {g, 1, "Steel", p(0)}.
                columnValuesArray(3) = parenttblPartMaterialStandardRowByFK_tblPartMaterialClass_tblPartMaterialStandard(0)
            End If
            ' A Nothing element in ItemArray leaves that column at its default. With no parent,
            ' Standard therefore stays DBNull, and the Add below fails because Standard disallows
            ' nulls.
            rowtblPartMaterialClassRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblPartMaterialClassRow)
            Return rowtblPartMaterialClassRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindById(ByVal Id As System.Guid) As tblPartMaterialClassRow
            ' Find searches the primary key that InitClass sets on Id. It returns Nothing when no
            ' row has that Guid.
            Return CType(Me.Rows.Find(New Object() {Id}),tblPartMaterialClassRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' The base Clone copies the schema into a new instance made by CreateInstance. It does
            ' not set this class's column fields, so InitVars binds them again on the copy;
            ' without that, the column fields of the clone would be Nothing.
            Dim cln As tblPartMaterialClassDataTable = CType(MyBase.Clone,tblPartMaterialClassDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            ' The base Clone and Copy use this to produce the typed subclass, which is what lets
            ' the cast in Clone succeed.
            Return New tblPartMaterialClassDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            ' Looks columns up by name. A column that is absent leaves its field as Nothing
            ' instead of raising an error here.
            Me.columnId = MyBase.Columns("Id")
            Me.columnDataSource = MyBase.Columns("DataSource")
            Me.columnName = MyBase.Columns("Name")
            Me.columnStandard = MyBase.Columns("Standard")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            ' The order in which columns are added here is the order ItemArray uses in the Add
            ' overloads.
            Me.columnId = New Global.System.Data.DataColumn("Id", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnId)
            Me.columnDataSource = New Global.System.Data.DataColumn("DataSource", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDataSource)
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnStandard = New Global.System.Data.DataColumn("Standard", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStandard)
            ' The third argument makes this constraint the primary key on Id, which FindById and
            ' Rows.Find depend on.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnId}, true))
            Me.columnId.AllowDBNull = false
            Me.columnId.Unique = true
            Me.columnDataSource.AllowDBNull = false
            Me.columnName.AllowDBNull = false
            ' Assigning a Name longer than 500 characters raises an error when the value is set.
            Me.columnName.MaxLength = 500
            Me.columnStandard.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblPartMaterialClassRow() As tblPartMaterialClassRow
            ' The row returned is detached. It joins the table only when one of the Add methods is
            ' called with it.
            Return CType(Me.NewRow,tblPartMaterialClassRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            ' Called by the base NewRow, so every new row in this table is the typed class.
            Return New tblPartMaterialClassRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            ' Tells the base which row type to use when it creates typed row arrays.
            Return GetType(tblPartMaterialClassRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' The base handler runs first, so untyped RowChanged subscribers see the change before
            ' typed ones. The typed event is raised only when at least one handler is attached.
            MyBase.OnRowChanged(e)
            If (Not (Me.tblPartMaterialClassRowChangedEvent) Is Nothing) Then
                RaiseEvent tblPartMaterialClassRowChanged(Me, New tblPartMaterialClassRowChangeEvent(CType(e.Row,tblPartMaterialClassRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' Raised before the change is applied, and after the base OnRowChanging has run.
            MyBase.OnRowChanging(e)
            If (Not (Me.tblPartMaterialClassRowChangingEvent) Is Nothing) Then
                RaiseEvent tblPartMaterialClassRowChanging(Me, New tblPartMaterialClassRowChangeEvent(CType(e.Row,tblPartMaterialClassRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' By this point the row's state is Deleted. Handlers that read its current values get
            ' an error, so they must ask for the original version.
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblPartMaterialClassRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblPartMaterialClassRowDeleted(Me, New tblPartMaterialClassRowChangeEvent(CType(e.Row,tblPartMaterialClassRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' Raised before the row is marked Deleted, while its current values can still be read.
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblPartMaterialClassRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblPartMaterialClassRowDeleting(Me, New tblPartMaterialClassRowChangeEvent(CType(e.Row,tblPartMaterialClassRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblPartMaterialClassRow(ByVal row As tblPartMaterialClassRow)
            ' Remove takes the row out of the table entirely instead of marking it Deleted, so no
            ' pending delete remains to be written back.
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            ' The complex type describes the table as a sequence of open content plus two fixed
            ' attributes.
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsSpeedFeeds = New dsSpeedFeeds()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            ' The first wildcard lets inline XML Schema content appear zero or more times.
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            ' The second wildcard requires one diffgram element, which carries the rows and their
            ' change state.
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            ' The fixed attributes record the data set namespace and this table's type name, so
            ' the schema points back to this typed table.
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "tblPartMaterialClassDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            ' The whole data set schema is produced, and the caller's set is checked for its
            ' target namespace to avoid adding it twice.
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    ' The data set schema is serialized once and then compared against each schema
                    ' already held for the same namespace.
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        ' s2 is cleared for each candidate so that lengths and bytes compare only
                        ' the current schema.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' A length difference rules out a match without a byte comparison.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' Reads one byte from each stream for as long as they agree. Reaching
                            ' the end of s1 is then taken as a match, and the existing schema is
                            ' reused.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' Both streams are closed in Finally, so they are released even when Return
                    ' exits from inside the loop.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when the namespace is absent or no existing schema matched, so the data set
            ' schema is added before the type is returned.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class tblPartMaterialConditionDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblPartMaterialConditionRow)
        
        ''' <summary>
        ''' The column fields are set by InitClass on construction, or by InitVars after Clone or
        ''' deserialization. The column properties return them directly.
        ''' </summary>
        Private columnId As Global.System.Data.DataColumn
        
        Private columnName As Global.System.Data.DataColumn
        
        Private columnStandard As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            ' TableName is set before the columns are built. BeginInit and EndInit enclose the
            ' column and constraint setup so that it is applied as a single initialization.
            Me.TableName = "tblPartMaterialCondition"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            ' Table settings are copied only where they differ from the data set's own, so values
            ' the table inherits from the data set stay inherited. The source table must belong to
            ' a data set, because these checks read table.DataSet.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Only table-level settings are copied here. Columns and rows are not copied.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            ' The base constructor rebuilds the columns from serialized data. InitVars then binds
            ' the typed fields to them by name.
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property IdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnId
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property StandardColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStandard
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                ' Rows.Count includes rows in the Deleted state that have not yet been accepted.
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblPartMaterialConditionRow
            Get
                ' An index outside 0 to Count minus 1 raises an error from the Rows collection.
                Return CType(Me.Rows(index),tblPartMaterialConditionRow)
            End Get
        End Property
        
        ''' <summary>
        ''' The four typed events are raised only from the OnRow overrides below, and each wraps the
        ''' base event's row and action.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblPartMaterialConditionRowChanging As tblPartMaterialConditionRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblPartMaterialConditionRowChanged As tblPartMaterialConditionRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblPartMaterialConditionRowDeleting As tblPartMaterialConditionRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblPartMaterialConditionRowDeleted As tblPartMaterialConditionRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblPartMaterialConditionRow(ByVal row As tblPartMaterialConditionRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblPartMaterialConditionRow(ByVal Id As System.Guid, ByVal Name As String, ByVal parenttblPartMaterialStandardRowByFK_tblPartMaterialCondition_tblPartMaterialStandard As tblPartMaterialStandardRow) As tblPartMaterialConditionRow
            Dim rowtblPartMaterialConditionRow As tblPartMaterialConditionRow = CType(Me.NewRow,tblPartMaterialConditionRow)
            ' Positions follow InitClass order: Id, Name, Standard. Add(g, "Annealed", p) gives
            ' {g, "Annealed", p(0)}.
            Dim columnValuesArray() As Object = New Object() {Id, Name, Nothing}
            If (Not (parenttblPartMaterialStandardRowByFK_tblPartMaterialCondition_tblPartMaterialStandard) Is Nothing) Then
                ' Without a parent row the Standard slot stays Nothing, which leaves DBNull in a
                ' column that disallows it, so Rows.Add then fails.
                columnValuesArray(2) = parenttblPartMaterialStandardRowByFK_tblPartMaterialCondition_tblPartMaterialStandard(0)
            End If
            rowtblPartMaterialConditionRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblPartMaterialConditionRow)
            Return rowtblPartMaterialConditionRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindById(ByVal Id As System.Guid) As tblPartMaterialConditionRow
            ' Returns Nothing when no row has that Id. The lookup depends on the primary key that
            ' InitClass sets.
            Return CType(Me.Rows.Find(New Object() {Id}),tblPartMaterialConditionRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblPartMaterialConditionDataTable = CType(MyBase.Clone,tblPartMaterialConditionDataTable)
            ' Binds the column fields on the copy, as in the class table's Clone.
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            ' Lets the base Clone and Copy create this typed table, so the cast in Clone succeeds.
            Return New tblPartMaterialConditionDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            ' Lookups by name leave a field as Nothing when that column is absent.
            Me.columnId = MyBase.Columns("Id")
            Me.columnName = MyBase.Columns("Name")
            Me.columnStandard = MyBase.Columns("Standard")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            ' Column order here determines the ItemArray positions used by
            ' AddtblPartMaterialConditionRow.
            Me.columnId = New Global.System.Data.DataColumn("Id", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnId)
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnStandard = New Global.System.Data.DataColumn("Standard", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStandard)
            ' Marking this constraint as primary key makes Id the key that FindById uses.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnId}, true))
            Me.columnId.AllowDBNull = false
            Me.columnId.Unique = true
            Me.columnName.AllowDBNull = false
            ' A Name longer than 500 characters is rejected when it is assigned.
            Me.columnName.MaxLength = 500
            Me.columnStandard.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblPartMaterialConditionRow() As tblPartMaterialConditionRow
            ' The new row is detached until it is added to the table.
            Return CType(Me.NewRow,tblPartMaterialConditionRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            ' The base NewRow calls this so that rows in this table are the typed condition row
            ' class.
            Return New tblPartMaterialConditionRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            ' Gives the base the row type used when it builds typed row arrays.
            Return GetType(tblPartMaterialConditionRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            ' The base handler runs first. The typed event fires only when a handler is attached.
            If (Not (Me.tblPartMaterialConditionRowChangedEvent) Is Nothing) Then
                RaiseEvent tblPartMaterialConditionRowChanged(Me, New tblPartMaterialConditionRowChangeEvent(CType(e.Row,tblPartMaterialConditionRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblPartMaterialConditionRowChangingEvent) Is Nothing) Then
                ' Raised before the change is applied, after the base OnRowChanging has run.
                RaiseEvent tblPartMaterialConditionRowChanging(Me, New tblPartMaterialConditionRowChangeEvent(CType(e.Row,tblPartMaterialConditionRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblPartMaterialConditionRowDeletedEvent) Is Nothing) Then
                ' The row is already marked Deleted here, so only its original values can be read.
                RaiseEvent tblPartMaterialConditionRowDeleted(Me, New tblPartMaterialConditionRowChangeEvent(CType(e.Row,tblPartMaterialConditionRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblPartMaterialConditionRowDeletingEvent) Is Nothing) Then
                ' Raised while the row's current values can still be read.
                RaiseEvent tblPartMaterialConditionRowDeleting(Me, New tblPartMaterialConditionRowChangeEvent(CType(e.Row,tblPartMaterialConditionRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblPartMaterialConditionRow(ByVal row As tblPartMaterialConditionRow)
            ' Removes the row outright rather than marking it Deleted, so no pending delete is
            ' left to write back.
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
End Namespace
