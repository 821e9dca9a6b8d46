''' <summary>
''' The technology and parameter tables (a technology row and its parameters, linked by Tech_ID =
''' Param_ID) that the tools and the operations data sets both hold.
''' </summary>
Public MustInherit Class TechnologyDataSet
    Inherits DataSet

    ''' <summary>
    ''' Reports reads Tech_ID to name a detailed tool page (a Tech_ID of 7 gives Tool-7.htm). It
    ''' casts Tech_TechnologyType to espTechnologyType to choose the turning or milling tool
    ''' section.
    ''' </summary>
    Public Class tblTechnologyDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("tblTechnology")
            ' Param_ID of each parameter row holds the Tech_ID of its technology row, which is how
            ' the two tables are joined by value.
            Columns.Add("Tech_ID", GetType(Integer))
            Columns.Add("Tech_Caption", GetType(String))
            Columns.Add("Tech_Name", GetType(String))
            Columns.Add("Tech_PostCode", GetType(String))
            ' In Reports, a type whose espTechnologyType name starts with espToolLathe gets the
            ' template's turning tool body; any other type gets the milling tool body.
            Columns.Add("Tech_TechnologyType", GetType(Integer))
        End Sub

        ''' <summary>
        ''' The cast holds because NewRowFromBuilder below builds every row of this table as a
        ''' tblTechnologyRow.
        ''' </summary>
        Public Shadows Function NewRow() As tblTechnologyRow
            Return CType(MyBase.NewRow(), tblTechnologyRow)
        End Function

        ''' <summary>
        ''' DataTable calls this for each row it makes.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New tblTechnologyRow(builder)
        End Function

        ''' <summary>
        ''' Lets DataTable make typed row arrays, such as the ones Select returns.
        ''' </summary>
        Protected Overrides Function GetRowType() As Type
            Return GetType(tblTechnologyRow)
        End Function
    End Class

    ''' <summary>
    ''' Each property reads or writes its column by name with CType, so a column still holding
    ''' DBNull throws when read; set it first.
    ''' </summary>
    Public Class tblTechnologyRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' This value also appears in a tool page's file name, and parameter rows point to it.
        ''' </summary>
        Public Property Tech_ID As Integer
            Get
                Return CType(Me("Tech_ID"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Tech_ID") = value
            End Set
        End Property

        Public Property Tech_Caption As String
            Get
                Return CType(Me("Tech_Caption"), String)
            End Get
            Set(ByVal value As String)
                Me("Tech_Caption") = value
            End Set
        End Property

        Public Property Tech_Name As String
            Get
                Return CType(Me("Tech_Name"), String)
            End Get
            Set(ByVal value As String)
                Me("Tech_Name") = value
            End Set
        End Property

        Public Property Tech_PostCode As String
            Get
                Return CType(Me("Tech_PostCode"), String)
            End Get
            Set(ByVal value As String)
                Me("Tech_PostCode") = value
            End Set
        End Property

        Public Property Tech_TechnologyType As Integer
            Get
                Return CType(Me("Tech_TechnologyType"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Tech_TechnologyType") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The parameter table holds the rows of a technology's parameters, all sharing that
    ''' technology's Param_ID.
    ''' </summary>
    Public Class tblParameterDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("tblParameter")
            Columns.Add("Param_ID", GetType(Integer))
            Columns.Add("Param_Caption", GetType(String))
            Columns.Add("Param_ClCode", GetType(Integer))
            Columns.Add("Param_Hidden", GetType(Boolean))
            Columns.Add("Param_Name", GetType(String))
            ' Param_Value is a String column, so numeric values are held as text.
            Columns.Add("Param_Value", GetType(String))
        End Sub

        ''' <summary>
        ''' As with the technology table, the cast relies on NewRowFromBuilder below.
        ''' </summary>
        Public Shadows Function NewRow() As tblParameterRow
            Return CType(MyBase.NewRow(), tblParameterRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New tblParameterRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(tblParameterRow)
        End Function
    End Class

    ''' <summary>
    ''' Typed row of the parameter table; as with technology rows, reading a column that holds
    ''' DBNull throws.
    ''' </summary>
    Public Class tblParameterRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Compare this with Tech_ID to find the technology the parameter belongs to.
        ''' </summary>
        Public Property Param_ID As Integer
            Get
                Return CType(Me("Param_ID"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Param_ID") = value
            End Set
        End Property

        Public Property Param_Caption As String
            Get
                Return CType(Me("Param_Caption"), String)
            End Get
            Set(ByVal value As String)
                Me("Param_Caption") = value
            End Set
        End Property

        Public Property Param_ClCode As Integer
            Get
                Return CType(Me("Param_ClCode"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Param_ClCode") = value
            End Set
        End Property

        ''' <summary>
        ''' A Boolean column read through CType. A row built with NewRow and never given a value
        ''' here holds DBNull, which this getter cannot convert.
        ''' </summary>
        Public Property Param_Hidden As Boolean
            Get
                Return CType(Me("Param_Hidden"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Param_Hidden") = value
            End Set
        End Property

        Public Property Param_Name As String
            Get
                Return CType(Me("Param_Name"), String)
            End Get
            Set(ByVal value As String)
                Me("Param_Name") = value
            End Set
        End Property

        Public Property Param_Value As String
            Get
                Return CType(Me("Param_Value"), String)
            End Get
            Set(ByVal value As String)
                Me("Param_Value") = value
            End Set
        End Property
    End Class
End Class
