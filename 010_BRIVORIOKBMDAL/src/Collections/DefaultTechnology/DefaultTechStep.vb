Imports System.Data.SqlClient
Imports ValvaFen

Namespace Collections.DefaultTechnology
''' <summary>
''' Class DefaultTechStep.
''' Inherits from the <see cref="ESPRIT.KBMDAL.Collections.DataObjectBase"></see> class.
''' Represents a default technology step.
''' </summary>
Public Class DefaultTechStep
    Inherits DataObjectBase

#Region "Private Declarations"
    ''' <summary>
    ''' New technologies are built in inches unless SetNewTechnologyDefaultUnit is called before the
    ''' technology is first loaded.
    ''' </summary>
    Private m_DefaultUnitForNewTechnology As Database.DataBaseConstants.espUnit = Database.DataBaseConstants.espUnit.espInch
    Private m_Technology As ValvaFen.Technology
    Private m_TechCategories As Technologyutilities.TechnologyCategories
    Private m_Cuttingcycle As Integer
    Private m_Id As Guid
    ''' <summary>
    ''' -1 means the category has not been resolved yet; the Category getter fills and caches it.
    ''' </summary>
    Private m_Category As Integer = -1
    Private m_DefaultTechId As Guid
    Private m_Name As String
    Private m_Image As Image
