Option Strict Off
Option Explicit On

Imports System

Namespace DataSets.SpeedFeeds
Partial Public Class dsSpeedFeeds
    Inherits DataSet
    Implements IDataSet

    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Sub InitClass()

        Me.DataSetName = "dsSpeedFeeds"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dsSpeedFeeds.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = SchemaSerializationMode.IncludeSchema

        Me.tabletblCutterMaterial = New tblCutterMaterialDataTable()
        MyBase.Tables.Add(Me.tabletblCutterMaterial)
        Me.tabletblOperation = New tblOperationDataTable()
        MyBase.Tables.Add(Me.tabletblOperation)
        Me.tabletblPartMaterial = New tblPartMaterialDataTable()
        MyBase.Tables.Add(Me.tabletblPartMaterial)
        Me.tabletblPartMaterialClass = New tblPartMaterialClassDataTable()
        MyBase.Tables.Add(Me.tabletblPartMaterialClass)
        Me.tabletblPartMaterialCondition = New tblPartMaterialConditionDataTable()
        MyBase.Tables.Add(Me.tabletblPartMaterialCondition)
        Me.tabletblPartMaterialGroup = New tblPartMaterialGroupDataTable()
        MyBase.Tables.Add(Me.tabletblPartMaterialGroup)
        Me.tabletblPartMaterialIndex = New tblPartMaterialIndexDataTable()
        MyBase.Tables.Add(Me.tabletblPartMaterialIndex)
        Me.tabletblPartMaterialStandard = New tblPartMaterialStandardDataTable()
        MyBase.Tables.Add(Me.tabletblPartMaterialStandard)
        Me.tabletblProcessMaterialClassIndex = New tblProcessMaterialClassIndexDataTable()
        MyBase.Tables.Add(Me.tabletblProcessMaterialClassIndex)
        Me.tabletblSpeedFeedData = New tblSpeedFeedDataDataTable()
        MyBase.Tables.Add(Me.tabletblSpeedFeedData)
        Me.relationFK_tblCutterMaterial_tblPartMaterialStandard = New DataRelation("FK_tblCutterMaterial_tblPartMaterialStandard", New DataColumn() {Me.tabletblPartMaterialStandard.IdColumn}, New DataColumn() {Me.tabletblCutterMaterial.StandardColumn}, False)
        Me.Relations.Add(Me.relationFK_tblCutterMaterial_tblPartMaterialStandard)
        Me.relationFK_tblOperation_tblPartMaterialStandard = New DataRelation("FK_tblOperation_tblPartMaterialStandard", New DataColumn() {Me.tabletblPartMaterialStandard.IdColumn}, New DataColumn() {Me.tabletblOperation.StandardColumn}, False)
        Me.Relations.Add(Me.relationFK_tblOperation_tblPartMaterialStandard)
        Me.relationFK_tblPartMaterial_tblPartMaterialStandard = New DataRelation("FK_tblPartMaterial_tblPartMaterialStandard", New DataColumn() {Me.tabletblPartMaterialStandard.IdColumn}, New DataColumn() {Me.tabletblPartMaterial.PartMaterialStandardIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblPartMaterial_tblPartMaterialStandard)
        Me.relationFK_tblPartMaterialClass_tblPartMaterialStandard = New DataRelation("FK_tblPartMaterialClass_tblPartMaterialStandard", New DataColumn() {Me.tabletblPartMaterialStandard.IdColumn}, New DataColumn() {Me.tabletblPartMaterialClass.StandardColumn}, False)
        Me.Relations.Add(Me.relationFK_tblPartMaterialClass_tblPartMaterialStandard)
        Me.relationFK_tblPartMaterialCondition_tblPartMaterialStandard = New DataRelation("FK_tblPartMaterialCondition_tblPartMaterialStandard", New DataColumn() {Me.tabletblPartMaterialStandard.IdColumn}, New DataColumn() {Me.tabletblPartMaterialCondition.StandardColumn}, False)
        Me.Relations.Add(Me.relationFK_tblPartMaterialCondition_tblPartMaterialStandard)
        Me.relationFK_tblPartMaterial_tblPartMaterialCondition1 = New DataRelation("FK_tblPartMaterial_tblPartMaterialCondition1", New DataColumn() {Me.tabletblPartMaterialCondition.IdColumn}, New DataColumn() {Me.tabletblPartMaterialGroup.PartMaterialConditionIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblPartMaterial_tblPartMaterialCondition1)
        Me.relationFK_tblPartMaterialGroup_tblPartMaterialClass = New DataRelation("FK_tblPartMaterialGroup_tblPartMaterialClass", New DataColumn() {Me.tabletblPartMaterialClass.IdColumn}, New DataColumn() {Me.tabletblPartMaterialGroup.PartMaterialClassIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblPartMaterialGroup_tblPartMaterialClass)
        Me.relationFK_tblPartMaterialGroup_tblPartMaterialStandard = New DataRelation("FK_tblPartMaterialGroup_tblPartMaterialStandard", New DataColumn() {Me.tabletblPartMaterialStandard.IdColumn}, New DataColumn() {Me.tabletblPartMaterialGroup.StandardColumn}, False)
        Me.Relations.Add(Me.relationFK_tblPartMaterialGroup_tblPartMaterialStandard)
        Me.relationFK_tblPartMaterialIndex_tblPartMaterial = New DataRelation("FK_tblPartMaterialIndex_tblPartMaterial", New DataColumn() {Me.tabletblPartMaterial.IdColumn}, New DataColumn() {Me.tabletblPartMaterialIndex.PartMaterialIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblPartMaterialIndex_tblPartMaterial)
        Me.relationFK_tblPartMaterialIndex_tblPartMaterialGroup = New DataRelation("FK_tblPartMaterialIndex_tblPartMaterialGroup", New DataColumn() {Me.tabletblPartMaterialGroup.IdColumn}, New DataColumn() {Me.tabletblPartMaterialIndex.PartMaterialGroupIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblPartMaterialIndex_tblPartMaterialGroup)
        Me.relationFK_tblPartMaterialIndex_tblPartMaterialStandard = New DataRelation("FK_tblPartMaterialIndex_tblPartMaterialStandard", New DataColumn() {Me.tabletblPartMaterialStandard.IdColumn}, New DataColumn() {Me.tabletblPartMaterialIndex.StandardColumn}, False)
        Me.Relations.Add(Me.relationFK_tblPartMaterialIndex_tblPartMaterialStandard)
        Me.relationFK_tblProcessMaterialClassIndex_tblPartMaterialClass = New DataRelation("FK_tblProcessMaterialClassIndex_tblPartMaterialClass", New DataColumn() {Me.tabletblPartMaterialClass.IdColumn}, New DataColumn() {Me.tabletblProcessMaterialClassIndex.MaterialClassIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblProcessMaterialClassIndex_tblPartMaterialClass)
        Me.relationFK_tblSpeedFeedData_tblCutterMaterial = New DataRelation("FK_tblSpeedFeedData_tblCutterMaterial", New DataColumn() {Me.tabletblCutterMaterial.IdColumn}, New DataColumn() {Me.tabletblSpeedFeedData.CutterMaterialIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblSpeedFeedData_tblCutterMaterial)
        Me.relationFK_tblSpeedFeedData_tblOperation = New DataRelation("FK_tblSpeedFeedData_tblOperation", New DataColumn() {Me.tabletblOperation.IdColumn}, New DataColumn() {Me.tabletblSpeedFeedData.OperationIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblSpeedFeedData_tblOperation)
        Me.relationFK_tblSpeedFeedData_tblPartMaterialGroup1 = New DataRelation("FK_tblSpeedFeedData_tblPartMaterialGroup1", New DataColumn() {Me.tabletblPartMaterialGroup.IdColumn}, New DataColumn() {Me.tabletblSpeedFeedData.PartMaterialGroupIdColumn}, False)
        Me.Relations.Add(Me.relationFK_tblSpeedFeedData_tblPartMaterialGroup1)
        Me.relationFK_tblSpeedFeedData_tblPartMaterialStandard = New DataRelation("FK_tblSpeedFeedData_tblPartMaterialStandard", New DataColumn() {Me.tabletblPartMaterialStandard.IdColumn}, New DataColumn() {Me.tabletblSpeedFeedData.StandardColumn}, False)
        Me.Relations.Add(Me.relationFK_tblSpeedFeedData_tblPartMaterialStandard)

    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Function ShouldSerializetblCutterMaterial() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Function ShouldSerializetblOperation() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Function ShouldSerializetblPartMaterial() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Function ShouldSerializetblPartMaterialClass() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Function ShouldSerializetblPartMaterialCondition() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Function ShouldSerializetblPartMaterialGroup() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Function ShouldSerializetblPartMaterialIndex() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Function ShouldSerializetblPartMaterialStandard() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Function ShouldSerializetblProcessMaterialClassIndex() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Function ShouldSerializetblSpeedFeedData() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
        Dim ds As dsSpeedFeeds = New dsSpeedFeeds()
        Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence()
        Dim any As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Try
                Dim schema As System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, System.Xml.Schema.XmlSchema)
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

    Public Sub FillAll(ByVal AcceptChangesDuringFill As Boolean) Implements IDataSet.FillAll

        With Me.tblPartMaterialStandardTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblPartMaterialStandard)
        End With
        With Me.tblPartMaterialTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblPartMaterial)
        End With
        With Me.tblOperationTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblOperation)
        End With
        With Me.tblCutterMaterialTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblCutterMaterial)
        End With
        With Me.tblPartMaterialClassTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblPartMaterialClass)
        End With
        With Me.tblPartMaterialConditionTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblPartMaterialCondition)
        End With
        With Me.tblPartMaterialGroupTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblPartMaterialGroup)
        End With
        With Me.tblPartMaterialIndexTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblPartMaterialIndex)
        End With
        With Me.tblProcessMaterialClassIndexTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblProcessMaterialClassIndex)
        End With
        With Me.tblSpeedFeedDataTableAdapter
            .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
            .Fill(Me.tblSpeedFeedData)
        End With
    End Sub

    Public Sub UpdateAll(ByVal AcceptChangesDuringUpdate As Boolean, ByVal ContinueUpdateOnError As Boolean) Implements IDataSet.UpdateAll

        With Me.tblPartMaterialStandardTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblPartMaterialStandard)
        End With
        With Me.tblPartMaterialTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblPartMaterial)
        End With
        With Me.tblOperationTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblOperation)
        End With
        With Me.tblCutterMaterialTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblCutterMaterial)
        End With
        With Me.tblPartMaterialClassTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblPartMaterialClass)
        End With
        With Me.tblPartMaterialConditionTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblPartMaterialCondition)
        End With
        With Me.tblPartMaterialGroupTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblPartMaterialGroup)
        End With
        With Me.tblPartMaterialIndexTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblPartMaterialIndex)
        End With
        With Me.tblProcessMaterialClassIndexTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblProcessMaterialClassIndex)
        End With
        With Me.tblSpeedFeedDataTableAdapter
            .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
            .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
            .Update(Me.tblSpeedFeedData)
        End With
    End Sub


