Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Namespace DataSets.CuttingTools
Partial Public Class dsCuttingTools
    Inherits Global.System.Data.DataSet
    Implements IDataSet

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Sub InitClass()
        Me.DataSetName = "dsCuttingTools"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dsCuttingTools.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tabletblComGeoType = New tblComGeoTypeDataTable()
        MyBase.Tables.Add(Me.tabletblComGeoType)
        Me.tabletblCuttingTool = New tblCuttingToolDataTable()
        MyBase.Tables.Add(Me.tabletblCuttingTool)
        Me.tabletblCuttingToolCustomGeometryType = New tblCuttingToolCustomGeometryTypeDataTable()
        MyBase.Tables.Add(Me.tabletblCuttingToolCustomGeometryType)
        Me.tabletblCuttingToolGeometry = New tblCuttingToolGeometryDataTable()
        MyBase.Tables.Add(Me.tabletblCuttingToolGeometry)
        Me.tabletblCuttingToolGroup = New tblCuttingToolGroupDataTable()
        MyBase.Tables.Add(Me.tabletblCuttingToolGroup)
        Me.tabletblCuttingToolGroupIndex = New tblCuttingToolGroupIndexDataTable()
        MyBase.Tables.Add(Me.tabletblCuttingToolGroupIndex)
        Me.tabletblCuttingToolParameter = New tblCuttingToolParameterDataTable()
        MyBase.Tables.Add(Me.tabletblCuttingToolParameter)
        Me.tabletblESPCuttingCycle = New tblESPCuttingCycleDataTable()
        MyBase.Tables.Add(Me.tabletblESPCuttingCycle)
        Dim fkc As System.Data.ForeignKeyConstraint
        fkc = New System.Data.ForeignKeyConstraint("FK_tblCuttingToolGeometry_tblComGeoType", New System.Data.DataColumn() {Me.tabletblComGeoType.IdColumn}, New System.Data.DataColumn() {Me.tabletblCuttingToolGeometry.ComGeoTypeColumn})
        Me.tabletblCuttingToolGeometry.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("FK_tblCuttingToolCustomGeometryType_tblCuttingToolGeometry", New System.Data.DataColumn() {Me.tabletblCuttingToolCustomGeometryType.IdColumn}, New System.Data.DataColumn() {Me.tabletblCuttingToolGeometry.CustomTypeColumn})
        Me.tabletblCuttingToolGeometry.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("FK_tblCuttingToolGeometry_tblCuttingTool", New System.Data.DataColumn() {Me.tabletblCuttingTool.IdColumn}, New System.Data.DataColumn() {Me.tabletblCuttingToolGeometry.CuttingToolIdColumn})
        Me.tabletblCuttingToolGeometry.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("FK_tblCuttingToolGroupIndex_tblCuttingToolGroup", New System.Data.DataColumn() {Me.tabletblCuttingToolGroup.IdColumn}, New System.Data.DataColumn() {Me.tabletblCuttingToolGroupIndex.ToolGroupIdColumn})
        Me.tabletblCuttingToolGroupIndex.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("FK_tblCuttingToolGroupIndex_tblCuttingTool1", New System.Data.DataColumn() {Me.tabletblCuttingTool.IdColumn}, New System.Data.DataColumn() {Me.tabletblCuttingToolGroupIndex.ToolIdColumn})
        Me.tabletblCuttingToolGroupIndex.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New System.Data.ForeignKeyConstraint("FK_tblCuttingToolParameter_tblCuttingTool", New System.Data.DataColumn() {Me.tabletblCuttingTool.IdColumn}, New System.Data.DataColumn() {Me.tabletblCuttingToolParameter.CuttingToolIdColumn})
        Me.tabletblCuttingToolParameter.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        Me.relationFK_tblCuttingToolGeometry_tblComGeoType = New System.Data.DataRelation("FK_tblCuttingToolGeometry_tblComGeoType", New System.Data.DataColumn() {Me.tabletblComGeoType.IdColumn}, New System.Data.DataColumn() {Me.tabletblCuttingToolGeometry.ComGeoTypeColumn}, False)
        Me.Relations.Add(Me.relationFK_tblCuttingToolGeometry_tblComGeoType)
        Me.relationFK_tblCuttingToolCustomGeometryType_tblCuttingToolGeometry = New System.Data.DataRelation("FK_tblCuttingToolCustomGeometryType_tblCuttingToolGeometry", New System.Data.DataColumn() {Me.tabletblCuttingToolCustomGeometryType.IdColumn}, New System.Data.DataColumn() {Me.tabletblCuttingToolGeometry.CustomTypeColumn}, False)
        Me.Relations.Add(Me.relationFK_tblCuttingToolCustomGeometryType_tblCuttingToolGeometry)
        Me.relationFK_tblCuttingToolGeometry_tblCuttingTool = New System.Data.DataRelation("FK_tblCuttingToolGeometry_tblCuttingTool", New System.Data.DataColumn() {Me.tabletblCuttingTool.IdColumn}, New System.Data.DataColumn() {Me.tabletblCuttingToolGeometry.CuttingToolIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblCuttingToolGeometry_tblCuttingTool)
        Me.relationFK_tblCuttingToolGroupIndex_tblCuttingToolGroup = New System.Data.DataRelation("FK_tblCuttingToolGroupIndex_tblCuttingToolGroup", New System.Data.DataColumn() {Me.tabletblCuttingToolGroup.IdColumn}, New System.Data.DataColumn() {Me.tabletblCuttingToolGroupIndex.ToolGroupIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblCuttingToolGroupIndex_tblCuttingToolGroup)
        Me.relationFK_tblCuttingToolGroupIndex_tblCuttingTool1 = New System.Data.DataRelation("FK_tblCuttingToolGroupIndex_tblCuttingTool1", New System.Data.DataColumn() {Me.tabletblCuttingTool.IdColumn}, New System.Data.DataColumn() {Me.tabletblCuttingToolGroupIndex.ToolIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblCuttingToolGroupIndex_tblCuttingTool1)
        Me.relationFK_tblCuttingToolParameter_tblCuttingTool = New System.Data.DataRelation("FK_tblCuttingToolParameter_tblCuttingTool", New System.Data.DataColumn() {Me.tabletblCuttingTool.IdColumn}, New System.Data.DataColumn() {Me.tabletblCuttingToolParameter.CuttingToolIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblCuttingToolParameter_tblCuttingTool)
        Me.relationtblCuttingTool_tblESPCuttingCycle = New System.Data.DataRelation("tblCuttingTool_tblESPCuttingCycle", New System.Data.DataColumn() {Me.tabletblESPCuttingCycle.IdColumn}, New System.Data.DataColumn() {Me.tabletblCuttingTool.ESPCuttingCycleIDColumn}, False)
        Me.Relations.Add(Me.relationtblCuttingTool_tblESPCuttingCycle)

    End Sub


    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Function ShouldSerializetblComGeoType() As Boolean
        Return False
    End Function


    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Function ShouldSerializetblCuttingTool() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Function ShouldSerializetblCuttingToolCustomGeometryType() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Function ShouldSerializetblCuttingToolGeometry() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Function ShouldSerializetblCuttingToolGroup() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Function ShouldSerializetblCuttingToolGroupIndex() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Function ShouldSerializetblCuttingToolParameter() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Function ShouldSerializetblESPCuttingCycle() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As dsCuttingTools = New dsCuttingTools()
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
                    schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If

                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        xs.Add(dsSchema)
        Return type
    End Function

    'Database connection
    Private ReadOnly Property sqlConnection() As SqlConnection
        Get
            If m_Connection Is Nothing Then
                m_Connection = BRIVORIO.KBMDAL.Database.DataConnection.SQLConnection()
            End If
            Return m_Connection
        End Get
    End Property

#Region "Fill & Update functions"

    Public Sub FillAll()
        FillAll(True)
    End Sub

    Public Sub FillAll(ByVal AcceptChangesDuringFill As Boolean) Implements IDataSet.FillAll
        Me.Clear()
        With Me.tblESPCuttingCycleTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblESPCuttingCycle)
        End With
        With Me.tblCuttingToolCustomGeometryTypeTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblCuttingToolCustomGeometryType)
        End With
        With Me.tblComGeoTypeTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblComGeoType)
        End With
        With Me.tblCuttingToolGroupTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblCuttingToolGroup)
        End With
        With Me.tblCuttingToolTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblCuttingTool)
        End With
        With Me.tblCuttingToolParameterTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblCuttingToolParameter)
        End With
        With Me.tblCuttingToolGroupIndexTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblCuttingToolGroupIndex)
        End With
        With Me.tblCuttingToolGeometryTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblCuttingToolGeometry)
        End With
    End Sub

    Public Sub UpdateAll(ByVal AcceptChangesDuringUpdate As Boolean, ByVal ContinueUpdateOnError As Boolean) Implements IDataSet.UpdateAll
        With Me.tblCuttingToolCustomGeometryTypeTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblCuttingToolCustomGeometryType)
        End With
        With Me.tblComGeoTypeTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblComGeoType)
        End With
        With Me.tblCuttingToolGroupTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblCuttingToolGroup)
        End With
        With Me.tblCuttingToolTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblCuttingTool)
        End With
        With Me.tblCuttingToolParameterTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblCuttingToolParameter)
        End With
        With Me.tblCuttingToolGroupIndexTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblCuttingToolGroupIndex)
        End With
        With Me.tblCuttingToolGeometryTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblCuttingToolGeometry)
        End With
    End Sub

    Public Sub ExportToXML(ByVal FileName As String)
        UpdateAll(True, False)
        Dim ds As New BRIVORIO.KBMDAL.DataSets.CuttingTools.dsCuttingTools
        ds.FillAll()
        ds.WriteXml(FileName, XmlWriteMode.IgnoreSchema)
    End Sub

    Public Sub ExportToXML(ByVal FileName As String, ByVal CuttingToolGroupIds As List(Of Guid))
        UpdateAll(True, False)

        Dim ds As New BRIVORIO.KBMDAL.DataSets.CuttingTools.dsCuttingTools

        With ds.tblESPCuttingCycleTableAdapter
            .Fill(ds.tblESPCuttingCycle)
        End With

        With ds.tblComGeoTypeTableAdapter
            .Fill(ds.tblComGeoType)
        End With

        With ds.tblCuttingToolCustomGeometryTypeTableAdapter
            .Fill(ds.tblCuttingToolCustomGeometryType)
        End With

        ds.tblCuttingToolGroupTableAdapter.ClearBeforeFill = False
        ds.tblCuttingToolTableAdapter.ClearBeforeFill = False
        ds.tblCuttingToolParameterTableAdapter.ClearBeforeFill = False
        ds.tblCuttingToolGroupIndexTableAdapter.ClearBeforeFill = False
        ds.tblCuttingToolGeometryTableAdapter.ClearBeforeFill = False

        For Each CuttingToolId As Guid In CuttingToolGroupIds
            ds.tblCuttingToolGroupTableAdapter.Fill(ds.tblCuttingToolGroup, CuttingToolId)
            ds.tblCuttingToolTableAdapter.FillbyGroupId(ds.tblCuttingTool, CuttingToolId)
            ds.tblCuttingToolGroupIndexTableAdapter.Fill(ds.tblCuttingToolGroupIndex, CuttingToolId)
        Next

        For Each tbRow As dsCuttingTools.tblCuttingToolRow In ds.tblCuttingTool.Rows
            ds.tblCuttingToolParameterTableAdapter.Fill(ds.tblCuttingToolParameter, tbRow.Id)
            ds.tblCuttingToolGeometryTableAdapter.Fill(ds.tblCuttingToolGeometry, tbRow.Id)
        Next

        Try
            ds.WriteXml(FileName, XmlWriteMode.IgnoreSchema)
        Catch ex As Exception
            ds.Dispose()
            Throw
        End Try
        ds.Dispose()
    End Sub

