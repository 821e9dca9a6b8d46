Option Strict Off
Option Explicit On

Namespace DataSets.CuttingTools
'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("dsCuttingTools"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class dsCuttingTools
    Inherits Global.System.Data.DataSet
    Implements IDataSet
    
    Private tabletblComGeoType As tblComGeoTypeDataTable
    
    Private tabletblCuttingTool As tblCuttingToolDataTable
    
    Private tabletblCuttingToolCustomGeometryType As tblCuttingToolCustomGeometryTypeDataTable
    
    Private tabletblCuttingToolGeometry As tblCuttingToolGeometryDataTable
    
    Private tabletblCuttingToolGroup As tblCuttingToolGroupDataTable
    
    Private tabletblCuttingToolGroupIndex As tblCuttingToolGroupIndexDataTable
    
    Private tabletblCuttingToolParameter As tblCuttingToolParameterDataTable
    
    Private tabletblESPCuttingCycle As tblESPCuttingCycleDataTable
    
    Private relationFK_tblCuttingToolGeometry_tblComGeoType As Global.System.Data.DataRelation
    
    Private relationFK_tblCuttingToolCustomGeometryType_tblCuttingToolGeometry As Global.System.Data.DataRelation
    
    Private relationFK_tblCuttingToolGeometry_tblCuttingTool As Global.System.Data.DataRelation
    
    Private relationFK_tblCuttingToolGroupIndex_tblCuttingToolGroup As Global.System.Data.DataRelation
    
    Private relationFK_tblCuttingToolGroupIndex_tblCuttingTool1 As Global.System.Data.DataRelation
    
    Private relationFK_tblCuttingToolParameter_tblCuttingTool As Global.System.Data.DataRelation
    
    Private relationtblCuttingTool_tblESPCuttingCycle As Global.System.Data.DataRelation
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    Private m_Connection As Global.System.Data.SqlClient.SqlConnection
    
    Private m_tblESPCuttingCycleTableAdapter As tblESPCuttingCycleTableAdapter
    
    Private m_tblComGeoTypeTableAdapter As tblComGeoTypeTableAdapter
    
    Private m_tblCuttingToolCustomGeometryTypeTableAdapter As tblCuttingToolCustomGeometryTypeTableAdapter
    
    Private m_tblCuttingToolGeometryTableAdapter As tblCuttingToolGeometryTableAdapter
    
    Private m_tblCuttingToolGroupIndexTableAdapter As tblCuttingToolGroupIndexTableAdapter
    
    Private m_tblCuttingToolGroupTableAdapter As tblCuttingToolGroupTableAdapter
    
    Private m_tblCuttingToolParameterTableAdapter As tblCuttingToolParameterTableAdapter
    
    Private m_tblCuttingToolTableAdapter As tblCuttingToolTableAdapter
    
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
        Dim strSchema As String = CStr(info.GetValue("XmlSchema", GetType(String)))
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("tblComGeoType")) Is Nothing) Then
                MyBase.Tables.Add(New tblComGeoTypeDataTable(ds.Tables("tblComGeoType")))
            End If
            If (Not (ds.Tables("tblCuttingTool")) Is Nothing) Then
                MyBase.Tables.Add(New tblCuttingToolDataTable(ds.Tables("tblCuttingTool")))
            End If
            If (Not (ds.Tables("tblCuttingToolCustomGeometryType")) Is Nothing) Then
                MyBase.Tables.Add(New tblCuttingToolCustomGeometryTypeDataTable(ds.Tables("tblCuttingToolCustomGeometryType")))
            End If
            If (Not (ds.Tables("tblCuttingToolGeometry")) Is Nothing) Then
                MyBase.Tables.Add(New tblCuttingToolGeometryDataTable(ds.Tables("tblCuttingToolGeometry")))
            End If
            If (Not (ds.Tables("tblCuttingToolGroup")) Is Nothing) Then
                MyBase.Tables.Add(New tblCuttingToolGroupDataTable(ds.Tables("tblCuttingToolGroup")))
            End If
            If (Not (ds.Tables("tblCuttingToolGroupIndex")) Is Nothing) Then
                MyBase.Tables.Add(New tblCuttingToolGroupIndexDataTable(ds.Tables("tblCuttingToolGroupIndex")))
            End If
            If (Not (ds.Tables("tblCuttingToolParameter")) Is Nothing) Then
                MyBase.Tables.Add(New tblCuttingToolParameterDataTable(ds.Tables("tblCuttingToolParameter")))
            End If
            If (Not (ds.Tables("tblESPCuttingCycle")) Is Nothing) Then
                MyBase.Tables.Add(New tblESPCuttingCycleDataTable(ds.Tables("tblESPCuttingCycle")))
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
    Public ReadOnly Property tblComGeoType() As tblComGeoTypeDataTable
        Get
            Return Me.tabletblComGeoType
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCuttingTool() As tblCuttingToolDataTable
        Get
            Return Me.tabletblCuttingTool
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCuttingToolCustomGeometryType() As tblCuttingToolCustomGeometryTypeDataTable
        Get
            Return Me.tabletblCuttingToolCustomGeometryType
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCuttingToolGeometry() As tblCuttingToolGeometryDataTable
        Get
            Return Me.tabletblCuttingToolGeometry
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCuttingToolGroup() As tblCuttingToolGroupDataTable
        Get
            Return Me.tabletblCuttingToolGroup
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCuttingToolGroupIndex() As tblCuttingToolGroupIndexDataTable
        Get
            Return Me.tabletblCuttingToolGroupIndex
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCuttingToolParameter() As tblCuttingToolParameterDataTable
        Get
            Return Me.tabletblCuttingToolParameter
        End Get
    End Property
    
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
        Dim cln As dsCuttingTools = CType(MyBase.Clone,dsCuttingTools)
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
            If (Not (ds.Tables("tblComGeoType")) Is Nothing) Then
                MyBase.Tables.Add(New tblComGeoTypeDataTable(ds.Tables("tblComGeoType")))
            End If
            If (Not (ds.Tables("tblCuttingTool")) Is Nothing) Then
                MyBase.Tables.Add(New tblCuttingToolDataTable(ds.Tables("tblCuttingTool")))
            End If
            If (Not (ds.Tables("tblCuttingToolCustomGeometryType")) Is Nothing) Then
                MyBase.Tables.Add(New tblCuttingToolCustomGeometryTypeDataTable(ds.Tables("tblCuttingToolCustomGeometryType")))
            End If
            If (Not (ds.Tables("tblCuttingToolGeometry")) Is Nothing) Then
                MyBase.Tables.Add(New tblCuttingToolGeometryDataTable(ds.Tables("tblCuttingToolGeometry")))
            End If
            If (Not (ds.Tables("tblCuttingToolGroup")) Is Nothing) Then
                MyBase.Tables.Add(New tblCuttingToolGroupDataTable(ds.Tables("tblCuttingToolGroup")))
            End If
            If (Not (ds.Tables("tblCuttingToolGroupIndex")) Is Nothing) Then
                MyBase.Tables.Add(New tblCuttingToolGroupIndexDataTable(ds.Tables("tblCuttingToolGroupIndex")))
            End If
            If (Not (ds.Tables("tblCuttingToolParameter")) Is Nothing) Then
                MyBase.Tables.Add(New tblCuttingToolParameterDataTable(ds.Tables("tblCuttingToolParameter")))
            End If
            If (Not (ds.Tables("tblESPCuttingCycle")) Is Nothing) Then
                MyBase.Tables.Add(New tblESPCuttingCycleDataTable(ds.Tables("tblESPCuttingCycle")))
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
        Me.tabletblComGeoType = CType(MyBase.Tables("tblComGeoType"),tblComGeoTypeDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblComGeoType) Is Nothing) Then
                Me.tabletblComGeoType.InitVars
            End If
        End If
        Me.tabletblCuttingTool = CType(MyBase.Tables("tblCuttingTool"),tblCuttingToolDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCuttingTool) Is Nothing) Then
                Me.tabletblCuttingTool.InitVars
            End If
        End If
        Me.tabletblCuttingToolCustomGeometryType = CType(MyBase.Tables("tblCuttingToolCustomGeometryType"),tblCuttingToolCustomGeometryTypeDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCuttingToolCustomGeometryType) Is Nothing) Then
                Me.tabletblCuttingToolCustomGeometryType.InitVars
            End If
        End If
        Me.tabletblCuttingToolGeometry = CType(MyBase.Tables("tblCuttingToolGeometry"),tblCuttingToolGeometryDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCuttingToolGeometry) Is Nothing) Then
                Me.tabletblCuttingToolGeometry.InitVars
            End If
        End If
        Me.tabletblCuttingToolGroup = CType(MyBase.Tables("tblCuttingToolGroup"),tblCuttingToolGroupDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCuttingToolGroup) Is Nothing) Then
                Me.tabletblCuttingToolGroup.InitVars
            End If
        End If
        Me.tabletblCuttingToolGroupIndex = CType(MyBase.Tables("tblCuttingToolGroupIndex"),tblCuttingToolGroupIndexDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCuttingToolGroupIndex) Is Nothing) Then
                Me.tabletblCuttingToolGroupIndex.InitVars
            End If
        End If
        Me.tabletblCuttingToolParameter = CType(MyBase.Tables("tblCuttingToolParameter"),tblCuttingToolParameterDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCuttingToolParameter) Is Nothing) Then
                Me.tabletblCuttingToolParameter.InitVars
            End If
        End If
        Me.tabletblESPCuttingCycle = CType(MyBase.Tables("tblESPCuttingCycle"),tblESPCuttingCycleDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblESPCuttingCycle) Is Nothing) Then
                Me.tabletblESPCuttingCycle.InitVars
            End If
        End If
        Me.relationFK_tblCuttingToolGeometry_tblComGeoType = Me.Relations("FK_tblCuttingToolGeometry_tblComGeoType")
        Me.relationFK_tblCuttingToolCustomGeometryType_tblCuttingToolGeometry = Me.Relations("FK_tblCuttingToolCustomGeometryType_tblCuttingToolGeometry")
        Me.relationFK_tblCuttingToolGeometry_tblCuttingTool = Me.Relations("FK_tblCuttingToolGeometry_tblCuttingTool")
        Me.relationFK_tblCuttingToolGroupIndex_tblCuttingToolGroup = Me.Relations("FK_tblCuttingToolGroupIndex_tblCuttingToolGroup")
        Me.relationFK_tblCuttingToolGroupIndex_tblCuttingTool1 = Me.Relations("FK_tblCuttingToolGroupIndex_tblCuttingTool1")
        Me.relationFK_tblCuttingToolParameter_tblCuttingTool = Me.Relations("FK_tblCuttingToolParameter_tblCuttingTool")
        Me.relationtblCuttingTool_tblESPCuttingCycle = Me.Relations("tblCuttingTool_tblESPCuttingCycle")
    End Sub
    
End Class
End Namespace