#End Region
    ''' <summary>
    ''' Steps cannot be added from a binding list; this always throws.
    ''' </summary>
    Friend Sub New(ByVal BindingListAddNew As Boolean)
        Throw New Exception(Strings("String3"))
    End Sub

    ''' <summary>
    ''' Technology Constructor
    ''' </summary>
    ''' <param name="Name">The name of the technology</param>
    ''' <param name="DefaultTechGroup">The name of the default technology group which contains that technology.</param>
    ''' <param name="int_espTechnologyType">The Valvafen type constant for the <see cref="ESPRIT.KBMDAL.Collections.DefaultTechnology.DefaultTechStep"></see>.</param>
    Public Sub New(ByVal Name As String, ByVal DefaultTechGroup As Guid, ByVal int_espTechnologyType As Integer)
        Me.New(Guid.NewGuid, Name, DefaultTechGroup, int_espTechnologyType)
    End Sub

    ''' <summary>
    ''' The technology type is kept as the cutting cycle; Category and GetTechImage are derived from
    ''' it.
    ''' </summary>
    Sub New(ByVal Id As Guid, ByVal Name As String, ByVal DefaultTechGroup As Guid, ByVal int_espTechnologyType As Integer)
        With Me
            m_Cuttingcycle = int_espTechnologyType
            m_Id = id
            m_Name = Name
            m_DefaultTechId = DefaultTechGroup
        End With
        State = ObjectState.Added
    End Sub

    ''' <summary>
    ''' Assigns a default unit to new technologies (metric or Inch)
    ''' </summary>
    Public Sub SetNewTechnologyDefaultUnit(ByVal Unit As Database.DataBaseConstants.espUnit)
        ' Only used when FillFromTable builds the technology; a technology that is already loaded
        ' keeps its unit.
        m_DefaultUnitForNewTechnology = Unit
    End Sub

    ''' <summary>
    ''' The Esprit cutting cycle constant for the <see cref="ESPRIT.KBMDAL.Collections.DefaultTechnology.DefaultTechStep"></see>.
    ''' This constant corresponds to the type of machining operation (<see href="EspritConstants.espTechnologyType"></see>).
    ''' </summary>
    ''' <remarks>
    ''' Broken into categories by <see cref="ESPRIT.KBMDAL.Technologyutilities.TechnologyUtilities.GetCategoryByTechnologyType"></see>.
    ''' </remarks>
    Public Property espCuttingCycle() As Integer
        Get
            Return m_Cuttingcycle
        End Get
        Set(ByVal Value As Integer)
            If m_Cuttingcycle <> Value Then
                m_Cuttingcycle = Value
                SetModifiedState()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The technology ID is defined by a <see href="msdn.microsoft.com/en-us/library/system.guid.aspx">GUID</see>.
    ''' </summary>
    Public Property Id() As System.Guid
        Get
            Return m_Id
        End Get
        Set(ByVal Value As System.Guid)
            If m_Id <> Value Then
                m_Id = Value
                SetModifiedState()
            End If
        End Set
    End Property

    Public ReadOnly Property Category() As Integer
        Get
            'If the category has already been set then return this.
            'else find the category from the cutting cycle.
            If m_Category <> -1 Then
                Return m_Category
            Else
                Dim tcat As TechnologyUtilities.TechnologyCategory
                Dim tc As TechnologyUtilities.TechnologyCategories = CType(Me.Parent, DefaultTechSteps).TechCategories
                tcat = Nothing
                Try
                    tcat = tc.GetCategoryByTechnologyType(espCuttingCycle)
                Catch ex As Exception
                End Try
                If Not tcat Is Nothing Then
                    m_Category = tcat.CategoryID
                End If
                Return m_Category
            End If
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the library(default technology group) identifier.
    ''' </summary>
    ''' <value>The ID of the library</value>
    ''' <returns>The ID of the library</returns>
    ''' <remarks>The technology id is defined by a GUID</remarks>
    Public Property DefaultTechId() As System.Guid
        Get
            Return m_DefaultTechId
        End Get
        Set(ByVal Value As System.Guid)
            If m_DefaultTechId <> Value Then
                m_DefaultTechId = Value
                SetModifiedState()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the name of the technologystep. Each default technologystep is assigned a corresponding Valvafen with an equivalent name.
    ''' </summary>
    ''' <value>The name of the technologystep</value>
    ''' <returns>The name of the technologystep</returns>
    ''' <remarks>Each default technologystep is assigned a corresponding Valvafen with an equivalent name.</remarks>
    <ComponentModel.Category("General")>
    <ComponentModel.Browsable(True)>
    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            If m_Name <> Value Then
                m_Name = Value
                SetModifiedState()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets a preview of the valvafen image
    ''' </summary>
    ''' <value>An image of the valvafen icon</value>
    ''' <returns>An image of the valvafen icon</returns>
    Function GetTechImage() As System.Drawing.Image
        ' Builds a 16-pixel icon from the cutting cycle; any failure returns Nothing instead of
        ' throwing.
        Dim ut As New ValvaFen.TechnologyUtility
        Dim ipict As stdole.IPictureDisp = Nothing
        Dim img As Image = Nothing
        Try
            ipict = Nothing
            ipict = ut.Icon(CType(Me.espCuttingCycle, EspritConstants.espTechnologyType), False, 16)
        Catch ex As Exception
        End Try
        If Not ipict Is Nothing Then
            Try
                img = Nothing
                img = IxriRia.Imaging.IpictureIcontoImage(ipict)
            Catch ex As Exception
            End Try
        End If
        ut = Nothing
        Return img
    End Function

    ''' <summary>
    ''' Table must be a DataTable that has all six underscore-prefixed columns, because a missing
    ''' column gives index -1 and the row read throws.
    ''' </summary>
    Private Sub FillFromTable(ByVal Table As Object)
        Dim TechProc As New TechnologyUtilities.TechnologyProcessor

        Dim ParamTable As DataTable
        ParamTable = CType(Table, DataTable)

        Dim ClCodeCol, ValueCol, HiddenCol, LockedCol, ExpressionCol, CaptionCol As Integer
        ClCodeCol = ParamTable.Columns.IndexOf("_CLFileCode")
        ValueCol = ParamTable.Columns.IndexOf("_Value")
        HiddenCol = ParamTable.Columns.IndexOf("_Hidden")
        LockedCol = ParamTable.Columns.IndexOf("_Locked")
        ExpressionCol = ParamTable.Columns.IndexOf("_Expression")
        CaptionCol = ParamTable.Columns.IndexOf("_Caption")

        Dim TechUtility As New ValvaFen.TechnologyUtility

        ' A fresh technology replaces any earlier one, so parameters without a database row keep
        ' the technology's own defaults.
        m_Technology = CType(TechUtility.CreateTechnology(CType(Me.espCuttingCycle, EspritConstants.espTechnologyType), m_DefaultUnitForNewTechnology), ValvaFen.Technology)

        'Change all the parameter sources to sysdef.
        For Each param As ValvaFen.Parameter In m_Technology
            If param.InternalLocked = False Then
                Select Case param.ClCode
                    Case 3210, 3211, 3214 'Don't change the cutting direction sources.
                        Continue For
                End Select
                param.Source = EspritConstants.espTechItemSourceType.espTechSourceSysdef
            End If
        Next param

        For Each row As DataRow In ParamTable.Rows
            Dim ParamCLCode As String
            ParamCLCode = CStr(row.Item(ClCodeCol))
            ' CL codes the technology does not have are skipped. The code text must convert to an
            ' Integer.
            If m_Technology.HasClCode(CInt(ParamCLCode)) Then
                If m_Technology.Item(ParamCLCode).InternalLocked = False Then
                    'Don't change the cutting direction sources.
                    Select Case CInt(ParamCLCode)
                        Case 3210, 3211, 3214
                            Continue For
                    End Select
                    Dim param As ValvaFen.Parameter = m_Technology.Item(ParamCLCode)
                    m_Technology.Item(ParamCLCode).Source = EspritConstants.espTechItemSourceType.espTechSourceSysdef
                    m_Technology.Item(ParamCLCode).Hidden = CBool(row.Item(HiddenCol))
                    m_Technology.Item(ParamCLCode).Locked = CBool(row.Item(LockedCol))
                    m_Technology.Item(ParamCLCode).Expression = CStr(row.Item(ExpressionCol))
                    m_Technology.Item(ParamCLCode).Caption = CStr(row.Item(CaptionCol))
                    m_technology.Item(ParamCLCode).FromFile = True
                    ' A value the technology rejects is skipped; hidden, locked, expression and
                    ' caption from the row are still applied.
                    Try
                        m_technology.Item(ParamCLCode).Value = CStr(row.Item(ValueCol))
                    Catch ex As Exception

                    End Try
                    param = Nothing
                End If
            End If
        Next
        m_Technology.UpdateVersion()
        Try
            ' An empty caption falls back to the technology name.
            If m_Technology.Caption = "" Then
                Try
                    m_Technology.Caption = m_Technology.Name
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try

        m_Technology.UpdateVersion()
        ' Final pass: any parameter still left with a user source after loading is set back to
        ' system default, except the cutting direction codes.
        For Each param As ValvaFen.Parameter In m_Technology
            Select Case param.ClCode
                Case 3210, 3211, 3214
                Case Else
                    If param.Source = EspritConstants.espTechItemSourceType.espTechSourceUser Then
                        param.Source = EspritConstants.espTechItemSourceType.espTechSourceSysdef
                    End If
            End Select
        Next
        ' The table is disposed here, so the caller cannot reuse it after GetTechnology.
        ParamTable.Dispose()
        TechProc.Dispose()
        TechProc = Nothing
    End Sub

    ''' <summary>
    ''' Finds the row in the Technology parameters-table containing
    ''' parameters information which matches the cl-code we are searching
    ''' for.
    ''' </summary>
    ''' <param name="ParamTable">The parameters-table to look in</param>
    ''' <param name="CLCode">The clcode to search for in the CLCodeColumn</param>
    ''' <returns>The datarow of a match or nothing</returns>
    Private Function FindParamRow(ByVal ParamTable As DataTable, ByVal CLCode As Integer) As DataRow
        ' Static, so the column index is found once and then shared by every call and every
        ' instance; all tables passed in must have the same column layout.
        Static ClColumn As Integer = -1

        If ClColumn = -1 Then
            ClColumn = ParamTable.Columns.IndexOf("_ClFileCode")
        End If
        For Each row As DataRow In ParamTable.Rows
            ' Equals with an Integer only matches when the column holds Int32 values.
            If row(ClColumn).Equals(CLCode) Then
                Return row
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Gets the associated Valvafen.
    ''' </summary>
    ''' <returns>The technology</returns>
    Function GetTechnology() As Object
        'Load from database
        If Not m_Technology Is Nothing Then
            Return m_Technology
        End If

        Dim Table As Object

        Dim ParamPrmList(0) As SqlClient.SqlParameter
        ParamPrmList(0) = New SqlClient.SqlParameter("@DefaultTechStepId", Id)

        Table = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.DefaultTechStepParameter.GetStepById, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, ParamPrmList)
        ' The query result is passed on as-is; FillFromTable casts it to a DataTable.
        FillFromTable(Table)

        Return m_Technology
    End Function

    ''' <summary>
    ''' Sets the underlying technology.
    ''' </summary>
    ''' <param name="ValvaFen">An valvafen to associate with the DefaultTechStep</param>
    Sub SetTechnology(ByVal ValvaFen As Object)
        Try
            m_Technology = CType(ValvaFen, ValvaFen.Technology)
            ' CL code 613 holds the step name, so the step's Name follows the technology's name.
            If m_Technology.HasClCode(613) Then
                Name = CStr(m_Technology.Item("613").Value)
            End If
            ' Marked modified even when the name does not change. Any failure, including a failed
            ' cast, is ignored.
            SetModifiedState()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Save the technology
    ''' If the technology object (local) has stored information save it in the database
    ''' else set the modified state of the object and let the persistance save the object.
    ''' </summary>
    Friend Sub SaveTechnology()
        ' Nothing is saved for a step whose technology was never loaded or set.
        If m_Technology Is Nothing Then Exit Sub

        'Save tech to db.
        Dim SqlParams(6) As SqlClient.SqlParameter
        Dim ParamStructs() As ValvaFen.ParamStruct = Nothing
        Try
            ParamStructs = CType(m_Technology.GetParameters(), ValvaFen.ParamStruct())
        Catch ex As Exception
        End Try

        ' Each parameter needs one existence query and then one insert or update, so a save makes
        ' two database round trips per parameter.
        For toolparam As Integer = 0 To ParamStructs.Length - 1
            Select Case ParamStructs(toolparam).ClCode
                Case 3210, 3211, 3214
                    'Don't save dynamic cut data
                    Continue For
            End Select

            'Make cl-code
            SqlParams(0) = New SqlClient.SqlParameter("@DefaultTechStepId", Id)
            SqlParams(1) = New SqlClient.SqlParameter("@CLFileCode", ParamStructs(toolparam).ClCode)


            'Value
            Try
                ' Codes 613 and 7 are stored exactly as they are. All other values have their
                ' commas replaced by periods, so "12,5" is saved as "12.5".
                If ParamStructs(toolparam).ClCode = 613 OrElse ParamStructs(toolparam).ClCode = 7 Then
                    SqlParams(2) = New SqlClient.SqlParameter("@Value", CStr(ParamStructs(toolparam).Value))
                Else
                    SqlParams(2) = New SqlClient.SqlParameter("@Value", Replace(CStr(ParamStructs(toolparam).Value), ",", "."))
                End If
            Catch ex As Exception
                ' If the value cannot be turned into a string, the raw object is passed to the
                ' database.
                SqlParams(2) = New SqlClient.SqlParameter("@Value", ParamStructs(toolparam).Value)
            End Try

            'Hidden
            SqlParams(3) = New SqlClient.SqlParameter("@Hidden", ParamStructs(toolparam).Hidden)
            'Locked
            SqlParams(4) = New SqlClient.SqlParameter("@Locked", ParamStructs(toolparam).Locked)
            'Expression
            SqlParams(5) = New SqlClient.SqlParameter("@Expression", ParamStructs(toolparam).Expression)
            'Caption
            SqlParams(6) = New SqlClient.SqlParameter("@Caption", ParamStructs(toolparam).Caption)

            ' The insert or update is chosen per parameter. Database errors are passed on to the
            ' caller, so a failed write is reported.
            If Not ParamExistsInDB(ParamStructs(toolparam).ClCode) Then
                Try
                    Database.DataBaseUtilities.ExecuteSql(SQLProcedures.DefaultTechStepParameter.Add, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, SqlParams)
                Catch ex As Exception
                    Throw
                End Try
            Else
                Try
                    Database.DataBaseUtilities.ExecuteSql(SQLProcedures.DefaultTechStepParameter.Update, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, SqlParams)
                Catch ex As Exception
                    Throw
                End Try
            End If
        Next toolparam
    End Sub

    Private Function ParamExistsInDB(ByVal ClCode As Integer) As Boolean
        Dim SqlParams(1) As SqlClient.SqlParameter

        SqlParams(0) = New SqlClient.SqlParameter("@DefaultTechStepId", Id)
        SqlParams(1) = New SqlClient.SqlParameter("@CLFileCode", ClCode)
        Dim ParamRow As Object = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.DefaultTechStepParameter.GetById, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, SqlParams)

        ' A missing result is treated as no row, which leads to an insert.
        If ParamRow Is Nothing Then Return False
        Return CType(ParamRow, DataTable).Rows.Count > 0
    End Function

    ''' <summary>
    ''' Shows the default tech-step in plain text
    ''' </summary>
    ''' <returns>returns the name of the tech-step</returns>
    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class
End Namespace