#End Region

#Region "Table adapters"

    Public ReadOnly Property tblESPCuttingCycleTableAdapter() As tblESPCuttingCycleTableAdapter
        Get
            If m_tblESPCuttingCycleTableAdapter Is Nothing Then
                m_tblESPCuttingCycleTableAdapter = New tblESPCuttingCycleTableAdapter(sqlConnection)
            End If
            Return m_tblESPCuttingCycleTableAdapter
        End Get
    End Property

    Public ReadOnly Property tblComGeoTypeTableAdapter() As tblComGeoTypeTableAdapter
        Get
            If m_tblComGeoTypeTableAdapter Is Nothing Then
                m_tblComGeoTypeTableAdapter = New tblComGeoTypeTableAdapter(sqlConnection)
            End If
            Return m_tblComGeoTypeTableAdapter
        End Get
    End Property

    Public ReadOnly Property tblCuttingToolCustomGeometryTypeTableAdapter() As tblCuttingToolCustomGeometryTypeTableAdapter
        Get
            If m_tblCuttingToolCustomGeometryTypeTableAdapter Is Nothing Then
                m_tblCuttingToolCustomGeometryTypeTableAdapter = New tblCuttingToolCustomGeometryTypeTableAdapter(sqlConnection)
            End If
            Return m_tblCuttingToolCustomGeometryTypeTableAdapter
        End Get
    End Property

    Public ReadOnly Property tblCuttingToolGeometryTableAdapter() As tblCuttingToolGeometryTableAdapter
        Get
            If m_tblCuttingToolGeometryTableAdapter Is Nothing Then
                m_tblCuttingToolGeometryTableAdapter = New tblCuttingToolGeometryTableAdapter(sqlConnection)
            End If
            Return m_tblCuttingToolGeometryTableAdapter
        End Get
    End Property

    Public ReadOnly Property tblCuttingToolGroupIndexTableAdapter() As tblCuttingToolGroupIndexTableAdapter
        Get
            If m_tblCuttingToolGroupIndexTableAdapter Is Nothing Then
                m_tblCuttingToolGroupIndexTableAdapter = New tblCuttingToolGroupIndexTableAdapter(sqlConnection)
            End If
            Return m_tblCuttingToolGroupIndexTableAdapter
        End Get
    End Property

    Public ReadOnly Property tblCuttingToolGroupTableAdapter() As tblCuttingToolGroupTableAdapter
        Get
            If m_tblCuttingToolGroupTableAdapter Is Nothing Then
                m_tblCuttingToolGroupTableAdapter = New tblCuttingToolGroupTableAdapter(sqlConnection)
            End If
            Return m_tblCuttingToolGroupTableAdapter
        End Get
    End Property

    Public ReadOnly Property tblCuttingToolParameterTableAdapter() As tblCuttingToolParameterTableAdapter
        Get
            If m_tblCuttingToolParameterTableAdapter Is Nothing Then
                m_tblCuttingToolParameterTableAdapter = New tblCuttingToolParameterTableAdapter(sqlConnection)
            End If
            Return m_tblCuttingToolParameterTableAdapter
        End Get
    End Property

    Public ReadOnly Property tblCuttingToolTableAdapter() As tblCuttingToolTableAdapter
        Get
            If m_tblCuttingToolTableAdapter Is Nothing Then
                m_tblCuttingToolTableAdapter = New tblCuttingToolTableAdapter(sqlConnection)
            End If
            Return m_tblCuttingToolTableAdapter
        End Get
    End Property

#End Region

    <Global.System.Serializable(), _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")> _
    Partial Public Class tblComGeoTypeDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblComGeoTypeRow)

        Private columnId As Global.System.Data.DataColumn

        Private columnName As Global.System.Data.DataColumn

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub New()
            MyBase.New()
            Me.TableName = "tblComGeoType"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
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

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property IdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnId
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Global.System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblComGeoTypeRow
            Get
                Return CType(Me.Rows(index), tblComGeoTypeRow)
            End Get
        End Property

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event tblComGeoTypeRowChanging As tblComGeoTypeRowChangeEventHandler

    End Class
End Class

End Namespace
