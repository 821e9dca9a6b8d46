Namespace DataSets.CuttingTools
Partial Public Class dsCuttingTools
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblCuttingToolGeometryDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblCuttingToolGeometryRow)
        
        Private columnId As Global.System.Data.DataColumn
        
        Private columnCuttingToolId As Global.System.Data.DataColumn
        
        Private columnComGeoType As Global.System.Data.DataColumn
        
        Private columnSPx As Global.System.Data.DataColumn
        
        Private columnSPy As Global.System.Data.DataColumn
        
        Private columnSPz As Global.System.Data.DataColumn
        
        Private columnEPx As Global.System.Data.DataColumn
        
        Private columnEPy As Global.System.Data.DataColumn
        
        Private columnEPz As Global.System.Data.DataColumn
        
        Private columnCPx As Global.System.Data.DataColumn
        
        Private columnCPy As Global.System.Data.DataColumn
        
        Private columnCPz As Global.System.Data.DataColumn
        
        Private columnRadius As Global.System.Data.DataColumn
        
        Private columnStartAngle As Global.System.Data.DataColumn
        
        Private columnEndAngle As Global.System.Data.DataColumn
        
        Private columnCustomType As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCuttingToolGeometryRowChanging As tblCuttingToolGeometryRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCuttingToolGeometryRowChanged As tblCuttingToolGeometryRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCuttingToolGeometryRowDeleting As tblCuttingToolGeometryRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCuttingToolGeometryRowDeleted As tblCuttingToolGeometryRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblCuttingToolGeometryRow(ByVal row As tblCuttingToolGeometryRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblCuttingToolGeometryRow(ByVal parenttblCuttingToolRowByFK_tblCuttingToolGeometry_tblCuttingTool As tblCuttingToolRow, ByVal parenttblComGeoTypeRowByFK_tblCuttingToolGeometry_tblComGeoType As tblComGeoTypeRow, ByVal SPx As Double, ByVal SPy As Double, ByVal SPz As Double, ByVal EPx As Double, ByVal EPy As Double, ByVal EPz As Double, ByVal CPx As Double, ByVal CPy As Double, ByVal CPz As Double, ByVal Radius As Double, ByVal StartAngle As Double, ByVal EndAngle As Double, ByVal parenttblCuttingToolCustomGeometryTypeRowByFK_tblCuttingToolCustomGeometryType_tblCuttingToolGeometry As tblCuttingToolCustomGeometryTypeRow) As tblCuttingToolGeometryRow
            Dim rowtblCuttingToolGeometryRow As tblCuttingToolGeometryRow = CType(Me.NewRow,tblCuttingToolGeometryRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, Nothing, Nothing, SPx, SPy, SPz, EPx, EPy, EPz, CPx, CPy, CPz, Radius, StartAngle, EndAngle, Nothing}
            If (Not (parenttblCuttingToolRowByFK_tblCuttingToolGeometry_tblCuttingTool) Is Nothing) Then
                columnValuesArray(1) = parenttblCuttingToolRowByFK_tblCuttingToolGeometry_tblCuttingTool(0)
            End If
            If (Not (parenttblComGeoTypeRowByFK_tblCuttingToolGeometry_tblComGeoType) Is Nothing) Then
                columnValuesArray(2) = parenttblComGeoTypeRowByFK_tblCuttingToolGeometry_tblComGeoType(0)
            End If
            If (Not (parenttblCuttingToolCustomGeometryTypeRowByFK_tblCuttingToolCustomGeometryType_tblCuttingToolGeometry) Is Nothing) Then
                columnValuesArray(15) = parenttblCuttingToolCustomGeometryTypeRowByFK_tblCuttingToolCustomGeometryType_tblCuttingToolGeometry(0)
            End If
            rowtblCuttingToolGeometryRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblCuttingToolGeometryRow)
            Return rowtblCuttingToolGeometryRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindById(ByVal Id As Integer) As tblCuttingToolGeometryRow
            Return CType(Me.Rows.Find(New Object() {Id}),tblCuttingToolGeometryRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblCuttingToolGeometryDataTable = CType(MyBase.Clone,tblCuttingToolGeometryDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblCuttingToolGeometryDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnId = MyBase.Columns("Id")
            Me.columnCuttingToolId = MyBase.Columns("CuttingToolId")
            Me.columnComGeoType = MyBase.Columns("ComGeoType")
            Me.columnSPx = MyBase.Columns("SPx")
            Me.columnSPy = MyBase.Columns("SPy")
            Me.columnSPz = MyBase.Columns("SPz")
            Me.columnEPx = MyBase.Columns("EPx")
            Me.columnEPy = MyBase.Columns("EPy")
            Me.columnEPz = MyBase.Columns("EPz")
            Me.columnCPx = MyBase.Columns("CPx")
            Me.columnCPy = MyBase.Columns("CPy")
            Me.columnCPz = MyBase.Columns("CPz")
            Me.columnRadius = MyBase.Columns("Radius")
            Me.columnStartAngle = MyBase.Columns("StartAngle")
            Me.columnEndAngle = MyBase.Columns("EndAngle")
            Me.columnCustomType = MyBase.Columns("CustomType")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnId = New Global.System.Data.DataColumn("Id", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnId)
            Me.columnCuttingToolId = New Global.System.Data.DataColumn("CuttingToolId", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCuttingToolId)
            Me.columnComGeoType = New Global.System.Data.DataColumn("ComGeoType", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnComGeoType)
            Me.columnSPx = New Global.System.Data.DataColumn("SPx", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSPx)
            Me.columnSPy = New Global.System.Data.DataColumn("SPy", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSPy)
            Me.columnSPz = New Global.System.Data.DataColumn("SPz", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSPz)
            Me.columnEPx = New Global.System.Data.DataColumn("EPx", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEPx)
            Me.columnEPy = New Global.System.Data.DataColumn("EPy", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEPy)
            Me.columnEPz = New Global.System.Data.DataColumn("EPz", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEPz)
            Me.columnCPx = New Global.System.Data.DataColumn("CPx", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCPx)
            Me.columnCPy = New Global.System.Data.DataColumn("CPy", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCPy)
            Me.columnCPz = New Global.System.Data.DataColumn("CPz", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCPz)
            Me.columnRadius = New Global.System.Data.DataColumn("Radius", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRadius)
            Me.columnStartAngle = New Global.System.Data.DataColumn("StartAngle", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStartAngle)
            Me.columnEndAngle = New Global.System.Data.DataColumn("EndAngle", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEndAngle)
            Me.columnCustomType = New Global.System.Data.DataColumn("CustomType", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCustomType)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnId}, true))
            Me.columnId.AutoIncrement = true
            Me.columnId.AllowDBNull = false
            Me.columnId.ReadOnly = true
            Me.columnId.Unique = true
            Me.columnCuttingToolId.AllowDBNull = false
            Me.columnComGeoType.AllowDBNull = false
            Me.columnSPx.AllowDBNull = false
            Me.columnSPy.AllowDBNull = false
            Me.columnSPz.AllowDBNull = false
            Me.columnEPx.AllowDBNull = false
            Me.columnEPy.AllowDBNull = false
            Me.columnEPz.AllowDBNull = false
            Me.columnCPx.AllowDBNull = false
            Me.columnCPy.AllowDBNull = false
            Me.columnCPz.AllowDBNull = false
            Me.columnRadius.AllowDBNull = false
            Me.columnStartAngle.AllowDBNull = false
            Me.columnEndAngle.AllowDBNull = false
            Me.columnCustomType.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblCuttingToolGeometryRow() As tblCuttingToolGeometryRow
            Return CType(Me.NewRow,tblCuttingToolGeometryRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCuttingToolGeometryRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblCuttingToolGeometryRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblCuttingToolGeometryRowChangedEvent) Is Nothing) Then
                RaiseEvent tblCuttingToolGeometryRowChanged(Me, New tblCuttingToolGeometryRowChangeEvent(CType(e.Row,tblCuttingToolGeometryRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblCuttingToolGeometryRowChangingEvent) Is Nothing) Then
                RaiseEvent tblCuttingToolGeometryRowChanging(Me, New tblCuttingToolGeometryRowChangeEvent(CType(e.Row,tblCuttingToolGeometryRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblCuttingToolGeometryRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblCuttingToolGeometryRowDeleted(Me, New tblCuttingToolGeometryRowChangeEvent(CType(e.Row,tblCuttingToolGeometryRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblCuttingToolGeometryRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblCuttingToolGeometryRowDeleting(Me, New tblCuttingToolGeometryRowChangeEvent(CType(e.Row,tblCuttingToolGeometryRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblCuttingToolGeometryRow(ByVal row As tblCuttingToolGeometryRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsCuttingTools = New dsCuttingTools()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "tblCuttingToolGeometryDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class tblCuttingToolGroupDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblCuttingToolGroupRow)
        
        Private columnId As Global.System.Data.DataColumn
        
        Private columnDescription As Global.System.Data.DataColumn
        
        Private columnName As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblCuttingToolGroup"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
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
        Public ReadOnly Property DescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescription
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
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblCuttingToolGroupRow
            Get
                Return CType(Me.Rows(index),tblCuttingToolGroupRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCuttingToolGroupRowChanging As tblCuttingToolGroupRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCuttingToolGroupRowChanged As tblCuttingToolGroupRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCuttingToolGroupRowDeleting As tblCuttingToolGroupRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCuttingToolGroupRowDeleted As tblCuttingToolGroupRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblCuttingToolGroupRow(ByVal row As tblCuttingToolGroupRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblCuttingToolGroupRow(ByVal Id As System.Guid, ByVal Description As String, ByVal Name As String) As tblCuttingToolGroupRow
            Dim rowtblCuttingToolGroupRow As tblCuttingToolGroupRow = CType(Me.NewRow,tblCuttingToolGroupRow)
            Dim columnValuesArray() As Object = New Object() {Id, Description, Name}
            rowtblCuttingToolGroupRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblCuttingToolGroupRow)
            Return rowtblCuttingToolGroupRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindById(ByVal Id As System.Guid) As tblCuttingToolGroupRow
            Return CType(Me.Rows.Find(New Object() {Id}),tblCuttingToolGroupRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblCuttingToolGroupDataTable = CType(MyBase.Clone,tblCuttingToolGroupDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblCuttingToolGroupDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnId = MyBase.Columns("Id")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnName = MyBase.Columns("Name")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnId = New Global.System.Data.DataColumn("Id", GetType(System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnId)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnId}, true))
            Me.columnId.AllowDBNull = false
            Me.columnId.Unique = true
            Me.columnDescription.AllowDBNull = false
            Me.columnDescription.MaxLength = 500
            Me.columnName.AllowDBNull = false
            Me.columnName.MaxLength = 500
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblCuttingToolGroupRow() As tblCuttingToolGroupRow
            Return CType(Me.NewRow,tblCuttingToolGroupRow)
        End Function
        
    End Class
    
End Class
End Namespace