#Region "Table Adapters"

    Private ReadOnly Property sqlConnection() As System.Data.SqlClient.SqlConnection
        Get
            If (m_Connection Is Nothing) Then m_Connection = BRIVORIO.KBMDAL.Database.DataConnection.SQLConnection()
            Return m_Connection
        End Get
    End Property

    Public ReadOnly Property tblCutterMaterialTableAdapter() As tblCutterMaterialTableAdapter
        Get
            If (m_tblCutterMaterialTableAdapter Is Nothing) Then
                m_tblCutterMaterialTableAdapter = New tblCutterMaterialTableAdapter(sqlConnection)
            End If
            Return m_tblCutterMaterialTableAdapter
        End Get
    End Property

    Public ReadOnly Property tblOperationTableAdapter() As tblOperationTableAdapter
        Get
            If (m_tblOperationTableAdapter Is Nothing) Then
                m_tblOperationTableAdapter = New tblOperationTableAdapter(sqlConnection)
            End If
            Return m_tblOperationTableAdapter
        End Get
    End Property

    Public ReadOnly Property tblPartMaterialClassTableAdapter() As tblPartMaterialClassTableAdapter
        Get
            If (m_tblPartMaterialClassTableAdapter Is Nothing) Then
                m_tblPartMaterialClassTableAdapter = New tblPartMaterialClassTableAdapter(sqlConnection)
            End If
            Return m_tblPartMaterialClassTableAdapter
        End Get
    End Property

    Public ReadOnly Property tblPartMaterialConditionTableAdapter() As tblPartMaterialConditionTableAdapter
        Get
            If (m_tblPartMaterialConditionTableAdapter Is Nothing) Then
                m_tblPartMaterialConditionTableAdapter = New tblPartMaterialConditionTableAdapter(sqlConnection)
            End If
            Return m_tblPartMaterialConditionTableAdapter
        End Get
    End Property

    Public ReadOnly Property tblPartMaterialGroupTableAdapter() As tblPartMaterialGroupTableAdapter
        Get
            If (m_tblPartMaterialGroupTableAdapter Is Nothing) Then
                m_tblPartMaterialGroupTableAdapter = New tblPartMaterialGroupTableAdapter(sqlConnection)
            End If
            Return m_tblPartMaterialGroupTableAdapter
        End Get
    End Property

    Public ReadOnly Property tblPartMaterialIndexTableAdapter() As tblPartMaterialIndexTableAdapter
        Get
            If (m_tblPartMaterialIndexTableAdapter Is Nothing) Then
                m_tblPartMaterialIndexTableAdapter = New tblPartMaterialIndexTableAdapter(sqlConnection)
            End If
            Return m_tblPartMaterialIndexTableAdapter
        End Get
    End Property

    Public ReadOnly Property tblPartMaterialStandardTableAdapter() As tblPartMaterialStandardTableAdapter
        Get
            If (m_tblPartMaterialStandardTableAdapter Is Nothing) Then
                m_tblPartMaterialStandardTableAdapter = New tblPartMaterialStandardTableAdapter(sqlConnection)
            End If
            Return m_tblPartMaterialStandardTableAdapter
        End Get
    End Property

    Public ReadOnly Property tblPartMaterialTableAdapter() As tblPartMaterialTableAdapter
        Get
            If (m_tblPartMaterialTableAdapter Is Nothing) Then
                m_tblPartMaterialTableAdapter = New tblPartMaterialTableAdapter(sqlConnection)
            End If
            Return m_tblPartMaterialTableAdapter
        End Get
    End Property

    Public ReadOnly Property tblProcessMaterialClassIndexTableAdapter() As tblProcessMaterialClassIndexTableAdapter
        Get
            If (m_tblProcessMaterialClassIndexTableAdapter Is Nothing) Then
                m_tblProcessMaterialClassIndexTableAdapter = New tblProcessMaterialClassIndexTableAdapter(sqlConnection)
            End If
            Return m_tblProcessMaterialClassIndexTableAdapter
        End Get
    End Property

    Public ReadOnly Property tblSpeedFeedDataTableAdapter() As tblSpeedFeedDataTableAdapter
        Get
            If (m_tblSpeedFeedDataTableAdapter Is Nothing) Then
                m_tblSpeedFeedDataTableAdapter = New tblSpeedFeedDataTableAdapter(sqlConnection)
            End If
            Return m_tblSpeedFeedDataTableAdapter
        End Get
    End Property


#End Region

#Region "Tables"

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(), _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")> _
    Partial Public Class tblCutterMaterialDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblCutterMaterialRow)

        Private columnId As Global.System.Data.DataColumn

        Private columnName As Global.System.Data.DataColumn

        Private columnStandard As Global.System.Data.DataColumn

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub New()
            MyBase.New()
            Me.TableName = "tblCutterMaterial"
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
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property StandardColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStandard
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblCutterMaterialRow
            Get
                Return CType(Me.Rows(index), tblCutterMaterialRow)
            End Get
        End Property

    End Class

#End Region

End Class
End Namespace
