''' <summary>
''' Typed DataSet of an exported settings file: one table, tblRegEntries, with one row per
''' registry value (Key, ValueName, Value as text, Type REG_SZ/REG_DWORD/REG_QWORD/REG_MULTI_SZ/
''' REG_BINARY) and one BINARY_FILE row for the toolbar file. eRegistry.Save writes it with its
''' schema, Open reads it.
''' </summary>
Public Class dsRegEntries
    Inherits DataSet

    Private m_tblRegEntries As tblRegEntriesDataTable

    Public Sub New()
        DataSetName = "dsRegEntries"
        m_tblRegEntries = New tblRegEntriesDataTable()
        Tables.Add(m_tblRegEntries)
    End Sub

    Public ReadOnly Property tblRegEntries() As tblRegEntriesDataTable
        Get
            Return m_tblRegEntries
        End Get
    End Property

    Public Class tblRegEntriesDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("tblRegEntries")
            For Each name As String In New String() {"Key", "ValueName", "Value", "Type"}
                Columns.Add(name, GetType(String))
            Next
        End Sub

        Public Function NewtblRegEntriesRow() As tblRegEntriesRow
            Return CType(NewRow(), tblRegEntriesRow)
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New tblRegEntriesDataTable()
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New tblRegEntriesRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(tblRegEntriesRow)
        End Function
    End Class

    ''' <summary>
    ''' Reading a column that holds no value throws, as in a generated typed DataSet.
    ''' </summary>
    Public Class tblRegEntriesRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property Key() As String
            Get
                Return CStr(Me("Key"))
            End Get
            Set(ByVal value As String)
                Me("Key") = value
            End Set
        End Property

        Public Property ValueName() As String
            Get
                Return CStr(Me("ValueName"))
            End Get
            Set(ByVal value As String)
                Me("ValueName") = value
            End Set
        End Property

        Public Property Value() As String
            Get
                Return CStr(Me("Value"))
            End Get
            Set(ByVal value As String)
                Me("Value") = value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return CStr(Me("Type"))
            End Get
            Set(ByVal value As String)
                Me("Type") = value
            End Set
        End Property
    End Class
End Class
