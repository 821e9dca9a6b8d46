''' <summary>
''' Typed data set of the document-wide report fields (one row), which the report templates name by column.
''' Its DataSetName is DataSetGeneral.
''' </summary>
Partial Public Class DataSetGeneral
    Inherits DataSet

    ''' <summary>
    ''' Created once in the constructor and ReadOnly, so tblGeneral always returns this same table.
    ''' </summary>
    Private ReadOnly m_tblGeneral As tblGeneralDataTable

    ''' <summary>
    ''' The set holds exactly this one table, so Tables(0) and Tables("tblGeneral") both return it.
    ''' </summary>
    Public Sub New()
        DataSetName = "DataSetGeneral"
        m_tblGeneral = New tblGeneralDataTable()
        Tables.Add(m_tblGeneral)
    End Sub

    Public ReadOnly Property tblGeneral As tblGeneralDataTable
        Get
            Return m_tblGeneral
        End Get
    End Property

    ''' <summary>
    ''' There are fourteen columns, all of type String, including date, time and cycle time. These
    ''' are stored already formatted as text and compare as text, not as numbers or dates.
    ''' </summary>
    Public Class tblGeneralDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("tblGeneral")
            ' The order of these Add calls fixes each column's position, which is the order
            ' ItemArray uses. A row filled by position must follow it.
            Columns.Add("Gen_Name", GetType(String))
            Columns.Add("Gen_FileName", GetType(String))
            Columns.Add("Gen_UserName", GetType(String))
            Columns.Add("Gen_Date", GetType(String))
            Columns.Add("Gen_Time", GetType(String))
            Columns.Add("Gen_PartPic", GetType(String))
            Columns.Add("Gen_PartType", GetType(String))
            Columns.Add("Gen_PartMaterialStandard", GetType(String))
            Columns.Add("Gen_PartMaterialClass", GetType(String))
            Columns.Add("Gen_PartMaterialCondition", GetType(String))
            Columns.Add("Gen_DefaultTechnology", GetType(String))
            Columns.Add("Gen_Path", GetType(String))
            Columns.Add("Gen_Unit", GetType(String))
            Columns.Add("Gen_CycleTime", GetType(String))
        End Sub

        ''' <summary>
        ''' Shadows the base NewRow so callers get a typed row without a cast of their own. The
        ''' CType holds because NewRowFromBuilder makes each row a tblGeneralRow. As with any
        ''' DataTable, the new row is not in Rows until it is added.
        ''' </summary>
        Public Shadows Function NewRow() As tblGeneralRow
            Return CType(MyBase.NewRow(), tblGeneralRow)
        End Function

        ''' <summary>
        ''' DataTable calls this whenever it makes a row. Returning the typed class here is what
        ''' lets rows read back from Rows be cast to tblGeneralRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New tblGeneralRow(builder)
        End Function

        ''' <summary>
        ''' Tells DataTable which row class to use when it builds typed arrays of its rows.
        ''' </summary>
        Protected Overrides Function GetRowType() As Type
            Return GetType(tblGeneralRow)
        End Function
    End Class

    Public Class tblGeneralRow
        Inherits DataRow

        ''' <summary>
        ''' Friend, so code outside this assembly can't construct a row and gets one through the
        ''' table's NewRow.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Each property reaches its cell by column name. A name changed in the constructor but not
        ''' here fails only at run time, when the property is used.
        ''' </summary>
        Public Property Gen_Name As String
            Get
                Return CType(Me("Gen_Name"), String)
            End Get
            Set(ByVal value As String)
                Me("Gen_Name") = value
            End Set
        End Property

        Public Property Gen_FileName As String
            Get
                Return CType(Me("Gen_FileName"), String)
            End Get
            Set(ByVal value As String)
                Me("Gen_FileName") = value
            End Set
        End Property

        Public Property Gen_UserName As String
            Get
                Return CType(Me("Gen_UserName"), String)
            End Get
            Set(ByVal value As String)
                Me("Gen_UserName") = value
            End Set
        End Property

        ''' <summary>
        ''' Date and time are two separate text columns, and nothing in this class combines or
        ''' checks them.
        ''' </summary>
        Public Property Gen_Date As String
            Get
                Return CType(Me("Gen_Date"), String)
            End Get
            Set(ByVal value As String)
                Me("Gen_Date") = value
            End Set
        End Property

        Public Property Gen_Time As String
            Get
                Return CType(Me("Gen_Time"), String)
            End Get
            Set(ByVal value As String)
                Me("Gen_Time") = value
            End Set
        End Property

        ''' <summary>
        ''' The part picture is held as a string like every other field here; its content is
        ''' whatever the code that fills the row puts in.
        ''' </summary>
        Public Property Gen_PartPic As String
            Get
                Return CType(Me("Gen_PartPic"), String)
            End Get
            Set(ByVal value As String)
                Me("Gen_PartPic") = value
            End Set
        End Property

        Public Property Gen_PartType As String
            Get
                Return CType(Me("Gen_PartType"), String)
            End Get
            Set(ByVal value As String)
                Me("Gen_PartType") = value
            End Set
        End Property

        Public Property Gen_PartMaterialStandard As String
            Get
                Return CType(Me("Gen_PartMaterialStandard"), String)
            End Get
            Set(ByVal value As String)
                Me("Gen_PartMaterialStandard") = value
            End Set
        End Property

        Public Property Gen_PartMaterialClass As String
            Get
                Return CType(Me("Gen_PartMaterialClass"), String)
            End Get
            Set(ByVal value As String)
                Me("Gen_PartMaterialClass") = value
            End Set
        End Property

        Public Property Gen_PartMaterialCondition As String
            Get
                Return CType(Me("Gen_PartMaterialCondition"), String)
            End Get
            Set(ByVal value As String)
                Me("Gen_PartMaterialCondition") = value
            End Set
        End Property

        Public Property Gen_DefaultTechnology As String
            Get
                Return CType(Me("Gen_DefaultTechnology"), String)
            End Get
            Set(ByVal value As String)
                Me("Gen_DefaultTechnology") = value
            End Set
        End Property

        Public Property Gen_Path As String
            Get
                Return CType(Me("Gen_Path"), String)
            End Get
            Set(ByVal value As String)
                Me("Gen_Path") = value
            End Set
        End Property

        Public Property Gen_Unit As String
            Get
                Return CType(Me("Gen_Unit"), String)
            End Get
            Set(ByVal value As String)
                Me("Gen_Unit") = value
            End Set
        End Property

        ''' <summary>
        ''' This is the last column added in the constructor. The properties follow the same order
        ''' as the columns, which keeps the two lists easy to compare when one changes.
        ''' </summary>
        Public Property Gen_CycleTime As String
            Get
                Return CType(Me("Gen_CycleTime"), String)
            End Get
            Set(ByVal value As String)
                Me("Gen_CycleTime") = value
            End Set
        End Property
    End Class
End Class
