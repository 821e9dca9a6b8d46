''' <summary>
''' Typed data set of the lathe machine setup (one row), which the report templates name by column.
''' Its DataSetName is DataSetLatheMachineSetup.
''' </summary>
Partial Public Class DataSetLatheMachineSetup
    Inherits DataSet

    ''' <summary>
    ''' Created once in the constructor and ReadOnly, so tblLatheMachineSetUp always returns this
    ''' same table.
    ''' </summary>
    Private ReadOnly m_tblLatheMachineSetUp As tblLatheMachineSetUpDataTable

    ''' <summary>
    ''' The set holds exactly one table, so Tables(0) and Tables("tblLatheMachineSetUp") both return
    ''' it.
    ''' </summary>
    Public Sub New()
        DataSetName = "DataSetLatheMachineSetup"
        m_tblLatheMachineSetUp = New tblLatheMachineSetUpDataTable()
        Tables.Add(m_tblLatheMachineSetUp)
    End Sub

    Public ReadOnly Property tblLatheMachineSetUp As tblLatheMachineSetUpDataTable
        Get
            Return m_tblLatheMachineSetUp
        End Get
    End Property

    ''' <summary>
    ''' There are forty-five String columns in four runs: fourteen fixed setup fields, twenty
    ''' numbered custom settings, ten numbered custom strings and one comment. The whole setup
    ''' therefore reaches a report as text, and any number in it appears exactly as it was formatted
    ''' when stored.
    ''' </summary>
    Public Class tblLatheMachineSetUpDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("tblLatheMachineSetUp")
            ' The program number is text, so it keeps leading zeros as given and compares as text,
            ' where "10" sorts before "9".
            Columns.Add("LMSU_ProgramNumber", GetType(String))
            Columns.Add("LMSU_ProgramName", GetType(String))
            Columns.Add("LMSU_MachineName", GetType(String))
            ' Unit and coordinate mode are text too. They sit beside the numbers they describe but
            ' are not applied to them anywhere in this table.
            Columns.Add("LMSU_UnitForNCCode", GetType(String))
            Columns.Add("LMSU_CoordinateMode", GetType(String))
            ' The start position takes three text columns, X, Y and Z, rather than one point
            ' value, so each axis is read and written on its own.
            Columns.Add("LMSU_StartPositionX", GetType(String))
            Columns.Add("LMSU_StartPositionY", GetType(String))
            Columns.Add("LMSU_StartPositionZ", GetType(String))
            ' Stock type and the stock dimensions after it are all text, so a diameter or length
            ' used in arithmetic has to be parsed back from its string.
            Columns.Add("LMSU_StockType", GetType(String))
            Columns.Add("LMSU_BarDiameter", GetType(String))
            Columns.Add("LMSU_InsideDiameter", GetType(String))
            Columns.Add("LMSU_MaximumDiameter", GetType(String))
            Columns.Add("LMSU_TotalBarLength", GetType(String))
            Columns.Add("LMSU_PartStockLength", GetType(String))
            ' Custom settings run from 1 to 20 with no gaps. A name outside that range, such as
            ' LMSU_CustomSetting21, finds no column.
            Columns.Add("LMSU_CustomSetting1", GetType(String))
            Columns.Add("LMSU_CustomSetting2", GetType(String))
            Columns.Add("LMSU_CustomSetting3", GetType(String))
            Columns.Add("LMSU_CustomSetting4", GetType(String))
            Columns.Add("LMSU_CustomSetting5", GetType(String))
            Columns.Add("LMSU_CustomSetting6", GetType(String))
            Columns.Add("LMSU_CustomSetting7", GetType(String))
            Columns.Add("LMSU_CustomSetting8", GetType(String))
            Columns.Add("LMSU_CustomSetting9", GetType(String))
            Columns.Add("LMSU_CustomSetting10", GetType(String))
            Columns.Add("LMSU_CustomSetting11", GetType(String))
            Columns.Add("LMSU_CustomSetting12", GetType(String))
            Columns.Add("LMSU_CustomSetting13", GetType(String))
            Columns.Add("LMSU_CustomSetting14", GetType(String))
            Columns.Add("LMSU_CustomSetting15", GetType(String))
            Columns.Add("LMSU_CustomSetting16", GetType(String))
            Columns.Add("LMSU_CustomSetting17", GetType(String))
            Columns.Add("LMSU_CustomSetting18", GetType(String))
            Columns.Add("LMSU_CustomSetting19", GetType(String))
            Columns.Add("LMSU_CustomSetting20", GetType(String))
            ' Custom strings run from 1 to 10, a separate run from the twenty settings above.
            Columns.Add("LMSU_CustomString1", GetType(String))
            Columns.Add("LMSU_CustomString2", GetType(String))
            Columns.Add("LMSU_CustomString3", GetType(String))
            Columns.Add("LMSU_CustomString4", GetType(String))
            Columns.Add("LMSU_CustomString5", GetType(String))
            Columns.Add("LMSU_CustomString6", GetType(String))
            Columns.Add("LMSU_CustomString7", GetType(String))
            Columns.Add("LMSU_CustomString8", GetType(String))
            Columns.Add("LMSU_CustomString9", GetType(String))
            Columns.Add("LMSU_CustomString10", GetType(String))
            ' The comment is the last column, at position 44 counting from 0 in ItemArray.
            Columns.Add("LMSU_Comment", GetType(String))
        End Sub

        ''' <summary>
        ''' Shadows the base NewRow to return the typed row. The cast holds because
        ''' NewRowFromBuilder makes each row a tblLatheMachineSetUpRow, and the row stays detached
        ''' until it is added to Rows.
        ''' </summary>
        Public Shadows Function NewRow() As tblLatheMachineSetUpRow
            Return CType(MyBase.NewRow(), tblLatheMachineSetUpRow)
        End Function

        ''' <summary>
        ''' DataTable calls this for each row it makes, which is why rows taken from Rows can be
        ''' cast to the typed class.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New tblLatheMachineSetUpRow(builder)
        End Function

        ''' <summary>
        ''' Gives DataTable the row class for the typed arrays it builds.
        ''' </summary>
        Protected Overrides Function GetRowType() As Type
            Return GetType(tblLatheMachineSetUpRow)
        End Function
    End Class

    ''' <summary>
    ''' There is one property per column, in the same order as the constructor, and each reads and
    ''' writes its cell by the column's name.
    ''' </summary>
    Public Class tblLatheMachineSetUpRow
        Inherits DataRow

        ''' <summary>
        ''' Friend, so outside this assembly rows come only from the table's NewRow.
        ''' </summary>
        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' The column name is a string literal in both the getter and the setter. Renaming a column
        ''' means changing both here and in the constructor, or the property fails at run time when
        ''' it is used.
        ''' </summary>
        Public Property LMSU_ProgramNumber As String
            Get
                Return CType(Me("LMSU_ProgramNumber"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_ProgramNumber") = value
            End Set
        End Property

        Public Property LMSU_ProgramName As String
            Get
                Return CType(Me("LMSU_ProgramName"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_ProgramName") = value
            End Set
        End Property

        Public Property LMSU_MachineName As String
            Get
                Return CType(Me("LMSU_MachineName"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_MachineName") = value
            End Set
        End Property

        ''' <summary>
        ''' The getter's CType expects a String in the cell. Since every column is declared String,
        ''' a value written through these setters reads back unchanged.
        ''' </summary>
        Public Property LMSU_UnitForNCCode As String
            Get
                Return CType(Me("LMSU_UnitForNCCode"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_UnitForNCCode") = value
            End Set
        End Property

        Public Property LMSU_CoordinateMode As String
            Get
                Return CType(Me("LMSU_CoordinateMode"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CoordinateMode") = value
            End Set
        End Property

        ''' <summary>
        ''' X, Y and Z are independent cells, so setting one leaves the other two as they were.
        ''' </summary>
        Public Property LMSU_StartPositionX As String
            Get
                Return CType(Me("LMSU_StartPositionX"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_StartPositionX") = value
            End Set
        End Property

        Public Property LMSU_StartPositionY As String
            Get
                Return CType(Me("LMSU_StartPositionY"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_StartPositionY") = value
            End Set
        End Property

        Public Property LMSU_StartPositionZ As String
            Get
                Return CType(Me("LMSU_StartPositionZ"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_StartPositionZ") = value
            End Set
        End Property

        ''' <summary>
        ''' Stock type is free text; the table does not limit it to a set of values.
        ''' </summary>
        Public Property LMSU_StockType As String
            Get
                Return CType(Me("LMSU_StockType"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_StockType") = value
            End Set
        End Property

        ''' <summary>
        ''' Bar, inside and maximum diameters are three separate cells, and this class keeps no
        ''' relation between them.
        ''' </summary>
        Public Property LMSU_BarDiameter As String
            Get
                Return CType(Me("LMSU_BarDiameter"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_BarDiameter") = value
            End Set
        End Property

        Public Property LMSU_InsideDiameter As String
            Get
                Return CType(Me("LMSU_InsideDiameter"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_InsideDiameter") = value
            End Set
        End Property

        Public Property LMSU_MaximumDiameter As String
            Get
                Return CType(Me("LMSU_MaximumDiameter"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_MaximumDiameter") = value
            End Set
        End Property

        ''' <summary>
        ''' Total bar length and part stock length are separate cells with no relation kept between
        ''' them.
        ''' </summary>
        Public Property LMSU_TotalBarLength As String
            Get
                Return CType(Me("LMSU_TotalBarLength"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_TotalBarLength") = value
            End Set
        End Property

        Public Property LMSU_PartStockLength As String
            Get
                Return CType(Me("LMSU_PartStockLength"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_PartStockLength") = value
            End Set
        End Property

        ''' <summary>
        ''' This is the first of twenty custom settings; each of the twenty properties maps to the
        ''' column with the same number.
        ''' </summary>
        Public Property LMSU_CustomSetting1 As String
            Get
                Return CType(Me("LMSU_CustomSetting1"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomSetting1") = value
            End Set
        End Property

        Public Property LMSU_CustomSetting2 As String
            Get
                Return CType(Me("LMSU_CustomSetting2"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomSetting2") = value
            End Set
        End Property

        Public Property LMSU_CustomSetting3 As String
            Get
                Return CType(Me("LMSU_CustomSetting3"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomSetting3") = value
            End Set
        End Property

        Public Property LMSU_CustomSetting4 As String
            Get
                Return CType(Me("LMSU_CustomSetting4"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomSetting4") = value
            End Set
        End Property

        Public Property LMSU_CustomSetting5 As String
            Get
                Return CType(Me("LMSU_CustomSetting5"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomSetting5") = value
            End Set
        End Property

        ''' <summary>
        ''' The custom setting properties differ only in the number in the column name. A copied
        ''' property with its number left unchanged would read and write another setting without any
        ''' error.
        ''' </summary>
        Public Property LMSU_CustomSetting6 As String
            Get
                Return CType(Me("LMSU_CustomSetting6"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomSetting6") = value
            End Set
        End Property

        Public Property LMSU_CustomSetting7 As String
            Get
                Return CType(Me("LMSU_CustomSetting7"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomSetting7") = value
            End Set
        End Property

        Public Property LMSU_CustomSetting8 As String
            Get
                Return CType(Me("LMSU_CustomSetting8"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomSetting8") = value
            End Set
        End Property

        Public Property LMSU_CustomSetting9 As String
            Get
                Return CType(Me("LMSU_CustomSetting9"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomSetting9") = value
            End Set
        End Property

        Public Property LMSU_CustomSetting10 As String
            Get
                Return CType(Me("LMSU_CustomSetting10"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomSetting10") = value
            End Set
        End Property

        ''' <summary>
        ''' Custom settings 11 to 20 are shaped exactly like 1 to 10, and nothing sets the higher
        ''' numbers apart.
        ''' </summary>
        Public Property LMSU_CustomSetting11 As String
            Get
                Return CType(Me("LMSU_CustomSetting11"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomSetting11") = value
            End Set
        End Property

        Public Property LMSU_CustomSetting12 As String
            Get
                Return CType(Me("LMSU_CustomSetting12"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomSetting12") = value
            End Set
        End Property

        Public Property LMSU_CustomSetting13 As String
            Get
                Return CType(Me("LMSU_CustomSetting13"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomSetting13") = value
            End Set
        End Property

        Public Property LMSU_CustomSetting14 As String
            Get
                Return CType(Me("LMSU_CustomSetting14"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomSetting14") = value
            End Set
        End Property

        Public Property LMSU_CustomSetting15 As String
            Get
                Return CType(Me("LMSU_CustomSetting15"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomSetting15") = value
            End Set
        End Property

        Public Property LMSU_CustomSetting16 As String
            Get
                Return CType(Me("LMSU_CustomSetting16"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomSetting16") = value
            End Set
        End Property

        Public Property LMSU_CustomSetting17 As String
            Get
                Return CType(Me("LMSU_CustomSetting17"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomSetting17") = value
            End Set
        End Property

        Public Property LMSU_CustomSetting18 As String
            Get
                Return CType(Me("LMSU_CustomSetting18"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomSetting18") = value
            End Set
        End Property

        Public Property LMSU_CustomSetting19 As String
            Get
                Return CType(Me("LMSU_CustomSetting19"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomSetting19") = value
            End Set
        End Property

        ''' <summary>
        ''' Setting 20 is the last. Adding a 21st needs both a new Add call in the constructor and a
        ''' new property here.
        ''' </summary>
        Public Property LMSU_CustomSetting20 As String
            Get
                Return CType(Me("LMSU_CustomSetting20"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomSetting20") = value
            End Set
        End Property

        ''' <summary>
        ''' This is the first of the ten custom strings, a run kept apart from the custom settings
        ''' although both hold text.
        ''' </summary>
        Public Property LMSU_CustomString1 As String
            Get
                Return CType(Me("LMSU_CustomString1"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomString1") = value
            End Set
        End Property

        Public Property LMSU_CustomString2 As String
            Get
                Return CType(Me("LMSU_CustomString2"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomString2") = value
            End Set
        End Property

        ''' <summary>
        ''' Setters write through the DataRow indexer, so the usual DataRow rules apply: a row keeps
        ''' both original and current values until its changes are accepted.
        ''' </summary>
        Public Property LMSU_CustomString3 As String
            Get
                Return CType(Me("LMSU_CustomString3"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomString3") = value
            End Set
        End Property

        Public Property LMSU_CustomString4 As String
            Get
                Return CType(Me("LMSU_CustomString4"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomString4") = value
            End Set
        End Property

        Public Property LMSU_CustomString5 As String
            Get
                Return CType(Me("LMSU_CustomString5"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomString5") = value
            End Set
        End Property

        ''' <summary>
        ''' Like every property here, writing only changes the cell. The value reaches a report only
        ''' once the row has been added to the table.
        ''' </summary>
        Public Property LMSU_CustomString6 As String
            Get
                Return CType(Me("LMSU_CustomString6"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomString6") = value
            End Set
        End Property

        Public Property LMSU_CustomString7 As String
            Get
                Return CType(Me("LMSU_CustomString7"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomString7") = value
            End Set
        End Property

        ''' <summary>
        ''' Each setter writes straight to the cell, and the table raises its column-change events
        ''' as it does for any DataRow.
        ''' </summary>
        Public Property LMSU_CustomString8 As String
            Get
                Return CType(Me("LMSU_CustomString8"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomString8") = value
            End Set
        End Property

        Public Property LMSU_CustomString9 As String
            Get
                Return CType(Me("LMSU_CustomString9"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomString9") = value
            End Set
        End Property

        ''' <summary>
        ''' Custom string 10 is the last of its run; there is no LMSU_CustomString11 column.
        ''' </summary>
        Public Property LMSU_CustomString10 As String
            Get
                Return CType(Me("LMSU_CustomString10"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_CustomString10") = value
            End Set
        End Property

        ''' <summary>
        ''' The comment property closes the row, matching the last column added in the constructor.
        ''' </summary>
        Public Property LMSU_Comment As String
            Get
                Return CType(Me("LMSU_Comment"), String)
            End Get
            Set(ByVal value As String)
                Me("LMSU_Comment") = value
            End Set
        End Property
    End Class
End Class
