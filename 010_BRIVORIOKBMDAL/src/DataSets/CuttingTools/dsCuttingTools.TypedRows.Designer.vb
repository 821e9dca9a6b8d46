Namespace DataSets.CuttingTools
  Partial Public Class dsCuttingTools
    Inherits Global.System.Data.DataSet
    Implements IDataSet

    Partial Public Class tblESPCuttingCycleDataTable
      Inherits Global.System.Data.TypedTableBase(Of tblESPCuttingCycleRow)

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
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
        attribute2.FixedValue = "tblESPCuttingCycleDataTable"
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
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class tblComGeoTypeRow
      Inherits Global.System.Data.DataRow

      Private tabletblComGeoType As tblComGeoTypeDataTable

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
        MyBase.New(rb)
        Me.tabletblComGeoType = CType(Me.Table, tblComGeoTypeDataTable)
      End Sub

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property Id() As Integer
        Get
          Return CType(Me(Me.tabletblComGeoType.IdColumn), Integer)
        End Get
        Set(ByVal value As Integer)
          Me(Me.tabletblComGeoType.IdColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property Name() As String
        Get
          Return CType(Me(Me.tabletblComGeoType.NameColumn), String)
        End Get
        Set(ByVal value As String)
          Me(Me.tabletblComGeoType.NameColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Function GettblCuttingToolGeometryRows() As tblCuttingToolGeometryRow()
        If (Me.Table.ChildRelations("FK_tblCuttingToolGeometry_tblComGeoType") Is Nothing) Then
          Return New tblCuttingToolGeometryRow(-1) {}
        Else
          Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_tblCuttingToolGeometry_tblComGeoType")), tblCuttingToolGeometryRow())
        End If
      End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class tblCuttingToolRow
      Inherits Global.System.Data.DataRow

      Private tabletblCuttingTool As tblCuttingToolDataTable

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
        MyBase.New(rb)
        Me.tabletblCuttingTool = CType(Me.Table, tblCuttingToolDataTable)
      End Sub

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property Id() As Global.System.Guid
        Get
          Dim value As Object = Me(Me.tabletblCuttingTool.IdColumn)
          If (value Is Nothing) Then
            Return CType(Nothing, Global.System.Guid)
          Else
            Return CType(value, Global.System.Guid)
          End If
        End Get
        Set(ByVal value As Global.System.Guid)
          Me(Me.tabletblCuttingTool.IdColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property ESPCuttingCycleID() As Integer
        Get
          Return CType(Me(Me.tabletblCuttingTool.ESPCuttingCycleIDColumn), Integer)
        End Get
        Set(ByVal value As Integer)
          Me(Me.tabletblCuttingTool.ESPCuttingCycleIDColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property tblESPCuttingCycleRow() As tblESPCuttingCycleRow
        Get
          Return CType(Me.GetParentRow(Me.Table.ParentRelations("tblCuttingTool_tblESPCuttingCycle")), tblESPCuttingCycleRow)
        End Get
        Set(ByVal value As tblESPCuttingCycleRow)
          Me.SetParentRow(value, Me.Table.ParentRelations("tblCuttingTool_tblESPCuttingCycle"))
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Function GettblCuttingToolParameterRows() As tblCuttingToolParameterRow()
        If (Me.Table.ChildRelations("FK_tblCuttingToolParameter_tblCuttingTool") Is Nothing) Then
          Return New tblCuttingToolParameterRow(-1) {}
        Else
          Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_tblCuttingToolParameter_tblCuttingTool")), tblCuttingToolParameterRow())
        End If
      End Function

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Function GettblCuttingToolGroupIndexRows() As tblCuttingToolGroupIndexRow()
        If (Me.Table.ChildRelations("FK_tblCuttingToolGroupIndex_tblCuttingTool1") Is Nothing) Then
          Return New tblCuttingToolGroupIndexRow(-1) {}
        Else
          Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_tblCuttingToolGroupIndex_tblCuttingTool1")), tblCuttingToolGroupIndexRow())
        End If
      End Function

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Function GettblCuttingToolGeometryRows() As tblCuttingToolGeometryRow()
        If (Me.Table.ChildRelations("FK_tblCuttingToolGeometry_tblCuttingTool") Is Nothing) Then
          Return New tblCuttingToolGeometryRow(-1) {}
        Else
          Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_tblCuttingToolGeometry_tblCuttingTool")), tblCuttingToolGeometryRow())
        End If
      End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class tblCuttingToolCustomGeometryTypeRow
      Inherits Global.System.Data.DataRow

      Private tabletblCuttingToolCustomGeometryType As tblCuttingToolCustomGeometryTypeDataTable

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
        MyBase.New(rb)
        Me.tabletblCuttingToolCustomGeometryType = CType(Me.Table, tblCuttingToolCustomGeometryTypeDataTable)
      End Sub

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property Id() As Integer
        Get
          Return CType(Me(Me.tabletblCuttingToolCustomGeometryType.IdColumn), Integer)
        End Get
        Set(ByVal value As Integer)
          Me(Me.tabletblCuttingToolCustomGeometryType.IdColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property Name() As String
        Get
          Return CType(Me(Me.tabletblCuttingToolCustomGeometryType.NameColumn), String)
        End Get
        Set(ByVal value As String)
          Me(Me.tabletblCuttingToolCustomGeometryType.NameColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Function GettblCuttingToolGeometryRows() As tblCuttingToolGeometryRow()
        If (Me.Table.ChildRelations("FK_tblCuttingToolCustomGeometryType_tblCuttingToolGeometry") Is Nothing) Then
          Return New tblCuttingToolGeometryRow(-1) {}
        Else
          Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_tblCuttingToolCustomGeometryType_tblCuttingToolGeometry")), tblCuttingToolGeometryRow())
        End If
      End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class tblCuttingToolGeometryRow
      Inherits Global.System.Data.DataRow

      Private tabletblCuttingToolGeometry As tblCuttingToolGeometryDataTable

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
        MyBase.New(rb)
        Me.tabletblCuttingToolGeometry = CType(Me.Table, tblCuttingToolGeometryDataTable)
      End Sub

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property Id() As Integer
        Get
          Return CType(Me(Me.tabletblCuttingToolGeometry.IdColumn), Integer)
        End Get
        Set(ByVal value As Integer)
          Me(Me.tabletblCuttingToolGeometry.IdColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property CuttingToolId() As Global.System.Guid
        Get
          Dim value As Object = Me(Me.tabletblCuttingToolGeometry.CuttingToolIdColumn)
          If (value Is Nothing) Then
            Return CType(Nothing, Global.System.Guid)
          Else
            Return CType(value, Global.System.Guid)
          End If
        End Get
        Set(ByVal value As Global.System.Guid)
          Me(Me.tabletblCuttingToolGeometry.CuttingToolIdColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property ComGeoType() As Integer
        Get
          Return CType(Me(Me.tabletblCuttingToolGeometry.ComGeoTypeColumn), Integer)
        End Get
        Set(ByVal value As Integer)
          Me(Me.tabletblCuttingToolGeometry.ComGeoTypeColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property SPx() As Double
        Get
          Return CType(Me(Me.tabletblCuttingToolGeometry.SPxColumn), Double)
        End Get
        Set(ByVal value As Double)
          Me(Me.tabletblCuttingToolGeometry.SPxColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property SPy() As Double
        Get
          Return CType(Me(Me.tabletblCuttingToolGeometry.SPyColumn), Double)
        End Get
        Set(ByVal value As Double)
          Me(Me.tabletblCuttingToolGeometry.SPyColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property SPz() As Double
        Get
          Return CType(Me(Me.tabletblCuttingToolGeometry.SPzColumn), Double)
        End Get
        Set(ByVal value As Double)
          Me(Me.tabletblCuttingToolGeometry.SPzColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property EPx() As Double
        Get
          Return CType(Me(Me.tabletblCuttingToolGeometry.EPxColumn), Double)
        End Get
        Set(ByVal value As Double)
          Me(Me.tabletblCuttingToolGeometry.EPxColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property EPy() As Double
        Get
          Return CType(Me(Me.tabletblCuttingToolGeometry.EPyColumn), Double)
        End Get
        Set(ByVal value As Double)
          Me(Me.tabletblCuttingToolGeometry.EPyColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property EPz() As Double
        Get
          Return CType(Me(Me.tabletblCuttingToolGeometry.EPzColumn), Double)
        End Get
        Set(ByVal value As Double)
          Me(Me.tabletblCuttingToolGeometry.EPzColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property CPx() As Double
        Get
          Return CType(Me(Me.tabletblCuttingToolGeometry.CPxColumn), Double)
        End Get
        Set(ByVal value As Double)
          Me(Me.tabletblCuttingToolGeometry.CPxColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property CPy() As Double
        Get
          Return CType(Me(Me.tabletblCuttingToolGeometry.CPyColumn), Double)
        End Get
        Set(ByVal value As Double)
          Me(Me.tabletblCuttingToolGeometry.CPyColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property CPz() As Double
        Get
          Return CType(Me(Me.tabletblCuttingToolGeometry.CPzColumn), Double)
        End Get
        Set(ByVal value As Double)
          Me(Me.tabletblCuttingToolGeometry.CPzColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property Radius() As Double
        Get
          Return CType(Me(Me.tabletblCuttingToolGeometry.RadiusColumn), Double)
        End Get
        Set(ByVal value As Double)
          Me(Me.tabletblCuttingToolGeometry.RadiusColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property StartAngle() As Double
        Get
          Return CType(Me(Me.tabletblCuttingToolGeometry.StartAngleColumn), Double)
        End Get
        Set(ByVal value As Double)
          Me(Me.tabletblCuttingToolGeometry.StartAngleColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property EndAngle() As Double
        Get
          Return CType(Me(Me.tabletblCuttingToolGeometry.EndAngleColumn), Double)
        End Get
        Set(ByVal value As Double)
          Me(Me.tabletblCuttingToolGeometry.EndAngleColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property CustomType() As Integer
        Get
          Return CType(Me(Me.tabletblCuttingToolGeometry.CustomTypeColumn), Integer)
        End Get
        Set(ByVal value As Integer)
          Me(Me.tabletblCuttingToolGeometry.CustomTypeColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property tblComGeoTypeRow() As tblComGeoTypeRow
        Get
          Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_tblCuttingToolGeometry_tblComGeoType")), tblComGeoTypeRow)
        End Get
        Set(ByVal value As tblComGeoTypeRow)
          Me.SetParentRow(value, Me.Table.ParentRelations("FK_tblCuttingToolGeometry_tblComGeoType"))
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property tblCuttingToolCustomGeometryTypeRow() As tblCuttingToolCustomGeometryTypeRow
        Get
          Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_tblCuttingToolCustomGeometryType_tblCuttingToolGeometry")), tblCuttingToolCustomGeometryTypeRow)
        End Get
        Set(ByVal value As tblCuttingToolCustomGeometryTypeRow)
          Me.SetParentRow(value, Me.Table.ParentRelations("FK_tblCuttingToolCustomGeometryType_tblCuttingToolGeometry"))
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property tblCuttingToolRow() As tblCuttingToolRow
        Get
          Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_tblCuttingToolGeometry_tblCuttingTool")), tblCuttingToolRow)
        End Get
        Set(ByVal value As tblCuttingToolRow)
          Me.SetParentRow(value, Me.Table.ParentRelations("FK_tblCuttingToolGeometry_tblCuttingTool"))
        End Set
      End Property
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class tblCuttingToolGroupRow
      Inherits Global.System.Data.DataRow

      Private tabletblCuttingToolGroup As tblCuttingToolGroupDataTable

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
        MyBase.New(rb)
        Me.tabletblCuttingToolGroup = CType(Me.Table, tblCuttingToolGroupDataTable)
      End Sub

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property Id() As Global.System.Guid
        Get
          Dim value As Object = Me(Me.tabletblCuttingToolGroup.IdColumn)
          If (value Is Nothing) Then
            Return CType(Nothing, Global.System.Guid)
          Else
            Return CType(value, Global.System.Guid)
          End If
        End Get
        Set(ByVal value As Global.System.Guid)
          Me(Me.tabletblCuttingToolGroup.IdColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property Description() As String
        Get
          Return CType(Me(Me.tabletblCuttingToolGroup.DescriptionColumn), String)
        End Get
        Set(ByVal value As String)
          Me(Me.tabletblCuttingToolGroup.DescriptionColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property Name() As String
        Get
          Return CType(Me(Me.tabletblCuttingToolGroup.NameColumn), String)
        End Get
        Set(ByVal value As String)
          Me(Me.tabletblCuttingToolGroup.NameColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Function GettblCuttingToolGroupIndexRows() As tblCuttingToolGroupIndexRow()
        If (Me.Table.ChildRelations("FK_tblCuttingToolGroupIndex_tblCuttingToolGroup") Is Nothing) Then
          Return New tblCuttingToolGroupIndexRow(-1) {}
        Else
          Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_tblCuttingToolGroupIndex_tblCuttingToolGroup")), tblCuttingToolGroupIndexRow())
        End If
      End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class tblCuttingToolGroupIndexRow
      Inherits Global.System.Data.DataRow

      Private tabletblCuttingToolGroupIndex As tblCuttingToolGroupIndexDataTable

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
        MyBase.New(rb)
        Me.tabletblCuttingToolGroupIndex = CType(Me.Table, tblCuttingToolGroupIndexDataTable)
      End Sub

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property ToolGroupId() As Global.System.Guid
        Get
          Dim value As Object = Me(Me.tabletblCuttingToolGroupIndex.ToolGroupIdColumn)
          If (value Is Nothing) Then
            Return CType(Nothing, Global.System.Guid)
          Else
            Return CType(value, Global.System.Guid)
          End If
        End Get
        Set(ByVal value As Global.System.Guid)
          Me(Me.tabletblCuttingToolGroupIndex.ToolGroupIdColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property ToolId() As Global.System.Guid
        Get
          Dim value As Object = Me(Me.tabletblCuttingToolGroupIndex.ToolIdColumn)
          If (value Is Nothing) Then
            Return CType(Nothing, Global.System.Guid)
          Else
            Return CType(value, Global.System.Guid)
          End If
        End Get
        Set(ByVal value As Global.System.Guid)
          Me(Me.tabletblCuttingToolGroupIndex.ToolIdColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property tblCuttingToolGroupRow() As tblCuttingToolGroupRow
        Get
          Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_tblCuttingToolGroupIndex_tblCuttingToolGroup")), tblCuttingToolGroupRow)
        End Get
        Set(ByVal value As tblCuttingToolGroupRow)
          Me.SetParentRow(value, Me.Table.ParentRelations("FK_tblCuttingToolGroupIndex_tblCuttingToolGroup"))
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property tblCuttingToolRow() As tblCuttingToolRow
        Get
          Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_tblCuttingToolGroupIndex_tblCuttingTool1")), tblCuttingToolRow)
        End Get
        Set(ByVal value As tblCuttingToolRow)
          Me.SetParentRow(value, Me.Table.ParentRelations("FK_tblCuttingToolGroupIndex_tblCuttingTool1"))
        End Set
      End Property
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class tblCuttingToolParameterRow
      Inherits Global.System.Data.DataRow

      Private tabletblCuttingToolParameter As tblCuttingToolParameterDataTable

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
        MyBase.New(rb)
        Me.tabletblCuttingToolParameter = CType(Me.Table, tblCuttingToolParameterDataTable)
      End Sub

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property Value() As String
        Get
          Return CType(Me(Me.tabletblCuttingToolParameter.ValueColumn), String)
        End Get
        Set(ByVal value As String)
          Me(Me.tabletblCuttingToolParameter.ValueColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property CLFileCode() As Integer
        Get
          Return CType(Me(Me.tabletblCuttingToolParameter.CLFileCodeColumn), Integer)
        End Get
        Set(ByVal value As Integer)
          Me(Me.tabletblCuttingToolParameter.CLFileCodeColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property CuttingToolId() As Global.System.Guid
        Get
          Dim value As Object = Me(Me.tabletblCuttingToolParameter.CuttingToolIdColumn)
          If (value Is Nothing) Then
            Return CType(Nothing, Global.System.Guid)
          Else
            Return CType(value, Global.System.Guid)
          End If
        End Get
        Set(ByVal value As Global.System.Guid)
          Me(Me.tabletblCuttingToolParameter.CuttingToolIdColumn) = value
        End Set
      End Property

      <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
       Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
      Public Property tblCuttingToolRow() As tblCuttingToolRow
        Get
          Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_tblCuttingToolParameter_tblCuttingTool")), tblCuttingToolRow)
        End Get
        Set(ByVal value As tblCuttingToolRow)
          Me.SetParentRow(value, Me.Table.ParentRelations("FK_tblCuttingToolParameter_tblCuttingTool"))
        End Set
      End Property
    End Class
  End Class
End Namespace
