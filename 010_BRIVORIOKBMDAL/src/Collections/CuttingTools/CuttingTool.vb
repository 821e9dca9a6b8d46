' Represents one cutting tool record, keyed by a Guid, whose tool data lives in a technology
' object and is stored as rows of CL file code/value pairs plus rows of custom arc and segment
' geometry. GetTechnology loads lazily: it queries the parameter rows, FillFromTable builds a
' fresh technology of the cutting-cycle type and copies the values in, LoadToolCustomGeometery
' appends stored arcs and segments to the shank, mill or lathe geometry parameters, and the tool's
' database id is then stamped on the technology. SaveTechnology does the reverse: it adds or
' updates each parameter row, then deletes every geometry row for the tool and rewrites them.
' SetTechnology caches a technology and copies selected parameter values into the Friend fields
' that back the read-only grid properties, while base-class state is raised through
' SetModifiedState.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports ValvaFen
Imports System.Reflection
Imports BRIVORIO.KBMDAL.CYBERIOSettings
Imports BRIVORIO.KBMDAL.Database
Imports EspritConstants
Imports EspritGeometry
Imports EspritGeometryBase

Namespace Collections.CuttingTools
Public Class CuttingTool
    Inherits DataObjectBase

#Region "private variables"
    Private Enum CustomType
        MillCustomGeo = 1
        LatheCustomInsertGeo = 3
        LatheCustomHolderGeo = 2
        Shank = 4
    End Enum


    ''' <summary>
    ''' Cached technology. It stays Nothing until GetTechnology or SetTechnology runs; once set,
    ''' GetTechnology returns it without querying.
    ''' </summary>
    Private m_Technology As Technology

    ''' <summary>
    ''' Technology type handed to CreateTechnology in FillFromTable. Changing it after the
    ''' technology is loaded does not rebuild m_Technology.
    ''' </summary>
    Private m_Cuttingcycle As Integer
    Private m_Id As Guid

    ''' <summary>
    ''' These Friend fields are written only by SetTechnology, from the technology's parameters, and
    ''' are read by the grid properties. SaveTechnology persists from m_Technology, not from these
    ''' fields.
    ''' </summary>
    Friend m_ToolNumber As Integer
    Friend m_Unit As Integer
    Friend m_ToolID As String
    Friend m_ToolMaterial As String
    Friend m_ToolLength As Double
    Friend m_FluteLength As Double
    Friend m_ToolDiameter As Double
    Friend m_InsertDiameter As Double
    Friend m_HolderBoringBarType As Integer
    Friend m_HolderClearanceAngle As Integer
    Friend m_HolderDiameter As Double
    Friend m_HolderHand As Integer
    Friend m_HolderLeadAngle As Double
    Friend m_HolderShankDiameter As Double
    Friend m_HolderStyle As Integer
    Friend m_HolderType As Integer
    Friend m_InnerDiameter As Double
    Friend m_InsertHand As Integer
    Friend m_InsertShape As Integer
    Friend m_InsertSize As Integer
    Friend m_InsertType As Integer
    Friend m_LatheToolOrientation As Integer
    Friend m_LengthCompRegister As Integer
    Friend m_NumberOfFlutes As Integer
    Friend m_Orientation As Integer
    Friend m_OrientationAngle As Integer
    Friend m_OverallLength As Double
    Friend m_ShankDiameter As Double
    Friend m_SideReliefAngle As Integer
    Friend m_TaperAngle As Double
    Friend m_ThreadAngle As Double
    Friend m_TipDiameter As Double
    Friend m_ToolAngle As Double
    Friend m_ToolAngle0 As Double
    Friend m_ToolAngle1 As Double
    Friend m_ToolFilletRadius As Double
    Friend m_ToolNoseComp As Double
    Friend m_ToolNoseRadius As Double
    Friend m_ToolNoseWidth As Double
    Friend m_ToolTip As Double
    Friend m_Comment As String

#End Region

    ''' <summary>
    ''' Used for binding-list add-new; per the existing comment it creates a tool of type 155 with a
    ''' new Guid, and it records the add-new flag on the base object.
    ''' </summary>
    Friend Sub New(ByVal BindingListAddNew As Boolean)
        Me.New(Guid.NewGuid(), 155) '155 = Cuttingtool in DTSQL
        Me.State = ObjectState.Added
        Me.m_BindingListAddNew = BindingListAddNew
    End Sub
    ''' <summary>
    ''' Gives the tool a fresh Guid, so it cannot collide with an existing record's Id.
    ''' </summary>
    Public Sub New(ByVal int_espTechnologyType As Integer)
        Me.New(Guid.NewGuid(), int_espTechnologyType)
    End Sub
    ''' <summary>
    ''' Every constructed tool starts in the Added state, whether or not the Id already exists in
    ''' the database.
    ''' </summary>
    Public Sub New(ByVal Id As Guid, ByVal int_espTechnologyType As Integer)
        With Me
            .m_Cuttingcycle = int_espTechnologyType
            .m_Id = Id
        End With
        Me.State = ObjectState.Added
    End Sub

    ''' <summary>
    ''' With NewId True the copy gets a fresh Guid; with False it shares this tool's Id, so saving
    ''' both targets the same rows. The technology comes from GetTechnology, which may query the
    ''' database if nothing is cached. It is duplicated and passed to SetTechnology, which stamps
    ''' the copy's Id, refills the grid fields and marks the copy modified.
    ''' </summary>
    Public Function Duplicate(ByVal NewId As Boolean) As CuttingTool
        Dim NewCuttingTool As CuttingTool
        If NewId = True Then
            NewCuttingTool = New CuttingTool(Guid.NewGuid, Me.espCuttingCycle)
        Else
            NewCuttingTool = New CuttingTool(Me.Id, Me.espCuttingCycle)
        End If
        ' GetTechnology is declared without a return type, so its Object result is cast back to
        ' Technology before Duplicate is called through ITechnology.
        NewCuttingTool.SetTechnology(CType(CType(Me.GetTechnology(), Technology), ITechnology).Duplicate)
        Return NewCuttingTool
    End Function

    ''' <summary>
    ''' The setter marks the object modified only when the value actually changes, so assigning the
    ''' same cycle leaves the state as it was.
    ''' </summary>
    Public Property espCuttingCycle() As Integer
        Get
            Return Me.m_Cuttingcycle
        End Get
        Friend Set(ByVal value As Integer)
            If Me.m_Cuttingcycle <> value Then
                Me.m_Cuttingcycle = value
                Me.SetModifiedState()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Every query and write in this class is keyed on this Id. Like the cycle setter, it marks the
    ''' object modified only when the value differs.
    ''' </summary>
    Public Property Id() As Guid
        Get
            Return Me.m_Id
        End Get
        Friend Set(ByVal value As Guid)
            If Me.m_Id <> value Then
                Me.m_Id = value
                Me.SetModifiedState()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads one stored value for a CL code straight from the database, not from m_Technology, so
    ''' unsaved edits are not seen. It returns Nothing when the query yields Nothing or has no row.
    ''' For example, when no row matches, Rows(0) throws, the exception is swallowed, and ReturnData
    ''' stays Nothing.
    ''' </summary>
    Public Function GetDBParameterValue(ByVal CLCode As Integer) As Object
        Dim Result
        Dim SqlParam(1) As SqlParameter
        SqlParam(0) = New SqlParameter("@CuttingToolId", Me.Id)
        SqlParam(1) = New SqlParameter("@CLFileCode", CLCode)

        ' This is the same lookup that ParamExistsInDB uses to decide between add and update.
        Result = DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolParameters.GetById(), CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, SqlParam)
        Dim ReturnData As Object = Nothing

        If Result IsNot Nothing Then
            Dim ResultData As DataTable = CType(Result, DataTable)
            Try
                ReturnData = ResultData.Rows(0).Item("_Value")
            Catch ex As Exception

            End Try
            ResultData.Dispose()
        End If

        Return ReturnData
    End Function

    ''' <summary>
    ''' Loads lazily and returns Object. The order matters: FillFromTable runs first because it
    ''' replaces m_Technology with a new instance. The geometry loads then read their parameters' CL
    ''' codes from that instance. SetToolDatabaseId runs last so it covers the geometry values as
    ''' well.
    ''' </summary>
    Public Function GetTechnology()

        If Me.m_Technology IsNot Nothing Then
            Return Me.m_Technology
        End If

        Dim Result
        Dim SqlParam(0) As SqlParameter

        SqlParam(0) = New SqlParameter("@CuttingToolId", Me.Id)

        Result = DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolParameters.GetByCuttingToolId(), CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, SqlParam)

        ' The query result is expected to be a DataTable with _CLFileCode and _Value columns.
        Me.FillFromTable(Result)

        ' Shank geometry is loaded for any technology type that has the shank code, before the
        ' type-specific geometry.
        If CType(Me.m_Technology, ITechnology).HasClCode("2546") Then
            'Shank geometry
            Me.LoadToolCustomGeometery(CustomType.Shank)
        End If

        ' A mill tool gets one custom geometry and a lathe tool gets two, insert before holder.
        ' Any other technology type gets no type-specific geometry.
        Select Case CType(Me.m_Technology, ITechnology).TechnologyType
            Case CType(101, espTechnologyType) ' Mill
                Me.LoadToolCustomGeometery(CustomType.MillCustomGeo)

            Case CType(167, espTechnologyType) ' Lathe
                Me.LoadToolCustomGeometery(CustomType.LatheCustomInsertGeo)
                Me.LoadToolCustomGeometery(CustomType.LatheCustomHolderGeo)
        End Select

        'Set a relatio index in each parameter, esspecially useful for tools without clcodes and with multiple toolmaterials
        TechnologyUtilities.Tooling.SetToolDatabaseId(Me.Id, Me.m_Technology)
        Return Me.m_Technology
    End Function

    ''' <summary>
    ''' Writes one database row per arc or segment in the chosen geometry parameter. Locals persist
    ''' across loop iterations, so a segment row carries the previous arc's centre, radius and
    ''' angles, and an arc row carries earlier segment points. LoadToolCustomGeometery reads only
    ''' the columns that match each row's type. SaveTechnology deletes old rows first, so these
    ''' inserts do not accumulate.
    ''' </summary>
    Private Sub SaveToolCustomGeometry(ByVal GeoType As CustomType)
        Dim Arc As ComArc = Nothing
        Dim EndPointX As Double
        Dim Seg As ComSegment = Nothing
        Dim GeoElement As EspritGeometryBase.ComGeoBase
        Dim ComGeo As ValvaFen.IGeometry = Nothing
        Dim Element As Integer
        Dim CLCode As String = ""
        Dim ElementType As Integer
        Dim CenterPointX As Double
        Dim CenterPointY As Double
        Dim CenterPointZ As Double
        Dim EndPointY As Double
        Dim EndPointZ As Double
        Dim StartPointX As Double
        Dim StartPointY As Double
        Dim StartPointZ As Double
        Dim Radius As Double
        Dim EndAngle As Double
        Dim StartAngle As Double

        Try
            ' The geometry parameter is found by name to get its CL code. If the name lookup
            ' throws, the exception is swallowed, ComGeo stays Nothing, and the sub exits below.
            Select Case GeoType
                Case CustomType.MillCustomGeo
                    'Tool borders paremeter
                    CLCode = CType(Me.m_Technology, ITechnology)("ToolGeometry").ClCode
                Case CustomType.LatheCustomInsertGeo
                    'Insert boundry parameter
                    CLCode = CType(Me.m_Technology, ITechnology)("InsertGeometry").ClCode
                Case CustomType.LatheCustomHolderGeo
                    'Holder boundry parameter
                    CLCode = CType(Me.m_Technology, ITechnology)("HolderGeometry").ClCode
                Case CustomType.Shank
                    CLCode = CType(Me.m_Technology, ITechnology)("ShankGeometry").ClCode
            End Select

            ' An empty CL code jumps to Ex, ending the sub without saving anything.
            If CLCode <> "" Then
                ComGeo = DirectCast(CType(Me.m_Technology, ITechnology)(CLCode).Value, IGeometry)
            Else
                GoTo Ex
            End If
        Catch ex As Exception

        End Try

        If ComGeo Is Nothing Then Exit Sub

        ' Geometry elements are indexed from 1 to Count.
        For Element = 1 To ComGeo.Count
            GeoElement = Nothing

            ' An element that cannot be read as ComGeoBase is skipped rather than stopping the
            ' save.
            Try 'Try in case there is end mills without borders.
                GeoElement = DirectCast(ComGeo(Element), ComGeoBase)
            Catch ex As Exception

            End Try

            If GeoElement Is Nothing Then Continue For

            Dim Save As Boolean = False

            ' Only types 6 (arc) and 4 (segment), per the existing comments, are saved; any other
            ' element type leaves Save False.
            Select Case GeoElement.Type
                Case CType(6, geoElementType) ' Arc
                    Save = True
                    Arc = CType(ComGeo(Element), ComArc)
                    ' Centre, radius and angles are taken from the counter-clockwise 2D copy, so a
                    ' clockwise arc is stored in counter-clockwise form. The load rebuilds arcs
                    ' from these values unchanged.
                    Dim Arc_Counter_clockwise As ComArc = CType(Arc.Make2dCcwArc, ComArc)
                    ElementType = GeoElement.Type
                    EndAngle = Arc_Counter_clockwise.EndAngle
                    StartAngle = Arc_Counter_clockwise.StartAngle
                    Radius = Arc_Counter_clockwise.Radius
                    CenterPointX = Arc_Counter_clockwise.CenterPoint.X
                    CenterPointY = Arc_Counter_clockwise.CenterPoint.Y
                    CenterPointZ = Arc_Counter_clockwise.CenterPoint.Z
                Case CType(4, geoElementType) ' Segment
                    Save = True
                    Seg = CType(ComGeo(Element), ComSegment)
                    ElementType = GeoElement.Type
                    StartPointX = Seg.StartPoint.X
                    StartPointY = Seg.StartPoint.Y
                    StartPointZ = Seg.StartPoint.Z
                    EndPointX = Seg.EndPoint.X
                    EndPointY = Seg.EndPoint.Y
                    EndPointZ = Seg.EndPoint.Z
            End Select

            If Save Then
                ' Fifteen parameters, indexes 0 to 14. Every row sends all of them, whatever the
                ' element type.
                Dim SqlParam(14) As SqlParameter
                SqlParam(0) = New SqlParameter("@CuttingToolId", Me.Id)
                SqlParam(1) = New SqlParameter("@ComGeoType", ElementType)

                'StartPoint
                SqlParam(2) = New SqlParameter("@SPx", StartPointX)
                SqlParam(3) = New SqlParameter("@SPy", StartPointY)
                SqlParam(4) = New SqlParameter("@SPz", StartPointZ)

                'EndPoint / TOOL
                SqlParam(5) = New SqlParameter("@EPx", EndPointX)
                SqlParam(6) = New SqlParameter("@EPy", EndPointY)
                SqlParam(7) = New SqlParameter("@EPz", EndPointZ)

                'CenterPoint / ARC
                SqlParam(8) = New SqlParameter("@CPx", CenterPointX)
                SqlParam(9) = New SqlParameter("@CPy", CenterPointY)
                SqlParam(10) = New SqlParameter("@CPz", CenterPointZ)

                'Radius and StartAngle / ARC
                SqlParam(11) = New SqlParameter("@Radius", Radius)
                SqlParam(12) = New SqlParameter("@StartAngle", StartAngle)
                SqlParam(13) = New SqlParameter("@EndAngle", EndAngle)
                ' Written so the load can select only this geometry's rows for the tool.
                SqlParam(14) = New SqlParameter("@CustomType", CInt(GeoType))

                DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolGeometry.Add(), CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, SqlParam)

            End If
        Next
Ex:
    End Sub

    ''' <summary>
    ''' Rebuilds arcs and segments from stored rows and appends them to the geometry object already
    ''' held by the parameter. It then assigns that object back to the parameter. It exits without
    ''' change when the parameter cannot be resolved or the query returns Nothing.
    ''' </summary>
    Private Sub LoadToolCustomGeometery(ByVal GeoType As CustomType)
        Dim ComGeo As ValvaFen.IGeometry = Nothing
        Dim CLCode As String = ""
        Dim Arc As ComArc = Nothing
        Dim Seg As ComSegment = Nothing
        Dim Result

        ' If the name lookup throws, the exception is swallowed and ComGeo stays Nothing, so the
        ' sub exits before querying.
        CLCode = ""
        Try
            Select Case GeoType
                Case CustomType.MillCustomGeo
                    'Tool borders paremeter
                    CLCode = CType(Me.m_Technology, ITechnology)("ToolGeometry").ClCode
                Case CustomType.LatheCustomInsertGeo
                    'Insert boundry parameter
                    CLCode = CType(Me.m_Technology, ITechnology)("InsertGeometry").ClCode
                Case CustomType.LatheCustomHolderGeo
                    'Holder boundry parameter
                    CLCode = CType(Me.m_Technology, ITechnology)("HolderGeometry").ClCode
                Case CustomType.Shank
                    CLCode = CType(Me.m_Technology, ITechnology)("ShankGeometry").ClCode
            End Select

            ' An empty CL code jumps to Ex, past the query and the write-back.
            If CLCode <> "" Then
                ComGeo = DirectCast(CType(Me.m_Technology, ITechnology)(CLCode).Value, IGeometry)
            Else
                GoTo Ex
            End If
        Catch ex As Exception

        End Try
        If ComGeo Is Nothing Then Exit Sub


        Dim ToolBorders As DataTable = Nothing
        Dim SqlParam(1) As SqlParameter
        SqlParam(0) = New SqlParameter("@CuttingToolId", Me.Id)
        SqlParam(1) = New SqlParameter("@Customtype", CInt(GeoType))

        ' The rows are filtered by both tool Id and CustomType, so shank, mill, insert and holder
        ' rows are kept apart.
        Result = DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolGeometry.GetById(), CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, SqlParam)
        If Result IsNot Nothing Then
            ToolBorders = CType(Result, DataTable)
        Else
            Exit Sub
        End If

        'Init
        Dim ComGeoTypeCol, CenterPointXCol, CenterPointYCol, CenterPointZCol As Integer
        Dim EndPointXCol, EndPointYCol, EndPointZCol As Integer
        Dim StartPointXCol, StartPointYCol, StartPointZCol As Integer
        Dim RadiusCol, EndAngleCol, StartAngleCol As Integer


        ' Column positions are resolved once by name before the loop. The query must return every
        ' one of these columns, because IndexOf gives -1 for a missing column.
        StartPointXCol = ToolBorders.Columns.IndexOf("_SPx")
        StartPointYCol = ToolBorders.Columns.IndexOf("_SPy")
        StartPointZCol = ToolBorders.Columns.IndexOf("_SPz")

        EndPointXCol = ToolBorders.Columns.IndexOf("_EPx")
        EndPointYCol = ToolBorders.Columns.IndexOf("_EPy")
        EndPointZCol = ToolBorders.Columns.IndexOf("_EPz")

        ComGeoTypeCol = ToolBorders.Columns.IndexOf("_ComGeoType")

        CenterPointXCol = ToolBorders.Columns.IndexOf("_CPx")
        CenterPointYCol = ToolBorders.Columns.IndexOf("_CPy")
        CenterPointZCol = ToolBorders.Columns.IndexOf("_CPz")

        RadiusCol = ToolBorders.Columns.IndexOf("_Radius")
        StartAngleCol = ToolBorders.Columns.IndexOf("_StartAngle")
        EndAngleCol = ToolBorders.Columns.IndexOf("_EndAngle")

        For Each dr As DataRow In ToolBorders.Rows
            ' The stored type number chooses the element kind. Rows whose type is neither 6 nor 4
            ' are ignored.
            Select Case CInt(dr(ComGeoTypeCol))
                Case 6 ' Arc

                    ' A new arc object is created for each row, so elements added to ComGeo do not
                    ' share an instance.
                    Arc = New ComArcClass

                    With Arc
                        .CenterPoint.X = CDbl(dr(CenterPointXCol))
                        .CenterPoint.Y = CDbl(dr(CenterPointYCol))
                        .CenterPoint.Z = CDbl(dr(CenterPointZCol))

                        .Radius = CDbl(dr(RadiusCol))
                        .StartAngle = CDbl(dr(StartAngleCol))
                        .EndAngle = CDbl(dr(EndAngleCol))
                    End With
                    ComGeo.Add(Arc)
                    Arc = Nothing

                Case 4 ' Segment
                    Seg = New ComSegmentClass
                    With Seg
                        .StartPoint.X = CDbl(dr(StartPointXCol))
                        .StartPoint.Y = CDbl(dr(StartPointYCol))
                        .StartPoint.Z = CDbl(dr(StartPointZCol))
                        .EndPoint.X = CDbl(dr(EndPointXCol))
                        .EndPoint.Y = CDbl(dr(EndPointYCol))
                        .EndPoint.Z = CDbl(dr(EndPointZCol))
                    End With
                    ComGeo.Add(Seg)
                    Seg = Nothing
            End Select
        Next
        ' Writing the geometry back through the indexer puts it into the technology parameter.
        CType(Me.m_Technology, ITechnology)(CLCode).Value = ComGeo
        ToolBorders.Dispose()
