' Represents one process step whose machining parameters are stored in a database table, one row
' per CL file code for the step's Id. GetTechnology loads those rows on first use through
' FillFromTable, builds a ValvaFen Technology from them and caches it in m_Technology.
' SetTechnology replaces the cached object, and SaveTechnology writes it back row by row, calling
' ParamExistsInDB to delete any old row first. Load and save both skip the process condition codes
' 3210, 3211 and 3214. The two classes at the end give the property grid a sort order and a
' localized descriptor.
Imports BRIVORIO.KBMDAL.IxriRia
Imports System.Data.SqlClient
Imports ValvaFen

Namespace Collections.PartsFeaturesProcesses

''' <summary>
''' A process step that stores cutting-tool technology parameters in the database. It loads them
''' lazily into an ValvaFen object. Its properties show in a property grid, localized and
''' sorted by the providers below.
''' </summary>
<System.ComponentModel.TypeDescriptionProvider(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessStepTypeDescriptionProvider))> _
    <System.ComponentModel.TypeConverter(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessStepPropertySorter))> _
Public Class ProcessStep
    Inherits Collections.DataObjectBase

    ''' <summary>
    ''' Unit passed to CreateTechnology when FillFromTable builds a technology; it stays inch unless
    ''' SetNewTechnologyDefaultUnit runs before the first load.
    ''' </summary>
    Private m_DefaultUnitForNewTechnology As Database.DataBaseConstants.espUnit = Database.DataBaseConstants.espUnit.espInch
    ''' <summary>
    ''' Cached technology. It is Nothing until GetTechnology or SetTechnology fills it, and
    ''' SaveTechnology does nothing while it is Nothing.
    ''' </summary>
    Private m_Technology As Technology
    ''' <summary>
    ''' Technology type number, cast to espTechnologyType for CreateTechnology and for the icon
    ''' lookup.
    ''' </summary>
    Private m_Cuttingcycle As Integer
    Private m_Id As Guid
    Private m_Priority As Integer
    Private m_ProcessId As Guid
    Private m_Name As String
    Private m_Image As Image


    ''' <summary>
    ''' Every call throws with the localized String3 text, so a step can only be made through the
    ''' public constructor.
    ''' </summary>
    Friend Sub New(ByVal BindingListAddNew As Boolean)

        'prevent normal Sub New instanciation
        Throw New Exception(Globals.Strings("String3"))

    End Sub
    ''' <summary>
    ''' Creates a step in the Added state. With an empty Name it loads the technology at once to
    ''' take its name. That load needs m_Cuttingcycle and m_Id set first, because FillFromTable
    ''' builds the technology from the type and the query filters by Id.
    ''' </summary>
    Public Sub New(ByVal Id As Guid, ByVal Name As String, ByVal ProcessId As Guid, ByVal Priority As Integer, ByVal int_espTechnologyType As Integer)

        Me.m_Cuttingcycle = int_espTechnologyType
        Me.m_Id = Id

        Me.m_Name = Name
        ' Any failure of that load is swallowed and the name stays empty. A successful load leaves
        ' m_Technology cached.
        Try
            If Me.m_Name = "" Then
                Me.m_Name = CType(Me.GetTechnology(), Technology).Name
            End If
        Catch ex As Exception

        End Try

        Me.m_Priority = Priority
        Me.m_ProcessId = ProcessId

        ' Fields above are assigned directly rather than through the setters, so this is the only
        ' state change the constructor makes.
        Me.State = ObjectState.Added

    End Sub

    ''' <summary>
    ''' Affects only a technology that FillFromTable builds later; one already cached keeps its
    ''' unit.
    ''' </summary>
    Public Sub SetNewTechnologyDefaultUnit(ByVal Unit As Database.DataBaseConstants.espUnit)
        Me.m_DefaultUnitForNewTechnology = Unit
    End Sub

    <System.ComponentModel.Editor(GetType(BRIVORIO.KBMDAL.PropertyGridSupport.espTechnologyTypeEnumEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <System.ComponentModel.Category("General")> _
    <System.ComponentModel.Browsable(True)> _
    Public Property espCuttingCycle() As Integer
        Get

            Return Me.m_Cuttingcycle

        End Get
        Friend Set(ByVal Value As Integer)

            ' An equal value leaves the state untouched. A new value does not rebuild an already
            ' cached m_Technology; only the next FillFromTable uses it.
            If Me.m_Cuttingcycle = Value Then Exit Property
            Me.m_Cuttingcycle = Value
            Me.SetModifiedState()

        End Set
    End Property

    ''' <summary>
    ''' Returns the owning ProcessSteps list, or Nothing while the step has no parent.
    ''' </summary>
    Function GetParentProcessSteps() As ProcessSteps
        If Me.Parent IsNot Nothing Then
            Return CType(Me.Parent, ProcessSteps)
        Else
            Return Nothing
        End If
    End Function

    <System.ComponentModel.Browsable(False)> _
    Public Property Id() As Guid
        Get
            Return m_Id
        End Get
        Set(ByVal value As Guid)
            If m_Id = value Then Exit Property
            m_Id = value
            Me.SetModifiedState()
        End Set
    End Property


    <System.ComponentModel.Browsable(False)> _
    Public Property Priority() As Integer
        Get
            Return m_Priority
        End Get
        Set(ByVal value As Integer)
            ' There is no equality check here, so every assignment marks the step modified, even
            ' with the same value.
            m_Priority = value
            Me.SetModifiedState()
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property ProcessId() As Guid
        Get
            Return m_ProcessId
        End Get
        Set(ByVal value As Guid)
            If m_ProcessId = value Then Exit Property
            m_ProcessId = value
            Me.SetModifiedState()
        End Set
    End Property

    <System.ComponentModel.Category("General")> _
    <System.ComponentModel.Browsable(True)> _
    Public Property Name() As String
        Get
            ' Nothing is replaced by an empty string, so readers always get a string.
            If m_Name Is Nothing Then m_Name = ""
            Return m_Name
        End Get
        Set(ByVal value As String)
            If m_Name = value Then Exit Property
            m_Name = value
            Me.SetModifiedState()
        End Set
    End Property

    ''' <summary>
    ''' Returns a 16 pixel icon for the technology type. It returns Nothing when TechnologyUtility
    ''' gives no picture or the conversion to an Image fails; both failures are swallowed.
    ''' </summary>
    Public Function GetTechImage() As Image

        Dim oTechUtil As New ValvaFen.TechnologyUtility
        Dim ipicTemp As stdole.IPictureDisp = Nothing
        Dim ImgTemp As Image = Nothing

        Try
            ipicTemp = DirectCast(Nothing, stdole.IPictureDisp)
            ipicTemp = oTechUtil.Icon(CType(Me.espCuttingCycle, EspritConstants.espTechnologyType), False, 16)
        Catch ex As Exception

        End Try

        If ipicTemp Is Nothing = False Then
            Try
                ImgTemp = DirectCast(Nothing, Image)
                ImgTemp = IxriRia.Imaging.IpictureIcontoImage(ipicTemp)
            Catch ex As Exception


            End Try
        End If

        oTechUtil = Nothing
        Return ImgTemp


    End Function

    ''' <summary>
    ''' Builds m_Technology from this step's rows, each holding a CL file code and a text value.
    ''' Rows with an empty value and rows with the process condition codes are skipped. The
    ''' remaining rows become ParamStruct entries, which go to SetParameters in one call, and the
    ''' table is disposed at the end.
    ''' </summary>
    Private Sub FillFromTable(ByVal Table As Object)
        Dim tbl As DataTable = DirectCast(Table, DataTable)
        Dim nCLFileCodeCol As Integer = tbl.Columns.IndexOf("_CLFileCode")
        Dim nValueCol As Integer = tbl.Columns.IndexOf("_Value")
        Dim nProcessStepIDCol As Integer = tbl.Columns.IndexOf("_ProcessStepId")


        Dim oTechUtil As New ValvaFen.TechnologyUtility

        Me.m_Technology = CType(oTechUtil.CreateTechnology(CType(Me.m_Cuttingcycle, EspritConstants.espTechnologyType), Me.m_DefaultUnitForNewTechnology), Technology)
        ' Tags the technology with this step's Id, as a string custom property.
        Me.m_Technology.CustomProperties.Add("CYBERIO_ProcessStepId", "CYBERIO_ProcessStepId", EspritConstants.espPropertyType.espPropString, Me.Id.ToString)

        Dim nParamCol As Integer = 0
        Dim oParamArray() As ParamStruct
        ' Starts with one slot per row; the ReDim Preserve below resizes it to the kept rows.
        ' Example: 5 rows with 2 skipped leave 3 entries once the last kept row is added.
        ReDim oParamArray(tbl.Rows.Count - 1)

        For Each row As DataRow In tbl.Rows
            If CStr(row.Item(nValueCol)) = "" Then Continue For

            Select Case CInt(row.Item(nCLFileCodeCol))
                Case 3210, 3211, 3214 'Process Condition (not written to technology)
                    Continue For
            End Select

            ' Resizes the array to exactly nParamCol + 1 slots, one for each row kept so far plus
            ' the row being added.
            ReDim Preserve oParamArray(nParamCol)

            oParamArray(nParamCol).ClCode = CInt(row.Item(nCLFileCodeCol))

            Try
                Select Case oParamArray(nParamCol).ClCode
                    ' For these four codes, a stored value starting with a double quote and a
                    ' brace has all its double quotes removed, so "{X}" becomes {X}. Any other
                    ' text leaves Value unset, while Expression below still gets the raw text.
                    Case 432, 420, 1764, 1767
                        Dim strValue As String = CStr(row.Item(nValueCol))
                        If Mid(strValue, 1, 2) <> """{" Then Exit Select
                        strValue = Replace(strValue, """", "")

                        oParamArray(nParamCol).Value = strValue
                        Exit Select
                    Case Else
                        oParamArray(nParamCol).Value = CStr(row.Item(nValueCol))
                End Select
            Catch ex As Exception

            End Try
            ' Expression always keeps the raw stored text, quotes included; SaveTechnology writes
            ' Expression, not Value, back to the database.
            oParamArray(nParamCol).Expression = CStr(row.Item(nValueCol))


            oParamArray(nParamCol).Source = EspritConstants.espTechItemSourceType.espTechItemFile
            oParamArray(nParamCol).Caption = ""
            nParamCol = nParamCol + 1
        Next

        ' SetParameters is skipped when no row was kept, which leaves the technology as
        ' CreateTechnology made it.
        If nParamCol > 0 Then Me.m_Technology.SetParameters(oParamArray)
        Me.m_Technology.UpdateVersion()


        'if value of technology is same as default the source will set to default
        'but we want to write explicit values in db. therefor we set all source to espTechItemFile
        For Each Param As Parameter In Me.m_Technology
            Select Case Param.ClCode
                Case 3210, 3211, 3214 'Process Condition (not written to technology)
                    Continue For
                Case Else

                    ' SaveTechnology inserts only parameters whose Source is espTechItemFile,
                    ' which is why this switch decides whether default-valued parameters reach the
                    ' database.
                    If Param.Source = EspritConstants.espTechItemSourceType.espTechItemDefault Then
                        Param.Source = EspritConstants.espTechItemSourceType.espTechItemFile
                    End If
            End Select
        Next

        tbl.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the first row whose CL file code equals CLCode, or Nothing. The Static column index
    ''' is looked up on the first call and reused by later calls on every instance, so each table
    ''' passed needs that column at the same position. Equals matches only when the stored value is
    ''' a boxed Integer of the same value.
    ''' </summary>
    Private Function FindParamRow(ByVal ParamTable As DataTable, ByVal CLCode As Integer) As DataRow
        Static nClCodeCol As Integer = -1


        If nClCodeCol = -1 Then nClCodeCol = ParamTable.Columns.IndexOf("_ClFileCode")

        For Each Row As DataRow In ParamTable.Rows
            If Row.Item(nClCodeCol).Equals(CLCode) Then
                Return Row
            End If
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Queries the database only when nothing is cached. Later calls, and calls after
    ''' SetTechnology, return the cached object. The result is typed Object, so callers cast it to
    ''' Technology.
    ''' </summary>
    Public Function GetTechnology() As Object
        If Me.m_Technology Is Nothing Then
            Dim sqlParams(0) As SqlParameter
            sqlParams(0) = New SqlParameter("@ProcessStepId", Me.Id)
            Dim tbl As Object = Database.DataBaseUtilities.ExecuteSql(BRIVORIO.KBMDAL.SQLProcedures.ProcessStepParameter.GetByProcessStepId, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, sqlParams)
            FillFromTable(tbl)
        End If

        Return Me.m_Technology
    End Function

    ''' <summary>
    ''' Caches the result of Tech.Duplicate, not Tech itself, and marks the step modified. Any
    ''' exception is swallowed.
    ''' </summary>
    Public Sub SetTechnology(ByRef Tech As ValvaFen.Technology)

        Try
            Me.m_Technology = CType(Tech.Duplicate, Technology)

            ' An empty step name is taken from the technology only when the technology has CL code
            ' 613. BeginEdit and EndEdit bracket that change.
            If Me.m_Technology IsNot Nothing AndAlso Me.m_Technology.HasClCode(613) AndAlso Me.Name = "" Then
                Me.BeginEdit()
                Me.Name = Me.m_Technology.Name
                Me.EndEdit()
            End If

            Me.SetModifiedState()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the cached technology back, skipping the process condition codes. For each other
    ''' parameter the existing row is deleted first. A new row is inserted only if the parameter's
    ''' Source is espTechItemFile and its Expression is not empty, so a parameter that has become
    ''' default or empty is removed from the database.
    ''' </summary>
    Friend Sub SaveTechnology()

        If Me.m_Technology Is Nothing Then Exit Sub

        ' Reused for every insert; all three slots are set again before each Add.
        Dim params(2) As SqlParameter

        Dim p() As ParamStruct = Nothing
        Try
            p = CType(Me.m_Technology.GetParameters(Reflection.Missing.Value), ParamStruct())
        Catch ex As Exception

        End Try
        For i As Integer = 0 To p.Length - 1
            Select Case p(i).ClCode
                Case 3210, 3211, 3214 'Process Condition (not written to technology)
                    Continue For
            End Select

            ' Each parameter costs one lookup query and, when a row is found, one delete, so the
            ' insert below starts with no row for this step and code.
            If ParamExistsInDB(p(i).ClCode) Then
                Dim delArray(1) As SqlParameter
                delArray(0) = New SqlParameter("@ProcessStepId", Me.Id)
                delArray(1) = New SqlParameter("@CLFileCode", p(i).ClCode)
                Dim oval As Object = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.ProcessStepParameter.Delete, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, delArray)
            End If

            If p(i).Source = EspritConstants.espTechItemSourceType.espTechItemFile AndAlso p(i).Expression <> "" Then
                params(0) = New SqlParameter("@ProcessStepId", Me.Id)
                params(1) = New SqlParameter("@CLFileCode", p(i).ClCode)
                Select Case p(i).ClCode
                    ' An Expression that parses as a non-empty Guid is stored wrapped in double
                    ' quotes, the form FillFromTable strips again on load. Any other text is
                    ' stored as it is.
                    Case 432, 420, 1764, 1767
                        Dim guidtst As New Guid
                        Try
                            guidtst = New Guid(p(i).Expression)
                        Catch ex As Exception

                        End Try
                        If guidtst.Equals(Guid.Empty) = False Then
                            Dim strValue As String = Chr(34) & p(i).Expression & Chr(34)
                            params(2) = New SqlParameter("@Value", strValue)
                        Else
                            Try
                                params(2) = New SqlParameter("@Value", p(i).Expression)
                            Catch ex As Exception
                                params(2) = New SqlParameter("@Value", p(i).Expression)
                            End Try
                        End If
                    Case Else
                        Try
                            params(2) = New SqlParameter("@Value", p(i).Expression)
                        Catch ex As Exception
                            params(2) = New SqlParameter("@Value", p(i).Expression)
                        End Try
                End Select
                Database.DataBaseUtilities.ExecuteSql(SQLProcedures.ProcessStepParameter.Add, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, params)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns True when the GetById query for this step and code returns at least one row; a
    ''' Nothing result counts as absent.
    ''' </summary>
    Private Function ParamExistsInDB(ByVal ClCode As Integer) As Boolean
        Dim sqlParams(1) As SqlParameter
        sqlParams(0) = New SqlParameter("@ProcessStepId", Me.Id)
        sqlParams(1) = New SqlParameter("@CLFileCode", ClCode)

        Dim tbl As Object = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.ProcessStepParameter.GetById, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, sqlParams)
        If tbl Is Nothing Then Return False

        Return CType(tbl, DataTable).Rows.Count > 0
    End Function


