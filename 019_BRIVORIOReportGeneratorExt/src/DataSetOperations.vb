''' <summary>
''' Typed data set of the document's operations: an operation row, its technology row and parameters, linked by OP_ID = Tech_ID = Param_ID, which the report templates name by column.
''' Its DataSetName is dsOperations.
''' </summary>
Partial Public Class DataSetOperations
    Inherits TechnologyDataSet

    ''' <summary>
    ''' The three tables this class adds. Each field is assigned once in the constructor and refers
    ''' to the same object that is placed in Tables.
    ''' </summary>
    Private ReadOnly m_tblOperation As tblOperationDataTable
    Private ReadOnly m_tblTechnology As tblTechnologyDataTable
    Private ReadOnly m_tblParameter As tblParameterDataTable

    ''' <summary>
    ''' The base TechnologyDataSet constructor runs first. This one then sets the name and adds the
    ''' three tables in the order operation, technology, parameter. Like the mill setup set, it
    ''' creates no rows.
    ''' </summary>
    Public Sub New()
        ' This assignment runs after the base constructor, so "dsOperations" is the name the set
        ' ends with, whatever the base assigned. It is also the XML root element name for WriteXml
        ' and GetXml.
        DataSetName = "dsOperations"
        m_tblOperation = New tblOperationDataTable()
        ' Tables.Add throws if a table with the same name is already in the set, so these three
        ' table names must differ from each other and from any table the base class adds.
        Tables.Add(m_tblOperation)
        m_tblTechnology = New tblTechnologyDataTable()
        Tables.Add(m_tblTechnology)
        m_tblParameter = New tblParameterDataTable()
        Tables.Add(m_tblParameter)
    End Sub

    Public ReadOnly Property tblOperation As tblOperationDataTable
        Get
            Return m_tblOperation
        End Get
    End Property

    Public ReadOnly Property tblTechnology As tblTechnologyDataTable
        Get
            Return m_tblTechnology
        End Get
    End Property

    Public ReadOnly Property tblParameter As tblParameterDataTable
        Get
            Return m_tblParameter
        End Get
    End Property

    ''' <summary>
    ''' Unlike the mill setup table, this one mixes types: OP_ID and OP_TechnologyType are Integer,
    ''' OP_OperationListVisible is Boolean, and the other ten are String. That makes 13 columns, at
    ''' ordinals 0 to 12.
    ''' </summary>
    Public Class tblOperationDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("tblOperation")
            ' Values are converted to the declared type when written, so an Integer column accepts
            ' "12" as 12 but rejects text such as "A1" with an exception.
            Columns.Add("OP_ID", GetType(Integer))
            Columns.Add("OP_Key", GetType(String))
            Columns.Add("OP_Number", GetType(String))
            Columns.Add("OP_Name", GetType(String))
            Columns.Add("OP_TechnologyType", GetType(Integer))
            Columns.Add("OP_LayerName", GetType(String))
            Columns.Add("OP_WorkCoordinateName", GetType(String))
            Columns.Add("OP_AnglePrimary", GetType(String))
            Columns.Add("OP_AngleSecondary", GetType(String))
            Columns.Add("OP_CycleTime", GetType(String))
            Columns.Add("OP_LengthOfFeed", GetType(String))
            Columns.Add("OP_LengthOfRapid", GetType(String))
            Columns.Add("OP_OperationListVisible", GetType(Boolean))
        End Sub

        ''' <summary>
        ''' This uses the same typed-row factory as the mill setup table: Shadows NewRow,
        ''' NewRowFromBuilder and GetRowType together make each row of this table a tblOperationRow.
        ''' </summary>
        Public Shadows Function NewRow() As tblOperationRow
            Return CType(MyBase.NewRow(), tblOperationRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New tblOperationRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(tblOperationRow)
        End Function
    End Class

    Public Class tblOperationRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property OP_ID As Integer
            Get
                ' CType from DBNull to Integer throws InvalidCastException, so OP_ID must be set
                ' before it is read; a new row does not hold 0.
                Return CType(Me("OP_ID"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("OP_ID") = value
            End Set
        End Property

        Public Property OP_Key As String
            Get
                Return CType(Me("OP_Key"), String)
            End Get
            Set(ByVal value As String)
                Me("OP_Key") = value
            End Set
        End Property

        Public Property OP_Number As String
            Get
                Return CType(Me("OP_Number"), String)
            End Get
            Set(ByVal value As String)
                Me("OP_Number") = value
            End Set
        End Property

        Public Property OP_Name As String
            Get
                Return CType(Me("OP_Name"), String)
            End Get
            Set(ByVal value As String)
                Me("OP_Name") = value
            End Set
        End Property

        Public Property OP_TechnologyType As Integer
            Get
                Return CType(Me("OP_TechnologyType"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("OP_TechnologyType") = value
            End Set
        End Property

        Public Property OP_LayerName As String
            Get
                Return CType(Me("OP_LayerName"), String)
            End Get
            Set(ByVal value As String)
                Me("OP_LayerName") = value
            End Set
        End Property

        Public Property OP_WorkCoordinateName As String
            Get
                Return CType(Me("OP_WorkCoordinateName"), String)
            End Get
            Set(ByVal value As String)
                Me("OP_WorkCoordinateName") = value
            End Set
        End Property

        Public Property OP_AnglePrimary As String
            Get
                Return CType(Me("OP_AnglePrimary"), String)
            End Get
            Set(ByVal value As String)
                Me("OP_AnglePrimary") = value
            End Set
        End Property

        Public Property OP_AngleSecondary As String
            Get
                Return CType(Me("OP_AngleSecondary"), String)
            End Get
            Set(ByVal value As String)
                Me("OP_AngleSecondary") = value
            End Set
        End Property

        Public Property OP_CycleTime As String
            Get
                Return CType(Me("OP_CycleTime"), String)
            End Get
            Set(ByVal value As String)
                Me("OP_CycleTime") = value
            End Set
        End Property

        Public Property OP_LengthOfFeed As String
            Get
                Return CType(Me("OP_LengthOfFeed"), String)
            End Get
            Set(ByVal value As String)
                Me("OP_LengthOfFeed") = value
            End Set
        End Property

        Public Property OP_LengthOfRapid As String
            Get
                Return CType(Me("OP_LengthOfRapid"), String)
            End Get
            Set(ByVal value As String)
                Me("OP_LengthOfRapid") = value
            End Set
        End Property

        Public Property OP_OperationListVisible As Boolean
            Get
                ' The Boolean column defaults to DBNull as well, so an unset
                ' OP_OperationListVisible throws on read rather than returning False.
                Return CType(Me("OP_OperationListVisible"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("OP_OperationListVisible") = value
            End Set
        End Property
    End Class
End Class
