''' <summary>
''' The points read from a point file: table tblPoints, one row a line of the file (ID, the line's
''' number; X, Y and Z as text, Y and Z empty where the line has none).
''' </summary>
<Serializable()> _
Public Class DSPoints
    Inherits DataSet

    ''' <summary>
    ''' The only table in the set; the constructor adds it to Tables, so this property and
    ''' Tables("tblPoints") refer to the same object.
    ''' </summary>
    Private ReadOnly m_tblPoints As tblPointsDataTable

    Public Sub New()
        MyBase.New("DSPoints")
        m_tblPoints = New tblPointsDataTable()
        Tables.Add(m_tblPoints)
    End Sub

    Public ReadOnly Property tblPoints() As tblPointsDataTable
        Get
            Return m_tblPoints
        End Get
    End Property

    <Serializable()> _
    Public Class tblPointsDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("tblPoints")
            ' ID holds the line number as an Integer, while X, Y and Z are kept as the file's
            ' text, so any numeric conversion is up to the code that reads the rows.
            Columns.Add("ID", GetType(Integer))
            Columns.Add("X", GetType(String))
            Columns.Add("Y", GetType(String))
            Columns.Add("Z", GetType(String))
        End Sub

        Public Function NewtblPointsRow() As tblPointsRow
            Return CType(NewRow(), tblPointsRow)
        End Function

        ''' <summary>
        ''' Overriding NewRowFromBuilder makes NewRow build tblPointsRow objects, which is why the
        ''' cast in NewtblPointsRow holds; GetRowType reports the same type.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New tblPointsRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(tblPointsRow)
        End Function
    End Class

    Public Class tblPointsRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property ID() As Integer
            Get
                Return CInt(Me("ID"))
            End Get
            Set(ByVal value As Integer)
                Me("ID") = value
            End Set
        End Property

        Public Property X() As String
            Get
                ' A column that was never assigned holds DBNull, which CStr cannot convert, so Y
                ' and Z must be set (to an empty string when absent) before they are read.
                Return CStr(Me("X"))
            End Get
            Set(ByVal value As String)
                Me("X") = value
            End Set
        End Property

        Public Property Y() As String
            Get
                Return CStr(Me("Y"))
            End Get
            Set(ByVal value As String)
                Me("Y") = value
            End Set
        End Property

        Public Property Z() As String
            Get
                Return CStr(Me("Z"))
            End Get
            Set(ByVal value As String)
                Me("Z") = value
            End Set
        End Property
    End Class

End Class
