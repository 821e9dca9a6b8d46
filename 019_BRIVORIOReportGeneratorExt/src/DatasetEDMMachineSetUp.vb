''' <summary>
''' Typed data set of the wire-EDM machine setup (one row), which the report templates name by column.
''' Its DataSetName is DatasetEDMMachineSetUp.
''' </summary>
Partial Public Class DatasetEDMMachineSetUp
    Inherits DataSet

    ''' <summary>
    ''' The set's only table. It is made once in the constructor and handed out by the property, so
    ''' every caller fills the same table.
    ''' </summary>
    Private ReadOnly m_tblEDMMachineSetUp As tblEDMMachineSetUpDataTable

    Public Sub New()
        DataSetName = "DatasetEDMMachineSetUp"
        m_tblEDMMachineSetUp = New tblEDMMachineSetUpDataTable()
        ' Adding the table to Tables is what lets the DataSet's own members, such as WriteXml,
        ' include it.
        Tables.Add(m_tblEDMMachineSetUp)
    End Sub

    Public ReadOnly Property tblEDMMachineSetUp As tblEDMMachineSetUpDataTable
        Get
            Return m_tblEDMMachineSetUp
        End Get
    End Property

    ''' <summary>
    ''' Every column is a String, so the setup values are held as text. A column left unset holds
    ''' DBNull, and reading it through the row's properties throws, because CType cannot turn DBNull
    ''' into a String.
    ''' </summary>
    Public Class tblEDMMachineSetUpDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("tblEDMMachineSetUp")
            ' The row properties read and write by these column names, so a renamed column needs
            ' its property changed too.
            Columns.Add("EDMSU_CupDiameter", GetType(String))
            Columns.Add("EDMSU_GuideDistance", GetType(String))
            Columns.Add("EDMSU_Height1", GetType(String))
            Columns.Add("EDMSU_Height2", GetType(String))
            Columns.Add("EDMSU_Height3", GetType(String))
            Columns.Add("EDMSU_NozzleDiameter", GetType(String))
            Columns.Add("EDMSU_DefaultFeedrate", GetType(String))
            Columns.Add("EDMSU_MaximumUVOffset", GetType(String))
            Columns.Add("EDMSU_RapidRatePM", GetType(String))
        End Sub

        ''' <summary>
        ''' The cast holds because NewRowFromBuilder below builds every row of this table as a
        ''' tblEDMMachineSetUpRow.
        ''' </summary>
        Public Shadows Function NewRow() As tblEDMMachineSetUpRow
            Return CType(MyBase.NewRow(), tblEDMMachineSetUpRow)
        End Function

        ''' <summary>
        ''' DataTable calls this for each row it makes, whether from NewRow or when loading data.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New tblEDMMachineSetUpRow(builder)
        End Function

        ''' <summary>
        ''' Tells DataTable which row class to use when it makes arrays of rows, such as the result
        ''' of Select.
        ''' </summary>
        Protected Overrides Function GetRowType() As Type
            Return GetType(tblEDMMachineSetUpRow)
        End Function
    End Class

    Public Class tblEDMMachineSetUpRow
        Inherits DataRow

        ''' <summary>
        ''' Friend, so rows come only from the table, which supplies the builder.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Each of these properties reads and writes its column by name, so the column must hold a
        ''' value before the getter is used.
        ''' </summary>
        Public Property EDMSU_CupDiameter As String
            Get
                Return CType(Me("EDMSU_CupDiameter"), String)
            End Get
            Set(ByVal value As String)
                Me("EDMSU_CupDiameter") = value
            End Set
        End Property

        Public Property EDMSU_GuideDistance As String
            Get
                Return CType(Me("EDMSU_GuideDistance"), String)
            End Get
            Set(ByVal value As String)
                Me("EDMSU_GuideDistance") = value
            End Set
        End Property

        Public Property EDMSU_Height1 As String
            Get
                Return CType(Me("EDMSU_Height1"), String)
            End Get
            Set(ByVal value As String)
                Me("EDMSU_Height1") = value
            End Set
        End Property

        Public Property EDMSU_Height2 As String
            Get
                Return CType(Me("EDMSU_Height2"), String)
            End Get
            Set(ByVal value As String)
                Me("EDMSU_Height2") = value
            End Set
        End Property

        Public Property EDMSU_Height3 As String
            Get
                Return CType(Me("EDMSU_Height3"), String)
            End Get
            Set(ByVal value As String)
                Me("EDMSU_Height3") = value
            End Set
        End Property

        Public Property EDMSU_NozzleDiameter As String
            Get
                Return CType(Me("EDMSU_NozzleDiameter"), String)
            End Get
            Set(ByVal value As String)
                Me("EDMSU_NozzleDiameter") = value
            End Set
        End Property

        Public Property EDMSU_DefaultFeedrate As String
            Get
                Return CType(Me("EDMSU_DefaultFeedrate"), String)
            End Get
            Set(ByVal value As String)
                Me("EDMSU_DefaultFeedrate") = value
            End Set
        End Property

        Public Property EDMSU_MaximumUVOffset As String
            Get
                Return CType(Me("EDMSU_MaximumUVOffset"), String)
            End Get
            Set(ByVal value As String)
                Me("EDMSU_MaximumUVOffset") = value
            End Set
        End Property

        ''' <summary>
        ''' This is the last of the nine columns. A new setup value needs both a column in the
        ''' table's constructor and a property here.
        ''' </summary>
        Public Property EDMSU_RapidRatePM As String
            Get
                Return CType(Me("EDMSU_RapidRatePM"), String)
            End Get
            Set(ByVal value As String)
                Me("EDMSU_RapidRatePM") = value
            End Set
        End Property
    End Class
End Class