Ex:
    End Sub

    ''' <summary>
    ''' Builds a new technology of type m_Cuttingcycle in the user's default unit. It first sets
    ''' every unlocked parameter's source to cutter catalog. Then, for each row whose CL code the
    ''' technology knows and whose parameter is unlocked, it assigns the stored value. Rows with
    ''' unknown codes and locked parameters are skipped.
    ''' </summary>
    Private Sub FillFromTable(ByVal Table As Object)
        Dim Param As ValvaFen.Parameter
        Dim CLCodeColumn As Integer
        Dim ValueColumn As Integer
        Dim dt As DataTable = CType(Table, DataTable)

        ' Column positions are looked up once; the table must contain _CLFileCode and _Value.
        CLCodeColumn = dt.Columns.IndexOf("_CLFileCode")
        ValueColumn = dt.Columns.IndexOf("_Value")

        Dim Settings As New CYBERIOSettings.Settings
        Dim ValvaFenUtil As New TechnologyUtility
        ' Replaces any technology already cached, so earlier in-memory edits are discarded.
        Me.m_Technology = CType(CType(ValvaFenUtil, ITechnologyUtility). _
        CreateTechnology(CType(Me.m_Cuttingcycle, espTechnologyType), Settings.UserTechnology.DefaultNewTechnologyUnit), _
        Technology)

        'Set the sourcetype to cutter catalog
        For Each Param In CType(Me.m_Technology, ITechnology)
            If CType(Param, IParameter).InternalLocked = False Then
                CType(Param, IParameter).Source = CType(1, espTechItemSourceType) ' Cutter catalog
                Param = Nothing
            End If
        Next

        Dim Row As DataRow
        Dim ClCode As String

        For Each Row In dt.Rows
            ' The code is read as text, converted to Integer for HasClCode, and used as text for
            ' the indexer. A non-numeric code throws an InvalidCastException that is not caught
            ' here.
            ClCode = CType(Row(CLCodeColumn), String)

            If CType(Me.m_Technology, ITechnology).HasClCode(CType(ClCode, Integer)) Then
                If CType(Me.m_Technology, ITechnology)(ClCode).InternalLocked = False Then
                    Dim TechParam As Parameter = CType(Me.m_Technology, ITechnology)(ClCode)

                    ' The value is assigned while the source is direct input and then switched to
                    ' cutter catalog. If the assignment throws, the parameter is left with source
                    ' direct input, its old value, and FromFile unset.
                    CType(Me.m_Technology, ITechnology)(ClCode).Source = CType(0, espTechItemSourceType) ' Direct input

                    Try
                        CType(Me.m_Technology, ITechnology)(ClCode).Value = Row(ValueColumn)
                        CType(Me.m_Technology, ITechnology)(ClCode).Source = CType(1, espTechItemSourceType) ' Cutter catalog
                        CType(Me.m_Technology, ITechnology)(ClCode).FromFile = True
                    Catch ex As Exception

                    End Try
                    TechParam = Nothing
                End If
            End If
        Next

        ' Called once after every row has been applied.
        CType(Me.m_Technology, ITechnology).UpdateVersion()
        dt.Dispose()
        dt = Nothing
    End Sub

    ''' <summary>
    ''' Always returns a collection. It is empty when the query throws or returns Nothing, and
    ''' otherwise holds one group per row.
    ''' </summary>
    Public Function GetToolGroups() As CuttingToolGroups
        Dim Result
        Dim SqlParam(0) As SqlParameter
        SqlParam(0) = New SqlParameter("@CuttingToolId", Me.Id)
        Result = Nothing
        Try
            Result = DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolGroups.GetByCuttingToolId(), CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, SqlParam)
        Catch ex As Exception

        End Try

        Dim tg As New CuttingToolGroups
        If Result IsNot Nothing Then
            Dim tgt As DataTable = CType(Result, DataTable)
            Dim IdCol As Integer = tgt.Columns.IndexOf("_Id")
            Dim NameCol As Integer = tgt.Columns.IndexOf("_Name")
            Dim DescriptionCol As Integer = tgt.Columns.IndexOf("_Description")
            For Each dr As DataRow In tgt.Rows
                Dim g As New CuttingToolGroup(CType(dr(IdCol), Guid), CType(dr(NameCol), String), CType(dr(DescriptionCol), String))
                tg.Add(g)
                ' State is set after Add so each loaded group ends as Unchanged rather than new.
                g.State = ObjectState.Unchanged
            Next
            tgt.Dispose()
            tgt = Nothing
            Return tg
        Else
            Return tg
        End If
    End Function

    ''' <summary>
    ''' Passes Tech ByRef to SetToolDatabaseId, which tags the technology's parameters with this
    ''' tool's Id.
    ''' </summary>
    Private Sub SetTechDatabaseId(ByVal Id As Guid, ByRef Tech As Technology)
        Call TechnologyUtilities.Tooling.SetToolDatabaseId(Id, Tech)
    End Sub

    ''' <summary>
    ''' Caches the technology, stamps this tool's Id on it, then copies recognised CL code values
    ''' into the grid fields; codes with no Case are ignored. Fields whose codes are absent keep
    ''' their previous values. GetTechnology never calls this, so after a lazy load the grid
    ''' properties keep their defaults until this runs.
    ''' </summary>
    Public Sub SetTechnology(ByVal ValvaFen As Object)
        Dim Tech As Technology = CType(ValvaFen, Technology)
        Me.m_Technology = Tech
        SetTechDatabaseId(Me.Id, Me.m_Technology)
        Me.SetModifiedState()
        ' Missing.Value fills the optional argument of GetParameters, which returns an array of
        ' parameter structures.
        Dim TechnologyParameters As ValvaFen.ParamStruct() = CType(CType(Tech, ITechnology).GetParameters(Missing.Value), ValvaFen.ParamStruct())
        Dim TechParam As ValvaFen.ParamStruct

        For Each TechParam In TechnologyParameters
            Select Case TechParam.ClCode
                Case 498 'ToolID
                    Me.m_ToolID = CType(TechParam.Value, String)
                Case 101 'ToolNumber
                    Me.m_ToolNumber = CType(TechParam.Value, Integer)
                Case 813 'Unit
                    Me.m_Unit = CType(TechParam.Value, Integer)
                Case 420 'ToolMaterial
                    Try
                        ' The stored tool material is a Guid in text form, resolved to a material
                        ' name. For example, text that is not a Guid makes New Guid throw, and the
                        ' field becomes "".
                        Me.m_ToolMaterial = Me.GetToolMaterialString(New Guid(CType(TechParam.Value, String)))
                    Catch ex As Exception
                        Me.m_ToolMaterial = ""
                    End Try
                Case 105 'ToolLength
                    Me.m_ToolLength = CType(TechParam.Value, Double)
                Case 853 'FluteLength
                    Me.m_FluteLength = CType(TechParam.Value, Double)
                Case 103 'ToolDiameter
                    Me.m_ToolDiameter = CType(TechParam.Value, Double)
                Case 413 'InsertDiameter
                    Me.m_InsertDiameter = CType(TechParam.Value, Double)
                Case 835 'BoringBarType 
                    Me.m_HolderBoringBarType = CType(TechParam.Value, Integer)
                Case 825 ' ClearanceAngle = 
                    Me.m_HolderClearanceAngle = CType(TechParam.Value, Integer)
                Case 850 ' HolderDiameter = 
                    Me.m_HolderDiameter = CType(TechParam.Value, Double)
                Case 826 ' HolderHand = 
                    Me.m_HolderHand = CType(TechParam.Value, Integer)
                Case 819 ' HolderLeadAngle = 
                    Me.m_HolderLeadAngle = CType(TechParam.Value, Double)
                Case 834 ' HolderShankDiameter = 
                    Me.m_HolderShankDiameter = CType(TechParam.Value, Double)
                Case 823 ' HolderStyle = 
                    Me.m_HolderStyle = CType(TechParam.Value, Integer)
                Case 822 ' HolderType = 
                    Me.m_HolderType = CType(TechParam.Value, Integer)
                Case 855 ' InnerDiameter = 
                    Me.m_InnerDiameter = CType(TechParam.Value, Double)
                Case 837 ' InsertHand = 
                    Me.m_InsertHand = CType(TechParam.Value, Integer)
                Case 814 ' InsertShape = 
                    Me.m_InsertShape = CType(TechParam.Value, Integer)
                Case 836 ' InsertSize = 
                    Me.m_InsertSize = CType(TechParam.Value, Integer)
                Case 383 ' InsertType = 
                    Me.m_InsertType = CType(TechParam.Value, Integer)
                Case 402 ' LatheToolOrientation = 
                    Me.m_LatheToolOrientation = CType(TechParam.Value, Integer)
                Case 121 ' LengthCompRegister = 
                    Me.m_LengthCompRegister = CType(TechParam.Value, Integer)
                Case 111 ' NumberOfFlutes = 
                    Me.m_NumberOfFlutes = CType(TechParam.Value, Integer)
                Case 842 ' Orientation 
                    Me.m_Orientation = CType(TechParam.Value, Integer)
                Case 843 ' OrientationAngle = 
                    Me.m_OrientationAngle = CType(TechParam.Value, Integer)
                Case 852 ' OverallLength = 
                    Me.m_OverallLength = CType(TechParam.Value, Double)
                Case 851 ' ShankDiameter = 
                    Me.m_ShankDiameter = CType(TechParam.Value, Double)
                Case 816 ' SideReliefAngle = 
                    Me.m_SideReliefAngle = CType(TechParam.Value, Integer)
                Case 284 ' TaperAngle = 
                    Me.m_TaperAngle = CType(TechParam.Value, Double)
                Case 108 ' ThreadAngle = 
                    Me.m_ThreadAngle = CType(TechParam.Value, Double)
                Case 858 ' TipDiameter = 
                    Me.m_TipDiameter = CType(TechParam.Value, Double)
                Case 414 ' ToolAngle = 
                    Me.m_ToolAngle = CType(TechParam.Value, Double)
                Case 869 ' ToolAngle0 = 
                    Me.m_ToolAngle0 = CType(TechParam.Value, Double)
                Case 862 ' ToolAngle1 = 
                    Me.m_ToolAngle1 = CType(TechParam.Value, Double)
                Case 863 ' ToolFilletRadius = 
                    Me.m_ToolFilletRadius = CType(TechParam.Value, Double)
                Case 412 ' ToolNoseComp = 
                    Me.m_ToolNoseComp = CType(TechParam.Value, Double)
                Case 437 ' ToolNoseRadius = 
                    Me.m_ToolNoseRadius = CType(TechParam.Value, Double)
                Case 861 ' ToolNoseWidth = 
                    Me.m_ToolNoseWidth = CType(TechParam.Value, Double)
                Case 113 ' ToolTip = 
                    Me.m_ToolTip = CType(TechParam.Value, Double)
                Case 7 ' Comment = 
                    Me.m_Comment = CType(TechParam.Value, String)
            End Select
            ' Runs once for every parameter, matched or not.
            Me.SetModifiedState()
        Next
    End Sub

    ''' <summary>
    ''' Returns the _Name of the first row for the material id. It returns "" when the query throws,
    ''' returns Nothing or has no rows, because the failing Rows(0) access is swallowed.
    ''' </summary>
    Friend Function GetToolMaterialString(ByVal ToolMaterialId As Guid) As String
        Dim MaterialName As String = ""
        Dim Result
        Dim SqlParam(0) As SqlParameter
        Dim dt As DataTable = Nothing

        SqlParam(0) = New SqlParameter("@CutterMaterialId", ToolMaterialId)
        Result = Nothing
        Try
            Result = DataBaseUtilities.ExecuteSql(SQLProcedures.CutterMaterial.GetById(), CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, SqlParam)
        Catch ex As Exception

        End Try
        If Result IsNot Nothing Then
            dt = CType(Result, DataTable)
        End If
        Try
            MaterialName = CType(dt.Rows(0).Item("_Name"), String)
        Catch ex As Exception

        End Try
        If dt IsNot Nothing Then dt.Dispose()
        Return MaterialName

    End Function

    ''' <summary>
    ''' Persists the cached technology. It does nothing if none has been loaded or set. Each
    ''' parameter row is added or updated; then all geometry rows for the tool are deleted and the
    ''' shank and type-specific geometry are rewritten.
    ''' </summary>
    Friend Sub SaveTechnology()
        If Me.m_Technology Is Nothing Then Exit Sub

        ' The array is reused for every parameter; all three slots are reassigned before each
        ' write.
        Dim SqlParam(2) As SqlParameter
        For Each Param As Parameter In CType(Me.m_Technology, ITechnology)
            SqlParam(0) = New SqlParameter("@CuttingToolId", Me.Id)
            SqlParam(1) = New SqlParameter("@CLFileCode", CType(Param, IParameter).ClCode)
            Try
                ' Double values are saved as text with commas replaced by dots, so "12,5" under a
                ' comma-decimal culture is stored as "12.5".
                If CType(Param, IParameter).TechnologyCodeType = CType(2, espTechnologyCodeType) Then 'Double
                    SqlParam(2) = New SqlParameter("@Value", Replace(CType(CType(Param, IParameter).Value, String), ",", "."))
                Else
                    'Hard casted to other numbers than double
                    SqlParam(2) = New SqlParameter("@Value", CType(Param, IParameter).Value)
                End If
            Catch ex As Exception
                'Empty string destroyes type
                SqlParam(2) = New SqlParameter("@Value", CType(CType(Param, IParameter).Value, String))
            End Try
            'ClCodes not connected to cutting tools and parameter values should not be stored in cuttingtoolparameters
            If CType(Param, IParameter).ClCode <> 440 AndAlso _
            CType(Param, IParameter).ClCode <> 441 AndAlso _
            CType(Param, IParameter).ClCode <> 2546 Then
                ' One lookup per parameter decides between add and update, so the save costs two
                ' round trips per parameter.
                If ParamExistsInDB(CType(Param, IParameter).ClCode) = False Then
                    Call DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolParameters.Add(), CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, SqlParam)
                Else
                    Call DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolParameters.Update(), CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, SqlParam)
                End If
            End If
        Next

        Dim ToolGeoSqlParam(0) As SqlParameter
        ToolGeoSqlParam(0) = New SqlParameter("@CuttingToolId", Me.Id)
        ' Removes every geometry row for this tool regardless of CustomType, so each kind must be
        ' rewritten below; a type not listed is left with no geometry rows.
        DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolGeometry.Delete, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, ToolGeoSqlParam)
        If CType(Me.m_Technology, ITechnology).HasClCode("2546") Then
            'Shank geometry
            Me.SaveToolCustomGeometry(CustomType.Shank)
        End If

        Select Case CType(Me.m_Technology, ITechnology).TechnologyType
            Case CType(101, espTechnologyType) ' Mill
                Me.SaveToolCustomGeometry(CustomType.MillCustomGeo)

            Case CType(167, espTechnologyType) ' Lathe
                Me.SaveToolCustomGeometry(CustomType.LatheCustomInsertGeo)
                Me.SaveToolCustomGeometry(CustomType.LatheCustomHolderGeo)
        End Select

    End Sub

    ''' <summary>
    ''' True only when the GetById query returns at least one row. A Nothing result counts as
    ''' absent, which leads SaveTechnology to add rather than update.
    ''' </summary>
    Private Function ParamExistsInDB(ByVal ClCode As Integer) As Boolean
        Dim SqlParam(1) As SqlParameter
        SqlParam(0) = New SqlParameter("@CuttingToolId", Me.Id)
        SqlParam(1) = New SqlParameter("@CLFileCode", ClCode)

        Dim dt = DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolParameters.GetById, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, SqlParam)

        If dt Is Nothing Then Return False


        Return CType(dt, DataTable).Rows.Count > 0


    End Function


#Region " TechParameters for dg"
    ''' <summary>
    ''' Read-only values cached by SetTechnology for display. They are not refreshed when
    ''' GetTechnology loads or FillFromTable fills, so they show type defaults until SetTechnology
    ''' runs.
    ''' </summary>
    Public ReadOnly Property ToolNumber() As Integer
        Get
            Return Me.m_ToolNumber
        End Get
    End Property

    Public ReadOnly Property Unit() As Integer
        Get
            Return Me.m_Unit
        End Get
    End Property

    Public ReadOnly Property ToolID() As String
        Get
            Return Me.m_ToolID
        End Get
    End Property

    ''' <summary>
    ''' Holds the material name resolved from the stored Guid, or "" when it could not be resolved.
    ''' </summary>
    Public ReadOnly Property ToolMaterial() As String
        Get
            Return Me.m_ToolMaterial
        End Get
    End Property

    Public ReadOnly Property ToolLength() As Double
        Get
            Return Me.m_ToolLength
        End Get
    End Property

    Public ReadOnly Property FluteLength() As Double
        Get
            Return Me.m_FluteLength
        End Get
    End Property

    Public ReadOnly Property ToolDiameter() As Double
        Get
            Return Me.m_ToolDiameter
        End Get
    End Property

    Public ReadOnly Property InsertDiameter() As Double
        Get
            Return Me.m_InsertDiameter
        End Get
    End Property

    Public ReadOnly Property HolderBoringBarType() As Integer
        Get
            Return Me.m_HolderBoringBarType
        End Get
    End Property

    Public ReadOnly Property HolderClearanceAngle() As Integer
        Get
            Return Me.m_HolderClearanceAngle
        End Get
    End Property

    Public ReadOnly Property HolderDiameter() As Double
        Get
            Return Me.m_HolderDiameter
        End Get
    End Property

    Public ReadOnly Property HolderHand() As Integer
        Get
            Return Me.m_HolderHand
        End Get
    End Property

    Public ReadOnly Property HolderLeadAngle() As Double
        Get
            Return Me.m_HolderLeadAngle
        End Get
    End Property

    Public ReadOnly Property HolderShankDiameter() As Double
        Get
            Return Me.m_HolderShankDiameter
        End Get
    End Property

    Public ReadOnly Property HolderStyle() As Integer
        Get
            Return Me.m_HolderStyle
        End Get
    End Property

    Public ReadOnly Property HolderType() As Integer
        Get
            Return Me.m_HolderType
        End Get
    End Property

    Public ReadOnly Property InnerDiameter() As Double
        Get
            Return Me.m_InnerDiameter
        End Get
    End Property

    Public ReadOnly Property InsertHand() As Integer
        Get
            Return Me.m_InsertHand
        End Get
    End Property

    Public ReadOnly Property InsertShape() As Integer
        Get
            Return Me.m_InsertShape
        End Get
    End Property

    Public ReadOnly Property InsertSize() As Integer
        Get
            Return Me.m_InsertSize
        End Get
    End Property

    Public ReadOnly Property InsertType() As Integer
        Get
            Return Me.m_InsertType
        End Get
    End Property

    Public ReadOnly Property LatheToolOrientation() As Integer
        Get
            Return Me.m_LatheToolOrientation
        End Get
    End Property

    Public ReadOnly Property LengthCompRegister() As Integer
        Get
            Return Me.m_LengthCompRegister
        End Get
    End Property

    Public ReadOnly Property NumberOfFlutes() As Integer
        Get
            Return Me.m_NumberOfFlutes
        End Get
    End Property

    Public ReadOnly Property Orientation() As Integer
        Get
            Return Me.m_Orientation
        End Get
    End Property

    Public ReadOnly Property OrientationAngle() As Integer
        Get
            Return Me.m_OrientationAngle
        End Get
    End Property

    Public ReadOnly Property OverallLength() As Double
        Get
            Return Me.m_OverallLength
        End Get
    End Property

    Public ReadOnly Property ShankDiameter() As Double
        Get
            Return Me.m_ShankDiameter
        End Get
    End Property

    Public ReadOnly Property SideReliefAngle() As Integer
        Get
            Return Me.m_SideReliefAngle
        End Get
    End Property

    Public ReadOnly Property TaperAngle() As Double
        Get
            Return Me.m_TaperAngle
        End Get
    End Property

    Public ReadOnly Property ThreadAngle() As Double
        Get
            Return Me.m_ThreadAngle
        End Get
    End Property

    Public ReadOnly Property TipDiameter() As Double
        Get
            Return Me.m_TipDiameter
        End Get
    End Property

    Public ReadOnly Property ToolAngle() As Double
        Get
            Return Me.m_ToolAngle
        End Get
    End Property

    Public ReadOnly Property ToolAngle0() As Double
        Get
            Return Me.m_ToolAngle0
        End Get
    End Property

    Public ReadOnly Property ToolAngle1() As Double
        Get
            Return Me.m_ToolAngle1
        End Get
    End Property

    Public ReadOnly Property ToolFilletRadius() As Double
        Get
            Return Me.m_ToolFilletRadius
        End Get
    End Property

    Public ReadOnly Property ToolNoseComp() As Double
        Get
            Return Me.m_ToolNoseComp
        End Get
    End Property

    Public ReadOnly Property ToolNoseRadius() As Double
        Get
            Return Me.m_ToolNoseRadius
        End Get
    End Property

    Public ReadOnly Property ToolNoseWidth() As Double
        Get
            Return Me.m_ToolNoseWidth
        End Get
    End Property

    Public ReadOnly Property ToolTip() As Double
        Get
            Return Me.m_ToolTip
        End Get
    End Property

    ''' <summary>
    ''' Taken from CL code 7 in SetTechnology; Nothing until that code has been seen.
    ''' </summary>
    Public ReadOnly Property Comment() As String
        Get
            Return Me.m_Comment
        End Get
    End Property

#End Region

End Class
End Namespace
