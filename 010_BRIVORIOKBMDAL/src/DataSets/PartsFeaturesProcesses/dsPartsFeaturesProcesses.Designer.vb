Option Strict Off
Option Explicit On

Namespace DataSets.PartsFeaturesProcesses
'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("dsPartsFeaturesProcesses"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class dsPartsFeaturesProcesses
    Inherits Global.System.Data.DataSet
    Implements IDataSet
    
    Private tabletblESPCuttingCycle As tblESPCuttingCycleDataTable
    
    Private tabletblESPFeatureType As tblESPFeatureTypeDataTable
    
    Private tabletblFeatureCase As tblFeatureCaseDataTable
    
    Private tabletblFeatureType As tblFeatureTypeDataTable
    
    Private tabletblFeatureTypeIndex As tblFeatureTypeIndexDataTable
    
    Private tabletblKey As tblKeyDataTable
    
    Private tabletblKeyIndex As tblKeyIndexDataTable
    
    Private tabletblPartType As tblPartTypeDataTable
    
    Private tabletblProcess As tblProcessDataTable
    
    Private tabletblProcessIndex As tblProcessIndexDataTable
    
    Private tabletblProcessMaterialClassIndex As tblProcessMaterialClassIndexDataTable
    
    Private tabletblProcessStep As tblProcessStepDataTable
    
    Private tabletblProcessStepParameter As tblProcessStepParameterDataTable
    
    Private tabletblTechnologyType As tblTechnologyTypeDataTable
    
    Private tabletblValue As tblValueDataTable
    
    Private tabletblValueIndex As tblValueIndexDataTable
    
    Private tabletblValueVariable As tblValueVariableDataTable
    
    Private tabletblESPUnit As tblESPUnitDataTable
    
    Private relationFK_tblESPCuttingCycle_tblTechnologyType As Global.System.Data.DataRelation
    
    Private relationFK_tblFeatureCase_tblFeatureType As Global.System.Data.DataRelation
    
    Private relationFeatureType_FK00 As Global.System.Data.DataRelation
    
    Private relationtblFeatureType_tblESPUnit As Global.System.Data.DataRelation
    
    Private relationFK_tblFeatureTypeIndex_tblPartType As Global.System.Data.DataRelation
    
    Private relationFK_tblFeatureTypeIndex_tblFeatureType As Global.System.Data.DataRelation
    
    Private relationFK_tblKeyIndex_tblFeatureType As Global.System.Data.DataRelation
    
    Private relationFK_tblKeyIndex_tblKey As Global.System.Data.DataRelation
    
    Private relationFK_tblProcess_tblESPUnit As Global.System.Data.DataRelation
    
    Private relationFK_tblProcessIndex_tblProcess1 As Global.System.Data.DataRelation
    
    Private relationFK_tblProcessIndex_tblFeatureCase As Global.System.Data.DataRelation
    
    Private relationFK_tblProcessMaterialGroupIndex_tblProcess As Global.System.Data.DataRelation
    
    Private relationFK_tblProcessStep_tblProcess As Global.System.Data.DataRelation
    
    Private relationProcessStep_FK00 As Global.System.Data.DataRelation
    
    Private relationFK_tblProcessStep_tblProcessStepParameter As Global.System.Data.DataRelation
    
    Private relationFK_tblValue_tblKey As Global.System.Data.DataRelation
    
    Private relationFK_tblValueIndex_tblValue As Global.System.Data.DataRelation
    
    Private relationFK_tblValueIndex_tblFeatureCase1 As Global.System.Data.DataRelation
    
    Private relationFK_tblValueVariable_tblKey1 As Global.System.Data.DataRelation
    
    Private relationFK_tblValueVariable_tblValue As Global.System.Data.DataRelation
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    Private m_Connection As Global.System.Data.SqlClient.SqlConnection
    
    Private m_tblESPFeatureTypeTableAdapter As tblESPFeatureTypeTableAdapter
    
    Private m_tblESPUnitTableAdapter As tblESPUnitTableAdapter
    
    Private m_tblFeatureCaseTableAdapter As tblFeatureCaseTableAdapter
    
    Private m_tblFeatureTypeIndexTableAdapter As tblFeatureTypeIndexTableAdapter
    
    Private m_tblFeatureTypeTableAdapter As tblFeatureTypeTableAdapter
    
    Private m_tblKeyIndexTableAdapter As tblKeyIndexTableAdapter
    
    Private m_tblKeyTableAdapter As tblKeyTableAdapter
    
    Private m_tblPartTypeTableAdapter As tblPartTypeTableAdapter
    
    Private m_tblProcessIndexTableAdapter As tblProcessIndexTableAdapter
    
    Private m_tblProcessMaterialClassIndexTableAdapter As tblProcessMaterialClassIndexTableAdapter
    
    Private m_tblProcessStepParameterTableAdapter As tblProcessStepParameterTableAdapter
    
    Private m_tblProcessStepTableAdapter As tblProcessStepTableAdapter
    
    Private m_tblProcessTableAdapter As tblProcessTableAdapter
    
    Private m_tblTechnologyTypeTableAdapter As tblTechnologyTypeTableAdapter
    
    Private m_tblValueIndexTableAdapter As tblValueIndexTableAdapter
    
    Private m_tblValueTableAdapter As tblValueTableAdapter
    
    Private m_tblValueVariableTableAdapter As tblValueVariableTableAdapter
    
    Private m_tblESPCuttingCycleTableAdapter As tblESPCuttingCycleTableAdapter
    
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
            If (Not (ds.Tables("tblESPCuttingCycle")) Is Nothing) Then
                MyBase.Tables.Add(New tblESPCuttingCycleDataTable(ds.Tables("tblESPCuttingCycle")))
            End If
            If (Not (ds.Tables("tblESPFeatureType")) Is Nothing) Then
                MyBase.Tables.Add(New tblESPFeatureTypeDataTable(ds.Tables("tblESPFeatureType")))
            End If
            If (Not (ds.Tables("tblFeatureCase")) Is Nothing) Then
                MyBase.Tables.Add(New tblFeatureCaseDataTable(ds.Tables("tblFeatureCase")))
            End If
            If (Not (ds.Tables("tblFeatureType")) Is Nothing) Then
                MyBase.Tables.Add(New tblFeatureTypeDataTable(ds.Tables("tblFeatureType")))
            End If
            If (Not (ds.Tables("tblFeatureTypeIndex")) Is Nothing) Then
                MyBase.Tables.Add(New tblFeatureTypeIndexDataTable(ds.Tables("tblFeatureTypeIndex")))
            End If
            If (Not (ds.Tables("tblKey")) Is Nothing) Then
                MyBase.Tables.Add(New tblKeyDataTable(ds.Tables("tblKey")))
            End If
            If (Not (ds.Tables("tblKeyIndex")) Is Nothing) Then
                MyBase.Tables.Add(New tblKeyIndexDataTable(ds.Tables("tblKeyIndex")))
            End If
            If (Not (ds.Tables("tblPartType")) Is Nothing) Then
                MyBase.Tables.Add(New tblPartTypeDataTable(ds.Tables("tblPartType")))
            End If
            If (Not (ds.Tables("tblProcess")) Is Nothing) Then
                MyBase.Tables.Add(New tblProcessDataTable(ds.Tables("tblProcess")))
            End If
            If (Not (ds.Tables("tblProcessIndex")) Is Nothing) Then
                MyBase.Tables.Add(New tblProcessIndexDataTable(ds.Tables("tblProcessIndex")))
            End If
            If (Not (ds.Tables("tblProcessMaterialClassIndex")) Is Nothing) Then
                MyBase.Tables.Add(New tblProcessMaterialClassIndexDataTable(ds.Tables("tblProcessMaterialClassIndex")))
            End If
            If (Not (ds.Tables("tblProcessStep")) Is Nothing) Then
                MyBase.Tables.Add(New tblProcessStepDataTable(ds.Tables("tblProcessStep")))
            End If
            If (Not (ds.Tables("tblProcessStepParameter")) Is Nothing) Then
                MyBase.Tables.Add(New tblProcessStepParameterDataTable(ds.Tables("tblProcessStepParameter")))
            End If
            If (Not (ds.Tables("tblTechnologyType")) Is Nothing) Then
                MyBase.Tables.Add(New tblTechnologyTypeDataTable(ds.Tables("tblTechnologyType")))
            End If
            If (Not (ds.Tables("tblValue")) Is Nothing) Then
                MyBase.Tables.Add(New tblValueDataTable(ds.Tables("tblValue")))
            End If
            If (Not (ds.Tables("tblValueIndex")) Is Nothing) Then
                MyBase.Tables.Add(New tblValueIndexDataTable(ds.Tables("tblValueIndex")))
            End If
            If (Not (ds.Tables("tblValueVariable")) Is Nothing) Then
                MyBase.Tables.Add(New tblValueVariableDataTable(ds.Tables("tblValueVariable")))
            End If
            If (Not (ds.Tables("tblESPUnit")) Is Nothing) Then
                MyBase.Tables.Add(New tblESPUnitDataTable(ds.Tables("tblESPUnit")))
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
    Public ReadOnly Property tblESPCuttingCycle() As tblESPCuttingCycleDataTable
        Get
            Return Me.tabletblESPCuttingCycle
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblESPFeatureType() As tblESPFeatureTypeDataTable
        Get
            Return Me.tabletblESPFeatureType
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblFeatureCase() As tblFeatureCaseDataTable
        Get
            Return Me.tabletblFeatureCase
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblFeatureType() As tblFeatureTypeDataTable
        Get
            Return Me.tabletblFeatureType
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblFeatureTypeIndex() As tblFeatureTypeIndexDataTable
        Get
            Return Me.tabletblFeatureTypeIndex
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblKey() As tblKeyDataTable
        Get
            Return Me.tabletblKey
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblKeyIndex() As tblKeyIndexDataTable
        Get
            Return Me.tabletblKeyIndex
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblPartType() As tblPartTypeDataTable
        Get
            Return Me.tabletblPartType
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblProcess() As tblProcessDataTable
        Get
            Return Me.tabletblProcess
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblProcessIndex() As tblProcessIndexDataTable
        Get
            Return Me.tabletblProcessIndex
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
    Public ReadOnly Property tblProcessStep() As tblProcessStepDataTable
        Get
            Return Me.tabletblProcessStep
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblProcessStepParameter() As tblProcessStepParameterDataTable
        Get
            Return Me.tabletblProcessStepParameter
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblTechnologyType() As tblTechnologyTypeDataTable
        Get
            Return Me.tabletblTechnologyType
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblValue() As tblValueDataTable
        Get
            Return Me.tabletblValue
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblValueIndex() As tblValueIndexDataTable
        Get
            Return Me.tabletblValueIndex
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblValueVariable() As tblValueVariableDataTable
        Get
            Return Me.tabletblValueVariable
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblESPUnit() As tblESPUnitDataTable
        Get
            Return Me.tabletblESPUnit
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
        Dim cln As dsPartsFeaturesProcesses = CType(MyBase.Clone,dsPartsFeaturesProcesses)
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
            If (Not (ds.Tables("tblESPCuttingCycle")) Is Nothing) Then
                MyBase.Tables.Add(New tblESPCuttingCycleDataTable(ds.Tables("tblESPCuttingCycle")))
            End If
            If (Not (ds.Tables("tblESPFeatureType")) Is Nothing) Then
                MyBase.Tables.Add(New tblESPFeatureTypeDataTable(ds.Tables("tblESPFeatureType")))
            End If
            If (Not (ds.Tables("tblFeatureCase")) Is Nothing) Then
                MyBase.Tables.Add(New tblFeatureCaseDataTable(ds.Tables("tblFeatureCase")))
            End If
            If (Not (ds.Tables("tblFeatureType")) Is Nothing) Then
                MyBase.Tables.Add(New tblFeatureTypeDataTable(ds.Tables("tblFeatureType")))
            End If
            If (Not (ds.Tables("tblFeatureTypeIndex")) Is Nothing) Then
                MyBase.Tables.Add(New tblFeatureTypeIndexDataTable(ds.Tables("tblFeatureTypeIndex")))
            End If
            If (Not (ds.Tables("tblKey")) Is Nothing) Then
                MyBase.Tables.Add(New tblKeyDataTable(ds.Tables("tblKey")))
            End If
            If (Not (ds.Tables("tblKeyIndex")) Is Nothing) Then
                MyBase.Tables.Add(New tblKeyIndexDataTable(ds.Tables("tblKeyIndex")))
            End If
            If (Not (ds.Tables("tblPartType")) Is Nothing) Then
                MyBase.Tables.Add(New tblPartTypeDataTable(ds.Tables("tblPartType")))
            End If
            If (Not (ds.Tables("tblProcess")) Is Nothing) Then
                MyBase.Tables.Add(New tblProcessDataTable(ds.Tables("tblProcess")))
            End If
            If (Not (ds.Tables("tblProcessIndex")) Is Nothing) Then
                MyBase.Tables.Add(New tblProcessIndexDataTable(ds.Tables("tblProcessIndex")))
            End If
            If (Not (ds.Tables("tblProcessMaterialClassIndex")) Is Nothing) Then
                MyBase.Tables.Add(New tblProcessMaterialClassIndexDataTable(ds.Tables("tblProcessMaterialClassIndex")))
            End If
            If (Not (ds.Tables("tblProcessStep")) Is Nothing) Then
                MyBase.Tables.Add(New tblProcessStepDataTable(ds.Tables("tblProcessStep")))
            End If
            If (Not (ds.Tables("tblProcessStepParameter")) Is Nothing) Then
                MyBase.Tables.Add(New tblProcessStepParameterDataTable(ds.Tables("tblProcessStepParameter")))
            End If
            If (Not (ds.Tables("tblTechnologyType")) Is Nothing) Then
                MyBase.Tables.Add(New tblTechnologyTypeDataTable(ds.Tables("tblTechnologyType")))
            End If
            If (Not (ds.Tables("tblValue")) Is Nothing) Then
                MyBase.Tables.Add(New tblValueDataTable(ds.Tables("tblValue")))
            End If
            If (Not (ds.Tables("tblValueIndex")) Is Nothing) Then
                MyBase.Tables.Add(New tblValueIndexDataTable(ds.Tables("tblValueIndex")))
            End If
            If (Not (ds.Tables("tblValueVariable")) Is Nothing) Then
                MyBase.Tables.Add(New tblValueVariableDataTable(ds.Tables("tblValueVariable")))
            End If
            If (Not (ds.Tables("tblESPUnit")) Is Nothing) Then
                MyBase.Tables.Add(New tblESPUnitDataTable(ds.Tables("tblESPUnit")))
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
    
End Class

End Namespace