End Class

''' <summary>
''' Tells the property grid to place Name first.
''' </summary>
Public Class ProcessStepPropertySorter
    Inherits PropertyGridSupport.PropertySorter

    Public Sub New()
        SortOrder = New String() {"Name"}
    End Sub

End Class

''' <summary>
''' Wraps ProcessStep's default type descriptor in LocalizedCustomTypeDescriptor with this
''' assembly's resource manager, so the grid texts come from resources.
''' </summary>
Public NotInheritable Class ProcessStepTypeDescriptionProvider
    Inherits System.ComponentModel.TypeDescriptionProvider

    Private _baseProvider As System.ComponentModel.TypeDescriptionProvider

    Public Sub New()
        ' The default provider is taken once, here. GetTypeDescriptor passes it only objectType
        ' and ignores the instance argument.
        _baseProvider = System.ComponentModel.TypeDescriptor.GetProvider(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep))
    End Sub

    Public Overrides Function GetTypeDescriptor(ByVal objectType As Type, ByVal instance As Object) As System.ComponentModel.ICustomTypeDescriptor
        Return New PropertyGridSupport.LocalizedCustomTypeDescriptor(_baseProvider.GetTypeDescriptor(objectType), My.Resources.Resources.ResourceManager)
    End Function
End Class

End Namespace
