''' <summary>
''' Typed data set of the mill machine setup (one row), which the report templates name by column.
''' Its DataSetName is DataSetMillMachineSetup.
''' </summary>
Partial Public Class DataSetMillMachineSetup
    Inherits DataSet

    ''' <summary>
    ''' The single table instance of this data set. It is assigned once in the constructor and is
    ''' the same object that sits in the Tables collection, so rows added through either route land
    ''' in the same table.
    ''' </summary>
    Private ReadOnly m_tblMillMachineSetup As tblMillMachineSetupDataTable

    ''' <summary>
    ''' Builds the data set empty. It names the set, creates the table with its full column list and
    ''' registers it, but adds no rows. A caller must take a row from tblMillMachineSetup.NewRow,
    ''' fill it and add it with Rows.Add before any values reach the templates.
    ''' </summary>
    Public Sub New()
        ' DataSetName becomes the root element name when the standard DataSet XML methods such as
        ' WriteXml or GetXml serialize this set, so renaming it changes that output.
        DataSetName = "DataSetMillMachineSetup"
        m_tblMillMachineSetup = New tblMillMachineSetupDataTable()
        ' Adding the table to Tables makes it part of the set, so it can also be reached as
        ' Tables("tblMillMachineSetup") and is included when the set is serialized. A DataTable
        ' can belong to only one DataSet, so this instance cannot also be added to another set.
        Tables.Add(m_tblMillMachineSetup)
    End Sub

    ''' <summary>
    ''' Typed access to the same table held in Tables. It is never Nothing once the constructor has
    ''' finished, because the backing field is ReadOnly and set there.
    ''' </summary>
    Public ReadOnly Property tblMillMachineSetup As tblMillMachineSetupDataTable
        Get
            Return m_tblMillMachineSetup
        End Get
    End Property

    ''' <summary>
    ''' Table schema for the setup values. All 44 columns are String, so values such as the start
    ''' and park coordinates are held as text, and any formatting has to happen before a value is
    ''' written.
    ''' </summary>
    Public Class tblMillMachineSetupDataTable
        Inherits DataTable

        Public Sub New()
            ' The base constructor sets TableName. This name is the key for
            ' Tables("tblMillMachineSetup") and for any lookup of the table by name.
            MyBase.New("tblMillMachineSetup")
            ' Columns.Add appends, so ordinals follow this order: MMSU_ProgramNumber is ordinal 0
            ' and MMSU_Comment, the 44th column, is ordinal 43. Columns created this way allow
            ' DBNull and have DBNull as their default value, so each field of a fresh row stays
            ' DBNull until it is set.
            Columns.Add("MMSU_ProgramNumber", GetType(String))
            Columns.Add("MMSU_ProgramName", GetType(String))
            Columns.Add("MMSU_NCOutputUnit", GetType(String))
            Columns.Add("MMSU_CoordinateMode", GetType(String))
            Columns.Add("MMSU_StartPositionX", GetType(String))
            Columns.Add("MMSU_StartPositionY", GetType(String))
            Columns.Add("MMSU_StartPositionZ", GetType(String))
            Columns.Add("MMSU_StartAngleAxis1", GetType(String))
            Columns.Add("MMSU_StartAngleAxis2", GetType(String))
            Columns.Add("MMSU_RotaryRetractPosition", GetType(String))
            Columns.Add("MMSU_RotaryClearance", GetType(String))
            Columns.Add("MMSU_ParkPositionX", GetType(String))
            Columns.Add("MMSU_ParkPositionY", GetType(String))
            Columns.Add("MMSU_ParkPositionZ", GetType(String))
            Columns.Add("MMSU_CoordinateSystem", GetType(String))
            Columns.Add("MMSU_MaximumRPM", GetType(String))
            Columns.Add("MMSU_NCOffsetSimulation", GetType(String))
            Columns.Add("MMSU_OptimizeToolpath", GetType(String))
            Columns.Add("MMSU_OptimizeTolerance", GetType(String))
            Columns.Add("MMSU_ToolHolder", GetType(String))
            Columns.Add("MMSU_DoglegRapid", GetType(String))
            Columns.Add("MMSU_RotaryIndexTime", GetType(String))
            Columns.Add("MMSU_UseToolAxisOrientation", GetType(String))
            ' CustomSetting1 to CustomSetting10 and, below, CustomString1 to CustomString10 are
            ' ten numbered columns each. A name such as MMSU_CustomSetting11 does not exist, and
            ' reading it through a row's indexer raises an ArgumentException.
            Columns.Add("MMSU_CustomSetting1", GetType(String))
            Columns.Add("MMSU_CustomSetting2", GetType(String))
            Columns.Add("MMSU_CustomSetting3", GetType(String))
            Columns.Add("MMSU_CustomSetting4", GetType(String))
            Columns.Add("MMSU_CustomSetting5", GetType(String))
            Columns.Add("MMSU_CustomSetting6", GetType(String))
            Columns.Add("MMSU_CustomSetting7", GetType(String))
            Columns.Add("MMSU_CustomSetting8", GetType(String))
            Columns.Add("MMSU_CustomSetting9", GetType(String))
            Columns.Add("MMSU_CustomSetting10", GetType(String))
            Columns.Add("MMSU_CustomString1", GetType(String))
            Columns.Add("MMSU_CustomString2", GetType(String))
            Columns.Add("MMSU_CustomString3", GetType(String))
            Columns.Add("MMSU_CustomString4", GetType(String))
            Columns.Add("MMSU_CustomString5", GetType(String))
            Columns.Add("MMSU_CustomString6", GetType(String))
            Columns.Add("MMSU_CustomString7", GetType(String))
            Columns.Add("MMSU_CustomString8", GetType(String))
            Columns.Add("MMSU_CustomString9", GetType(String))
            Columns.Add("MMSU_CustomString10", GetType(String))
            ' MMSU_Comment is added last, at ordinal 43. A column added after it would take
            ' ordinal 44 and leave the existing ordinals unchanged.
            Columns.Add("MMSU_Comment", GetType(String))
        End Sub

        ''' <summary>
        ''' Shadows hides DataTable.NewRow only when the table is referenced as
        ''' tblMillMachineSetupDataTable. Called through a DataTable reference, the base method
        ''' runs, and it still yields this row type because it builds rows through
        ''' NewRowFromBuilder. The returned row is detached and appears in Rows only after Rows.Add.
        ''' </summary>
        Public Shadows Function NewRow() As tblMillMachineSetupRow
            ' The cast succeeds because the base NewRow builds its row through the
            ' NewRowFromBuilder override below.
            Return CType(MyBase.NewRow(), tblMillMachineSetupRow)
        End Function

        ''' <summary>
        ''' DataTable calls this override whenever it needs a new row object, so rows in this table
        ''' are tblMillMachineSetupRow instances and the typed properties can be used on them.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New tblMillMachineSetupRow(builder)
        End Function

        ''' <summary>
        ''' Reports the typed row class to DataTable, which uses it when it builds arrays of rows,
        ''' such as the array Select returns.
        ''' </summary>
        Protected Overrides Function GetRowType() As Type
            Return GetType(tblMillMachineSetupRow)
        End Function
    End Class

    ''' <summary>
    ''' Typed row in which each property reads and writes one column by its name through the DataRow
    ''' indexer. A name string that matches no column fails with ArgumentException at first use, not
    ''' at compile time.
    ''' </summary>
    Public Class tblMillMachineSetupRow
        Inherits DataRow

        ''' <summary>
        ''' DataRowBuilder has no public constructor, so a row can only be created when a DataTable
        ''' supplies one, here through NewRowFromBuilder.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property MMSU_ProgramNumber As String
            Get
                ' CType from Object to String throws InvalidCastException when the field still
                ' holds DBNull, as it does on a new row. Each column must therefore be set before
                ' its getter is read.
                Return CType(Me("MMSU_ProgramNumber"), String)
            End Get
            Set(ByVal value As String)
                ' Setting works on a detached row too, so all fields can be filled between NewRow
                ' and Rows.Add.
                Me("MMSU_ProgramNumber") = value
            End Set
        End Property

        Public Property MMSU_ProgramName As String
            Get
                Return CType(Me("MMSU_ProgramName"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_ProgramName") = value
            End Set
        End Property

        Public Property MMSU_NCOutputUnit As String
            Get
                Return CType(Me("MMSU_NCOutputUnit"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_NCOutputUnit") = value
            End Set
        End Property

        Public Property MMSU_CoordinateMode As String
            Get
                Return CType(Me("MMSU_CoordinateMode"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_CoordinateMode") = value
            End Set
        End Property

        ''' <summary>
        ''' The StartPosition, StartAngle, Rotary and ParkPosition properties below follow the same
        ''' pattern, so each carries the same rule as MMSU_ProgramNumber: set a field before reading
        ''' it.
        ''' </summary>
        Public Property MMSU_StartPositionX As String
            Get
                Return CType(Me("MMSU_StartPositionX"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_StartPositionX") = value
            End Set
        End Property

        Public Property MMSU_StartPositionY As String
            Get
                Return CType(Me("MMSU_StartPositionY"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_StartPositionY") = value
            End Set
        End Property

        Public Property MMSU_StartPositionZ As String
            Get
                Return CType(Me("MMSU_StartPositionZ"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_StartPositionZ") = value
            End Set
        End Property

        Public Property MMSU_StartAngleAxis1 As String
            Get
                Return CType(Me("MMSU_StartAngleAxis1"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_StartAngleAxis1") = value
            End Set
        End Property

        Public Property MMSU_StartAngleAxis2 As String
            Get
                Return CType(Me("MMSU_StartAngleAxis2"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_StartAngleAxis2") = value
            End Set
        End Property

        Public Property MMSU_RotaryRetractPosition As String
            Get
                Return CType(Me("MMSU_RotaryRetractPosition"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_RotaryRetractPosition") = value
            End Set
        End Property

        Public Property MMSU_RotaryClearance As String
            Get
                Return CType(Me("MMSU_RotaryClearance"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_RotaryClearance") = value
            End Set
        End Property

        Public Property MMSU_ParkPositionX As String
            Get
                Return CType(Me("MMSU_ParkPositionX"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_ParkPositionX") = value
            End Set
        End Property

        Public Property MMSU_ParkPositionY As String
            Get
                Return CType(Me("MMSU_ParkPositionY"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_ParkPositionY") = value
            End Set
        End Property

        Public Property MMSU_ParkPositionZ As String
            Get
                Return CType(Me("MMSU_ParkPositionZ"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_ParkPositionZ") = value
            End Set
        End Property

        Public Property MMSU_CoordinateSystem As String
            Get
                Return CType(Me("MMSU_CoordinateSystem"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_CoordinateSystem") = value
            End Set
        End Property

        ''' <summary>
        ''' Held as text like every column here, so a caller that needs a number must parse the
        ''' returned string itself. An unset field throws on read instead of giving zero.
        ''' </summary>
        Public Property MMSU_MaximumRPM As String
            Get
                Return CType(Me("MMSU_MaximumRPM"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_MaximumRPM") = value
            End Set
        End Property

        Public Property MMSU_NCOffsetSimulation As String
            Get
                Return CType(Me("MMSU_NCOffsetSimulation"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_NCOffsetSimulation") = value
            End Set
        End Property

        Public Property MMSU_OptimizeToolpath As String
            Get
                Return CType(Me("MMSU_OptimizeToolpath"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_OptimizeToolpath") = value
            End Set
        End Property

        Public Property MMSU_OptimizeTolerance As String
            Get
                Return CType(Me("MMSU_OptimizeTolerance"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_OptimizeTolerance") = value
            End Set
        End Property

        Public Property MMSU_ToolHolder As String
            Get
                Return CType(Me("MMSU_ToolHolder"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_ToolHolder") = value
            End Set
        End Property

        Public Property MMSU_DoglegRapid As String
            Get
                Return CType(Me("MMSU_DoglegRapid"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_DoglegRapid") = value
            End Set
        End Property

        Public Property MMSU_RotaryIndexTime As String
            Get
                Return CType(Me("MMSU_RotaryIndexTime"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_RotaryIndexTime") = value
            End Set
        End Property

        Public Property MMSU_UseToolAxisOrientation As String
            Get
                Return CType(Me("MMSU_UseToolAxisOrientation"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_UseToolAxisOrientation") = value
            End Set
        End Property

        ''' <summary>
        ''' The numbered CustomSetting and CustomString properties map one to one onto the columns
        ''' of the same name and number. Adding an eleventh needs both a Columns.Add line in the
        ''' table and a property here.
        ''' </summary>
        Public Property MMSU_CustomSetting1 As String
            Get
                Return CType(Me("MMSU_CustomSetting1"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_CustomSetting1") = value
            End Set
        End Property

        Public Property MMSU_CustomSetting2 As String
            Get
                Return CType(Me("MMSU_CustomSetting2"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_CustomSetting2") = value
            End Set
        End Property

        Public Property MMSU_CustomSetting3 As String
            Get
                Return CType(Me("MMSU_CustomSetting3"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_CustomSetting3") = value
            End Set
        End Property

        Public Property MMSU_CustomSetting4 As String
            Get
                Return CType(Me("MMSU_CustomSetting4"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_CustomSetting4") = value
            End Set
        End Property

        Public Property MMSU_CustomSetting5 As String
            Get
                Return CType(Me("MMSU_CustomSetting5"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_CustomSetting5") = value
            End Set
        End Property

        Public Property MMSU_CustomSetting6 As String
            Get
                Return CType(Me("MMSU_CustomSetting6"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_CustomSetting6") = value
            End Set
        End Property

        Public Property MMSU_CustomSetting7 As String
            Get
                Return CType(Me("MMSU_CustomSetting7"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_CustomSetting7") = value
            End Set
        End Property

        Public Property MMSU_CustomSetting8 As String
            Get
                Return CType(Me("MMSU_CustomSetting8"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_CustomSetting8") = value
            End Set
        End Property

        Public Property MMSU_CustomSetting9 As String
            Get
                Return CType(Me("MMSU_CustomSetting9"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_CustomSetting9") = value
            End Set
        End Property

        Public Property MMSU_CustomSetting10 As String
            Get
                Return CType(Me("MMSU_CustomSetting10"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_CustomSetting10") = value
            End Set
        End Property

        Public Property MMSU_CustomString1 As String
            Get
                Return CType(Me("MMSU_CustomString1"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_CustomString1") = value
            End Set
        End Property

        Public Property MMSU_CustomString2 As String
            Get
                Return CType(Me("MMSU_CustomString2"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_CustomString2") = value
            End Set
        End Property

        Public Property MMSU_CustomString3 As String
            Get
                Return CType(Me("MMSU_CustomString3"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_CustomString3") = value
            End Set
        End Property

        Public Property MMSU_CustomString4 As String
            Get
                Return CType(Me("MMSU_CustomString4"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_CustomString4") = value
            End Set
        End Property

        Public Property MMSU_CustomString5 As String
            Get
                Return CType(Me("MMSU_CustomString5"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_CustomString5") = value
            End Set
        End Property

        Public Property MMSU_CustomString6 As String
            Get
                Return CType(Me("MMSU_CustomString6"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_CustomString6") = value
            End Set
        End Property

        Public Property MMSU_CustomString7 As String
            Get
                Return CType(Me("MMSU_CustomString7"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_CustomString7") = value
            End Set
        End Property

        Public Property MMSU_CustomString8 As String
            Get
                Return CType(Me("MMSU_CustomString8"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_CustomString8") = value
            End Set
        End Property

        Public Property MMSU_CustomString9 As String
            Get
                Return CType(Me("MMSU_CustomString9"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_CustomString9") = value
            End Set
        End Property

        Public Property MMSU_CustomString10 As String
            Get
                Return CType(Me("MMSU_CustomString10"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_CustomString10") = value
            End Set
        End Property

        ''' <summary>
        ''' This is the last of 44 properties, one per column, and the table and row lists must be
        ''' kept in step. A column without a property is reachable only through the indexer, and a
        ''' property without a column fails at run time.
        ''' </summary>
        Public Property MMSU_Comment As String
            Get
                Return CType(Me("MMSU_Comment"), String)
            End Get
            Set(ByVal value As String)
                Me("MMSU_Comment") = value
            End Set
        End Property
    End Class
End Class
