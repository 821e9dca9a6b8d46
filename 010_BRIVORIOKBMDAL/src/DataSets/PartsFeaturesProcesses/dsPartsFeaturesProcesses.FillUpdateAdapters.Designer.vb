Option Strict Off
Option Explicit On

Namespace DataSets.PartsFeaturesProcesses
Partial Public Class dsPartsFeaturesProcesses
    Inherits Global.System.Data.DataSet
    Implements IDataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblProcessStepParameter() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblTechnologyType() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblValue() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblValueIndex() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblValueVariable() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblESPUnit() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As dsPartsFeaturesProcesses = New dsPartsFeaturesProcesses()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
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
    
    Public Sub FillAll(ByVal AcceptChangesDuringFill As Boolean) Implements IDataSet.FillAll
        With Me.tblTechnologyTypeTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblTechnologyType)
        End With
        With Me.tblESPCuttingCycleTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblESPCuttingCycle)
        End With
        With Me.tblESPFeatureTypeTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblESPFeatureType)
        End With
        With Me.tblESPUnitTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblESPUnit)
        End With
        With Me.tblPartTypeTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblPartType)
        End With
        With Me.tblFeatureTypeTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblFeatureType)
        End With
        With Me.tblFeatureTypeIndexTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblFeatureTypeIndex)
        End With
        With Me.tblKeyTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblKey)
        End With
        With Me.tblValueTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblValue)
        End With
        With Me.tblKeyIndexTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblKeyIndex)
        End With
        With Me.tblFeatureCaseTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblFeatureCase)
        End With
        With Me.tblValueIndexTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblValueIndex)
        End With
        With Me.tblValueVariableTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblValueVariable)
        End With
        With Me.tblProcessTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblProcess)
        End With
        With Me.tblProcessIndexTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblProcessIndex)
        End With
        With Me.tblProcessStepTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblProcessStep)
        End With
        With Me.tblProcessStepParameterTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblProcessStepParameter)
        End With
    End Sub
    
    Public Sub UpdateAll(ByVal AcceptChangesDuringUpdate As Boolean, ByVal ContinueUpdateOnError As Boolean) Implements IDataSet.UpdateAll
        With Me.tblTechnologyTypeTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblTechnologyType)
        End With
        With Me.tblESPCuttingCycleTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblESPCuttingCycle)
        End With
        With Me.tblESPFeatureTypeTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblESPFeatureType)
        End With
        With Me.tblESPUnitTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblESPUnit)
        End With
        With Me.tblPartTypeTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblPartType)
        End With
        With Me.tblFeatureTypeTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblFeatureType)
        End With
        With Me.tblFeatureTypeIndexTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblFeatureTypeIndex)
        End With
        With Me.tblKeyTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblKey)
        End With
        With Me.tblValueTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblValue)
        End With
        With Me.tblKeyIndexTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblKeyIndex)
        End With
        With Me.tblFeatureCaseTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblFeatureCase)
        End With
        With Me.tblValueIndexTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblValueIndex)
        End With
        With Me.tblValueVariableTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblValueVariable)
        End With
        With Me.tblProcessTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblProcess)
        End With
        With Me.tblProcessIndexTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblProcessIndex)
        End With
        With Me.tblProcessStepTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblProcessStep)
        End With
        With Me.tblProcessStepParameterTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblProcessStepParameter)
        End With
    End Sub
    
    Private ReadOnly Property sqlConnection() As Global.System.Data.SqlClient.SqlConnection
        Get
            If m_Connection Is Nothing Then
                m_Connection = Global.BRIVORIO.KBMDAL.Database.DataConnection.SQLConnection()
            End If
            Return m_Connection
        End Get
    End Property
    
    Public ReadOnly Property tblESPFeatureTypeTableAdapter() As tblESPFeatureTypeTableAdapter
        Get
            If m_tblESPFeatureTypeTableAdapter Is Nothing Then
                m_tblESPFeatureTypeTableAdapter = New tblESPFeatureTypeTableAdapter(sqlConnection)
            End If
            Return m_tblESPFeatureTypeTableAdapter
        End Get
    End Property
    
    Public ReadOnly Property tblESPUnitTableAdapter() As tblESPUnitTableAdapter
        Get
            If m_tblESPUnitTableAdapter Is Nothing Then
                m_tblESPUnitTableAdapter = New tblESPUnitTableAdapter(sqlConnection)
            End If
            Return m_tblESPUnitTableAdapter
        End Get
    End Property
    
    Public ReadOnly Property tblFeatureCaseTableAdapter() As tblFeatureCaseTableAdapter
        Get
            If m_tblFeatureCaseTableAdapter Is Nothing Then
                m_tblFeatureCaseTableAdapter = New tblFeatureCaseTableAdapter(sqlConnection)
            End If
            Return m_tblFeatureCaseTableAdapter
        End Get
    End Property
    
    Public ReadOnly Property tblFeatureTypeIndexTableAdapter() As tblFeatureTypeIndexTableAdapter
        Get
            If m_tblFeatureTypeIndexTableAdapter Is Nothing Then
                m_tblFeatureTypeIndexTableAdapter = New tblFeatureTypeIndexTableAdapter(sqlConnection)
            End If
            Return m_tblFeatureTypeIndexTableAdapter
        End Get
    End Property
    
    Public ReadOnly Property tblFeatureTypeTableAdapter() As tblFeatureTypeTableAdapter
        Get
            If m_tblFeatureTypeTableAdapter Is Nothing Then
                m_tblFeatureTypeTableAdapter = New tblFeatureTypeTableAdapter(sqlConnection)
            End If
            Return m_tblFeatureTypeTableAdapter
        End Get
    End Property
    
    Public ReadOnly Property tblKeyIndexTableAdapter() As tblKeyIndexTableAdapter
        Get
            If m_tblKeyIndexTableAdapter Is Nothing Then
                m_tblKeyIndexTableAdapter = New tblKeyIndexTableAdapter(sqlConnection)
            End If
            Return m_tblKeyIndexTableAdapter
        End Get
    End Property
    
    Public ReadOnly Property tblKeyTableAdapter() As tblKeyTableAdapter
        Get
            If m_tblKeyTableAdapter Is Nothing Then
                m_tblKeyTableAdapter = New tblKeyTableAdapter(sqlConnection)
            End If
            Return m_tblKeyTableAdapter
        End Get
    End Property
    
    Public ReadOnly Property tblPartTypeTableAdapter() As tblPartTypeTableAdapter
        Get
            If m_tblPartTypeTableAdapter Is Nothing Then
                m_tblPartTypeTableAdapter = New tblPartTypeTableAdapter(sqlConnection)
            End If
            Return m_tblPartTypeTableAdapter
        End Get
    End Property
    
    Public ReadOnly Property tblProcessIndexTableAdapter() As tblProcessIndexTableAdapter
        Get
            If m_tblProcessIndexTableAdapter Is Nothing Then
                m_tblProcessIndexTableAdapter = New tblProcessIndexTableAdapter(sqlConnection)
            End If
            Return m_tblProcessIndexTableAdapter
        End Get
    End Property
    
    Public ReadOnly Property tblProcessMaterialClassIndexTableAdapter() As tblProcessMaterialClassIndexTableAdapter
        Get
            If m_tblProcessMaterialClassIndexTableAdapter Is Nothing Then
                m_tblProcessMaterialClassIndexTableAdapter = New tblProcessMaterialClassIndexTableAdapter(sqlConnection)
            End If
            Return m_tblProcessMaterialClassIndexTableAdapter
        End Get
    End Property
    
    Public ReadOnly Property tblProcessStepParameterTableAdapter() As tblProcessStepParameterTableAdapter
        Get
            If m_tblProcessStepParameterTableAdapter Is Nothing Then
                m_tblProcessStepParameterTableAdapter = New tblProcessStepParameterTableAdapter(sqlConnection)
            End If
            Return m_tblProcessStepParameterTableAdapter
        End Get
    End Property
    
    Public ReadOnly Property tblProcessStepTableAdapter() As tblProcessStepTableAdapter
        Get
            If m_tblProcessStepTableAdapter Is Nothing Then
                m_tblProcessStepTableAdapter = New tblProcessStepTableAdapter(sqlConnection)
            End If
            Return m_tblProcessStepTableAdapter
        End Get
    End Property
    
    Public ReadOnly Property tblProcessTableAdapter() As tblProcessTableAdapter
        Get
            If m_tblProcessTableAdapter Is Nothing Then
                m_tblProcessTableAdapter = New tblProcessTableAdapter(sqlConnection)
            End If
            Return m_tblProcessTableAdapter
        End Get
    End Property
    
    Public ReadOnly Property tblTechnologyTypeTableAdapter() As tblTechnologyTypeTableAdapter
        Get
            If m_tblTechnologyTypeTableAdapter Is Nothing Then
                m_tblTechnologyTypeTableAdapter = New tblTechnologyTypeTableAdapter(sqlConnection)
            End If
            Return m_tblTechnologyTypeTableAdapter
        End Get
    End Property
    
    Public ReadOnly Property tblValueIndexTableAdapter() As tblValueIndexTableAdapter
        Get
            If m_tblValueIndexTableAdapter Is Nothing Then
                m_tblValueIndexTableAdapter = New tblValueIndexTableAdapter(sqlConnection)
            End If
            Return m_tblValueIndexTableAdapter
        End Get
    End Property
    
    Public ReadOnly Property tblValueTableAdapter() As tblValueTableAdapter
        Get
            If m_tblValueTableAdapter Is Nothing Then
                m_tblValueTableAdapter = New tblValueTableAdapter(sqlConnection)
            End If
            Return m_tblValueTableAdapter
        End Get
    End Property
    
    Public ReadOnly Property tblValueVariableTableAdapter() As tblValueVariableTableAdapter
        Get
            If m_tblValueVariableTableAdapter Is Nothing Then
                m_tblValueVariableTableAdapter = New tblValueVariableTableAdapter(sqlConnection)
            End If
            Return m_tblValueVariableTableAdapter
        End Get
    End Property
    
    Public ReadOnly Property tblESPCuttingCycleTableAdapter() As tblESPCuttingCycleTableAdapter
        Get
            If m_tblESPCuttingCycleTableAdapter Is Nothing Then
                m_tblESPCuttingCycleTableAdapter = New tblESPCuttingCycleTableAdapter(sqlConnection)
            End If
            Return m_tblESPCuttingCycleTableAdapter
        End Get
    End Property
    
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class tblESPCuttingCycleDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblESPCuttingCycleRow)
        
        Private columnId As Global.System.Data.DataColumn
        
        Private columnName As Global.System.Data.DataColumn
        
        Private columnTechnologyType As Global.System.Data.DataColumn
        
        Private columnToolType As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblESPCuttingCycle"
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
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TechnologyTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTechnologyType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ToolTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnToolType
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblESPCuttingCycleRow
            Get
                Return CType(Me.Rows(index),tblESPCuttingCycleRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblESPCuttingCycleRowChanging As tblESPCuttingCycleRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblESPCuttingCycleRowChanged As tblESPCuttingCycleRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblESPCuttingCycleRowDeleting As tblESPCuttingCycleRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblESPCuttingCycleRowDeleted As tblESPCuttingCycleRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblESPCuttingCycleRow(ByVal row As tblESPCuttingCycleRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblESPCuttingCycleRow(ByVal Id As Integer, ByVal Name As String, ByVal parenttblTechnologyTypeRowByFK_tblESPCuttingCycle_tblTechnologyType As tblTechnologyTypeRow, ByVal ToolType As Integer) As tblESPCuttingCycleRow
            Dim tblESPCuttingCycleRow As tblESPCuttingCycleRow = CType(Me.NewRow,tblESPCuttingCycleRow)
            Dim columnValuesArray() As Object = New Object() {Id, Name, Nothing, ToolType}
            If (Not (parenttblTechnologyTypeRowByFK_tblESPCuttingCycle_tblTechnologyType) Is Nothing) Then
                columnValuesArray(2) = parenttblTechnologyTypeRowByFK_tblESPCuttingCycle_tblTechnologyType(0)
            End If
            tblESPCuttingCycleRow.ItemArray = columnValuesArray
            Me.Rows.Add(tblESPCuttingCycleRow)
            Return tblESPCuttingCycleRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindById(ByVal Id As Integer) As tblESPCuttingCycleRow
            Return CType(Me.Rows.Find(New Object() {Id}),tblESPCuttingCycleRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblESPCuttingCycleDataTable = CType(MyBase.Clone,tblESPCuttingCycleDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblESPCuttingCycleDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnId = MyBase.Columns("Id")
            Me.columnName = MyBase.Columns("Name")
            Me.columnTechnologyType = MyBase.Columns("TechnologyType")
            Me.columnToolType = MyBase.Columns("ToolType")
        End Sub
        
    End Class
    
End Class
End Namespace
