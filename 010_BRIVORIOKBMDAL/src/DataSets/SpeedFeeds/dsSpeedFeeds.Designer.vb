Option Strict Off
Option Explicit On

Namespace DataSets.SpeedFeeds
'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("dsSpeedFeeds"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class dsSpeedFeeds
    Inherits Global.System.Data.DataSet
    Implements IDataSet
    
    Private tabletblCutterMaterial As tblCutterMaterialDataTable
    
    Private tabletblOperation As tblOperationDataTable
    
    Private tabletblPartMaterial As tblPartMaterialDataTable
    
    Private tabletblPartMaterialClass As tblPartMaterialClassDataTable
    
    Private tabletblPartMaterialCondition As tblPartMaterialConditionDataTable
    
    Private tabletblPartMaterialGroup As tblPartMaterialGroupDataTable
    
    Private tabletblPartMaterialIndex As tblPartMaterialIndexDataTable
    
    Private tabletblPartMaterialStandard As tblPartMaterialStandardDataTable
    
    Private tabletblProcessMaterialClassIndex As tblProcessMaterialClassIndexDataTable
    
    Private tabletblSpeedFeedData As tblSpeedFeedDataDataTable
    
    Private relationFK_tblCutterMaterial_tblPartMaterialStandard As Global.System.Data.DataRelation
    
    Private relationFK_tblOperation_tblPartMaterialStandard As Global.System.Data.DataRelation
    
    Private relationFK_tblPartMaterial_tblPartMaterialStandard As Global.System.Data.DataRelation
    
    Private relationFK_tblPartMaterialClass_tblPartMaterialStandard As Global.System.Data.DataRelation
    
    Private relationFK_tblPartMaterialCondition_tblPartMaterialStandard As Global.System.Data.DataRelation
    
    Private relationFK_tblPartMaterial_tblPartMaterialCondition1 As Global.System.Data.DataRelation
    
    Private relationFK_tblPartMaterialGroup_tblPartMaterialClass As Global.System.Data.DataRelation
    
    Private relationFK_tblPartMaterialGroup_tblPartMaterialStandard As Global.System.Data.DataRelation
    
    Private relationFK_tblPartMaterialIndex_tblPartMaterial As Global.System.Data.DataRelation
    
    Private relationFK_tblPartMaterialIndex_tblPartMaterialGroup As Global.System.Data.DataRelation
    
    Private relationFK_tblPartMaterialIndex_tblPartMaterialStandard As Global.System.Data.DataRelation
    
    Private relationFK_tblProcessMaterialClassIndex_tblPartMaterialClass As Global.System.Data.DataRelation
    
    Private relationFK_tblSpeedFeedData_tblCutterMaterial As Global.System.Data.DataRelation
    
    Private relationFK_tblSpeedFeedData_tblOperation As Global.System.Data.DataRelation
    
    Private relationFK_tblSpeedFeedData_tblPartMaterialGroup1 As Global.System.Data.DataRelation
    
    Private relationFK_tblSpeedFeedData_tblPartMaterialStandard As Global.System.Data.DataRelation
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    Private m_Connection As Global.System.Data.SqlClient.SqlConnection
    
    Private m_tblCutterMaterialTableAdapter As tblCutterMaterialTableAdapter
    
    Private m_tblOperationTableAdapter As tblOperationTableAdapter
    
    Private m_tblPartMaterialClassTableAdapter As tblPartMaterialClassTableAdapter
    
    Private m_tblPartMaterialConditionTableAdapter As tblPartMaterialConditionTableAdapter
    
    Private m_tblPartMaterialGroupTableAdapter As tblPartMaterialGroupTableAdapter
    
    Private m_tblPartMaterialIndexTableAdapter As tblPartMaterialIndexTableAdapter
    
    Private m_tblPartMaterialStandardTableAdapter As tblPartMaterialStandardTableAdapter
    
    Private m_tblPartMaterialTableAdapter As tblPartMaterialTableAdapter
    
    Private m_tblProcessMaterialClassIndexTableAdapter As tblProcessMaterialClassIndexTableAdapter
    
    Private m_tblSpeedFeedDataTableAdapter As tblSpeedFeedDataTableAdapter
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("tblCutterMaterial")) Is Nothing) Then
                MyBase.Tables.Add(New tblCutterMaterialDataTable(ds.Tables("tblCutterMaterial")))
            End If
            If (Not (ds.Tables("tblOperation")) Is Nothing) Then
                MyBase.Tables.Add(New tblOperationDataTable(ds.Tables("tblOperation")))
            End If
            If (Not (ds.Tables("tblPartMaterial")) Is Nothing) Then
                MyBase.Tables.Add(New tblPartMaterialDataTable(ds.Tables("tblPartMaterial")))
            End If
            If (Not (ds.Tables("tblPartMaterialClass")) Is Nothing) Then
                MyBase.Tables.Add(New tblPartMaterialClassDataTable(ds.Tables("tblPartMaterialClass")))
            End If
            If (Not (ds.Tables("tblPartMaterialCondition")) Is Nothing) Then
                MyBase.Tables.Add(New tblPartMaterialConditionDataTable(ds.Tables("tblPartMaterialCondition")))
            End If
            If (Not (ds.Tables("tblPartMaterialGroup")) Is Nothing) Then
                MyBase.Tables.Add(New tblPartMaterialGroupDataTable(ds.Tables("tblPartMaterialGroup")))
            End If
            If (Not (ds.Tables("tblPartMaterialIndex")) Is Nothing) Then
                MyBase.Tables.Add(New tblPartMaterialIndexDataTable(ds.Tables("tblPartMaterialIndex")))
            End If
            If (Not (ds.Tables("tblPartMaterialStandard")) Is Nothing) Then
                MyBase.Tables.Add(New tblPartMaterialStandardDataTable(ds.Tables("tblPartMaterialStandard")))
            End If
            If (Not (ds.Tables("tblProcessMaterialClassIndex")) Is Nothing) Then
                MyBase.Tables.Add(New tblProcessMaterialClassIndexDataTable(ds.Tables("tblProcessMaterialClassIndex")))
            End If
            If (Not (ds.Tables("tblSpeedFeedData")) Is Nothing) Then
                MyBase.Tables.Add(New tblSpeedFeedDataDataTable(ds.Tables("tblSpeedFeedData")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCutterMaterial() As tblCutterMaterialDataTable
        Get
            Return Me.tabletblCutterMaterial
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblOperation() As tblOperationDataTable
        Get
            Return Me.tabletblOperation
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblPartMaterial() As tblPartMaterialDataTable
        Get
            Return Me.tabletblPartMaterial
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblPartMaterialClass() As tblPartMaterialClassDataTable
        Get
            Return Me.tabletblPartMaterialClass
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblPartMaterialCondition() As tblPartMaterialConditionDataTable
        Get
            Return Me.tabletblPartMaterialCondition
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblPartMaterialGroup() As tblPartMaterialGroupDataTable
        Get
            Return Me.tabletblPartMaterialGroup
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblPartMaterialIndex() As tblPartMaterialIndexDataTable
        Get
            Return Me.tabletblPartMaterialIndex
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblPartMaterialStandard() As tblPartMaterialStandardDataTable
        Get
            Return Me.tabletblPartMaterialStandard
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblProcessMaterialClassIndex() As tblProcessMaterialClassIndexDataTable
        Get
            Return Me.tabletblProcessMaterialClassIndex
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblSpeedFeedData() As tblSpeedFeedDataDataTable
        Get
            Return Me.tabletblSpeedFeedData
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dsSpeedFeeds = CType(MyBase.Clone,dsSpeedFeeds)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("tblCutterMaterial")) Is Nothing) Then
                MyBase.Tables.Add(New tblCutterMaterialDataTable(ds.Tables("tblCutterMaterial")))
            End If
            If (Not (ds.Tables("tblOperation")) Is Nothing) Then
                MyBase.Tables.Add(New tblOperationDataTable(ds.Tables("tblOperation")))
            End If
            If (Not (ds.Tables("tblPartMaterial")) Is Nothing) Then
                MyBase.Tables.Add(New tblPartMaterialDataTable(ds.Tables("tblPartMaterial")))
            End If
            If (Not (ds.Tables("tblPartMaterialClass")) Is Nothing) Then
                MyBase.Tables.Add(New tblPartMaterialClassDataTable(ds.Tables("tblPartMaterialClass")))
            End If
            If (Not (ds.Tables("tblPartMaterialCondition")) Is Nothing) Then
                MyBase.Tables.Add(New tblPartMaterialConditionDataTable(ds.Tables("tblPartMaterialCondition")))
            End If
            If (Not (ds.Tables("tblPartMaterialGroup")) Is Nothing) Then
                MyBase.Tables.Add(New tblPartMaterialGroupDataTable(ds.Tables("tblPartMaterialGroup")))
            End If
            If (Not (ds.Tables("tblPartMaterialIndex")) Is Nothing) Then
                MyBase.Tables.Add(New tblPartMaterialIndexDataTable(ds.Tables("tblPartMaterialIndex")))
            End If
            If (Not (ds.Tables("tblPartMaterialStandard")) Is Nothing) Then
                MyBase.Tables.Add(New tblPartMaterialStandardDataTable(ds.Tables("tblPartMaterialStandard")))
            End If
            If (Not (ds.Tables("tblProcessMaterialClassIndex")) Is Nothing) Then
                MyBase.Tables.Add(New tblProcessMaterialClassIndexDataTable(ds.Tables("tblProcessMaterialClassIndex")))
            End If
            If (Not (ds.Tables("tblSpeedFeedData")) Is Nothing) Then
                MyBase.Tables.Add(New tblSpeedFeedDataDataTable(ds.Tables("tblSpeedFeedData")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tabletblCutterMaterial = CType(MyBase.Tables("tblCutterMaterial"),tblCutterMaterialDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCutterMaterial) Is Nothing) Then
                Me.tabletblCutterMaterial.InitVars
            End If
        End If
        Me.tabletblOperation = CType(MyBase.Tables("tblOperation"),tblOperationDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblOperation) Is Nothing) Then
                Me.tabletblOperation.InitVars
            End If
        End If
        Me.tabletblPartMaterial = CType(MyBase.Tables("tblPartMaterial"),tblPartMaterialDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblPartMaterial) Is Nothing) Then
                Me.tabletblPartMaterial.InitVars
            End If
        End If
        Me.tabletblPartMaterialClass = CType(MyBase.Tables("tblPartMaterialClass"),tblPartMaterialClassDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblPartMaterialClass) Is Nothing) Then
                Me.tabletblPartMaterialClass.InitVars
            End If
        End If
        Me.tabletblPartMaterialCondition = CType(MyBase.Tables("tblPartMaterialCondition"),tblPartMaterialConditionDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblPartMaterialCondition) Is Nothing) Then
                Me.tabletblPartMaterialCondition.InitVars
            End If
        End If
        Me.tabletblPartMaterialGroup = CType(MyBase.Tables("tblPartMaterialGroup"),tblPartMaterialGroupDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblPartMaterialGroup) Is Nothing) Then
                Me.tabletblPartMaterialGroup.InitVars
            End If
        End If
        Me.tabletblPartMaterialIndex = CType(MyBase.Tables("tblPartMaterialIndex"),tblPartMaterialIndexDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblPartMaterialIndex) Is Nothing) Then
                Me.tabletblPartMaterialIndex.InitVars
            End If
        End If
        Me.tabletblPartMaterialStandard = CType(MyBase.Tables("tblPartMaterialStandard"),tblPartMaterialStandardDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblPartMaterialStandard) Is Nothing) Then
                Me.tabletblPartMaterialStandard.InitVars
            End If
        End If
        Me.tabletblProcessMaterialClassIndex = CType(MyBase.Tables("tblProcessMaterialClassIndex"),tblProcessMaterialClassIndexDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblProcessMaterialClassIndex) Is Nothing) Then
                Me.tabletblProcessMaterialClassIndex.InitVars
            End If
        End If
        Me.tabletblSpeedFeedData = CType(MyBase.Tables("tblSpeedFeedData"),tblSpeedFeedDataDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblSpeedFeedData) Is Nothing) Then
                Me.tabletblSpeedFeedData.InitVars
            End If
        End If
        Me.relationFK_tblCutterMaterial_tblPartMaterialStandard = Me.Relations("FK_tblCutterMaterial_tblPartMaterialStandard")
        Me.relationFK_tblOperation_tblPartMaterialStandard = Me.Relations("FK_tblOperation_tblPartMaterialStandard")
        Me.relationFK_tblPartMaterial_tblPartMaterialStandard = Me.Relations("FK_tblPartMaterial_tblPartMaterialStandard")
        Me.relationFK_tblPartMaterialClass_tblPartMaterialStandard = Me.Relations("FK_tblPartMaterialClass_tblPartMaterialStandard")
        Me.relationFK_tblPartMaterialCondition_tblPartMaterialStandard = Me.Relations("FK_tblPartMaterialCondition_tblPartMaterialStandard")
        Me.relationFK_tblPartMaterial_tblPartMaterialCondition1 = Me.Relations("FK_tblPartMaterial_tblPartMaterialCondition1")
        Me.relationFK_tblPartMaterialGroup_tblPartMaterialClass = Me.Relations("FK_tblPartMaterialGroup_tblPartMaterialClass")
        Me.relationFK_tblPartMaterialGroup_tblPartMaterialStandard = Me.Relations("FK_tblPartMaterialGroup_tblPartMaterialStandard")
        Me.relationFK_tblPartMaterialIndex_tblPartMaterial = Me.Relations("FK_tblPartMaterialIndex_tblPartMaterial")
        Me.relationFK_tblPartMaterialIndex_tblPartMaterialGroup = Me.Relations("FK_tblPartMaterialIndex_tblPartMaterialGroup")
        Me.relationFK_tblPartMaterialIndex_tblPartMaterialStandard = Me.Relations("FK_tblPartMaterialIndex_tblPartMaterialStandard")
        Me.relationFK_tblProcessMaterialClassIndex_tblPartMaterialClass = Me.Relations("FK_tblProcessMaterialClassIndex_tblPartMaterialClass")
        Me.relationFK_tblSpeedFeedData_tblCutterMaterial = Me.Relations("FK_tblSpeedFeedData_tblCutterMaterial")
        Me.relationFK_tblSpeedFeedData_tblOperation = Me.Relations("FK_tblSpeedFeedData_tblOperation")
        Me.relationFK_tblSpeedFeedData_tblPartMaterialGroup1 = Me.Relations("FK_tblSpeedFeedData_tblPartMaterialGroup1")
        Me.relationFK_tblSpeedFeedData_tblPartMaterialStandard = Me.Relations("FK_tblSpeedFeedData_tblPartMaterialStandard")
    End Sub
    
End Class

End Namespace
