' Loads, edits and saves the list of speed-and-feed material standards against the
' PartMaterialStandard SQL statements, with licence checks that control whether the cut-data
' standard is included. Every Fill overload calls WaitForFill and Clear first, runs a query, and
' passes the result to FillFromTable. FillFromTable stores the table in m_ThreadParamTable and
' builds the items either on a new thread or inline, depending on Asynchronous. Add, update and
' delete each pair an SQL statement with a parameter builder, and the list overrides give typed
' access that sets each item's Parent.
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports BRIVORIO.KBMDAL.ModelObjects.SpeedsFeeds
Imports BRIVORIO.KBMDAL.Database
Imports System.Threading

Namespace Collections.SpeedsFeeds
Public Class Standards
    Inherits DataObjectCollectionBase
    Public Sub New()
        MyBase.new(GetType(Standard))
        Me.Name = "SpeedFeedStandards"
    End Sub

#Region " Methods"

    ''' <summary>
    ''' Names come back in collection order, one per item, duplicates included; an empty collection
    ''' gives an empty list.
    ''' </summary>
    Public Overrides Function GetNames() As System.Collections.Generic.List(Of String)
        Dim SpeedFeedNames As New List(Of String)
        Dim StandardItem As Standard
        For Each StandardItem In Me
            SpeedFeedNames.Add(StandardItem.Name)
        Next
        Return SpeedFeedNames
    End Function

    ''' <summary>
    ''' The standard that holds the licensed cut data: the one SQLProcedures.PartMaterialStandard
    ''' GetAllNoCutData leaves out.
    ''' </summary>
    Public ReadOnly Property CutDataId() As Guid
        Get
            Return New Guid("9fbcf5b2-248a-4113-b7a2-c7469fa844f3")
        End Get
    End Property

    ''' <summary>
    ''' Always true, so saving is never blocked at this level.
    ''' </summary>
    Public Overrides Function CanSave() As Boolean
        Return (True)
    End Function
    ''' <summary>
    ''' Without a valid CutData licence, asking for the cut-data standard returns before any query
    ''' and leaves the collection empty.
    ''' </summary>
    Public Overloads Sub Fill(ByVal StandardId As Guid)
        WaitForFill()
        Clear()
        If StandardId.Equals(CutDataId) AndAlso Not ESPRITLicense.FeatureValid(LicenseUtilities.ESPRITLicense.LicenseFeature.CutData, False) Then
            Return
        End If
        Dim SqlParams(0) As SqlParameter
        SqlParams(0) = New SqlParameter("@PartMaterialStandardId", StandardId)
        Dim ds As Object = DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterialStandard.GetById, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, SqlParams)
        FillFromTable(ds)
    End Sub
    ''' <summary>
    ''' If the licence check, the query or the load throws, the exception is caught and the
    ''' no-cut-data query runs instead. So callers get a result whenever that fallback query itself
    ''' succeeds.
    ''' </summary>
    Public Overrides Sub Fill()
        WaitForFill()
        Clear()
        Try
            If ESPRITLicense.FeatureValid(LicenseUtilities.ESPRITLicense.LicenseFeature.CutData, False) Then
                Dim SqlParams(0) As SqlParameter
                Dim ds As Object = DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterialStandard.GetAll, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Nothing)
                FillFromTable(ds)
                Return
            End If
        Catch ex As Exception
        End Try
        Dim dsX As Object = DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterialStandard.GetAllNoCutData, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Nothing)
        FillFromTable(dsX)
    End Sub
    ''' <summary>
    ''' Works like the parameterless Fill, but the caller's flag replaces the licence check. An
    ''' exception on the full query path also drops through to the no-cut-data query.
    ''' </summary>
    Public Overloads Sub Fill(ByVal CutdataEnabled As Boolean)
        WaitForFill()
        Clear()
        Try
            If CutdataEnabled Then
                Dim SqlParams(0) As SqlParameter
                Dim ds As Object = DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterialStandard.GetAll, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Nothing)
                FillFromTable(ds)
                Return
            End If
        Catch ex As Exception
        End Try
        Dim dsX As Object = DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterialStandard.GetAllNoCutData, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Nothing)
        FillFromTable(dsX)
    End Sub
#End Region
#Region " Database Statements"
    Protected Overrides Sub DatabaseAddItem(ByVal obj As DataObjectBase)
        DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterialStandard.Add, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, GetAddParameters(obj))
    End Sub
    Protected Overrides Sub DatabaseDeleteItem(ByVal obj As DataObjectBase)
        DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterialStandard.Delete, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, GetDeleteParameters(obj))
    End Sub
    Protected Overrides Sub DatabaseUpdateItem(ByVal obj As DataObjectBase)
        DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterialStandard.Update, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, GetUpdateParameters(obj))
    End Sub
    Protected Overrides Function GetAddParameters(ByVal obj As DataObjectBase) As SqlParameter()
        Dim SqlParams(1) As SqlParameter
        Dim spObj As Standard = obj
        SqlParams(0) = New SqlParameter("@Id", spObj.Id)
        SqlParams(1) = New SqlParameter("@Name", spObj.Name)
        Return SqlParams
    End Function
    Protected Overrides Function GetUpdateParameters(ByVal obj As DataObjectBase) As SqlParameter()
        Dim SqlParams(1) As SqlParameter
        Dim spObj As Standard = obj
        SqlParams(0) = New SqlParameter("@Id", spObj.Id)
        SqlParams(1) = New SqlParameter("@Name", spObj.Name)
        Return SqlParams
    End Function
    Protected Overrides Function GetDeleteParameters(ByVal obj As DataObjectBase) As SqlParameter()
        Dim SqlParams(0) As SqlParameter
        Dim spObj As Standard = obj
        SqlParams(0) = New SqlParameter("@PartMaterialStandardId", spObj.Id)
        Return SqlParams
    End Function
#End Region
#Region " FillFromTable"
    ''' <summary>
    ''' Does nothing unless FillFromTable has stored a table first. The table is disposed once all
    ''' rows have been read.
    ''' </summary>
    Private Sub Internal_FillFromTable()
        If m_ThreadParamTable Is Nothing Then Return
        RaiseEvent_OnBeginFill()
        BeginUpdate()
        Dim dt As DataTable = m_ThreadParamTable
        ' The columns are found by name once, outside the loop, and each row is then read by
        ' index.
        Dim idIdx As Integer = dt.Columns.IndexOf("_Id")
        Dim nameIdx As Integer = dt.Columns.IndexOf("_Name")
        Dim rowObj As DataRow
        Dim SpeedFeedStandard As Standard
        For Each rowObj In dt.Rows
            SpeedFeedStandard = New Standard(rowObj.Item(idIdx), rowObj.Item(nameIdx))
            Add(SpeedFeedStandard)
            ' Each loaded standard is set to Unchanged after it is added, so rows just read from
            ' the database start out Unchanged, whatever state construction or Add left them in.
            SpeedFeedStandard.BeginEdit()
            SpeedFeedStandard.State = DataObjectBase.ObjectState.Unchanged
            SpeedFeedStandard.EndEdit()
        Next
        dt.Dispose()
        EndUpdate()
        RaiseEvent_OnFillComplete()
    End Sub
    ''' <summary>
    ''' m_ThreadParamTable is shared state between this method and Internal_FillFromTable. In
    ''' asynchronous mode the thread is kept in m_FillThread, and the fill events fire on that
    ''' thread.
    ''' </summary>
    Private Sub FillFromTable(ByVal Table As Object)
        m_ThreadParamTable = Table
        If Asynchronous Then
            Dim cd As New Threading.Thread(AddressOf Internal_FillFromTable)
            m_FillThread = cd
            cd.Start()
        Else
            Internal_FillFromTable()
        End If
    End Sub
#End Region
#Region " Collection Interface"
    ''' <summary>
    ''' Add and Insert both set Parent to this collection before storing the item.
    ''' </summary>
    Public Overloads Sub Add(ByVal SpeedFeedStandard As Standard)
        SpeedFeedStandard.Parent = Me
        List.Add(SpeedFeedStandard)
    End Sub
    Public Overloads Function Contains(ByVal SpeedFeedStandard As Standard) As Boolean
        Return (List.Contains(SpeedFeedStandard))
    End Function
    Public Overloads Function IndexOf(ByVal SpeedFeedStandard As Standard) As Integer
        Return List.IndexOf(SpeedFeedStandard)
    End Function
    Public Overloads Sub Insert(ByVal index As Integer, _
               ByVal SpeedFeedStandard As Standard)
        SpeedFeedStandard.Parent = Me
        List.Insert(index, SpeedFeedStandard)
    End Sub
    ''' <summary>
    ''' Unlike Add and Insert, this index setter stores the value without assigning Parent.
    ''' </summary>
    Default Public Overloads Property Item(ByVal index As Integer) As Standard
        Get
            Return CType(List.Item(index), Standard)
        End Get
        Set(ByVal Value As Standard)
            List.Item(index) = Value
        End Set
    End Property
    ''' <summary>
    ''' If no standard has this id, the getter throws a localized not-found message. It runs the
    ''' linear Find twice when the item exists.
    ''' </summary>
    Default Public Overloads Property Item(ByVal Id As System.Guid) As Standard
        Get
            Dim SpeedFeedStandard As Standard = Find(Id)
            If SpeedFeedStandard Is Nothing Then
                Throw New Exception(Globals.Strings("String17"))
            End If
            Return Find(Id)
        End Get
        Set(ByVal Value As Standard)
            ' A missing id makes Find return Nothing. Any exception raised while locating or
            ' replacing the item is rethrown as the same not-found message.
            Try
                Item(IndexOf(Find(Id))) = Value
            Catch ex As Exception
                Throw New Exception(Globals.Strings("String17"))
            End Try
        End Set
    End Property
    ''' <summary>
    ''' A linear scan that returns the first standard whose Id matches, or Nothing if none does.
    ''' </summary>
    Public Function Find(ByVal ID As System.Guid) As Standard
        For Each SpeedFeedStandard As Standard In Me
            If SpeedFeedStandard.Id.Equals(ID) Then Return (SpeedFeedStandard)
        Next
        Return (Nothing)
    End Function
    Public Overloads Sub Remove(ByVal SpeedFeedStandard As Standard)
        List.Remove(SpeedFeedStandard)
    End Sub
    ''' <summary>
    ''' The new standard is added right away, and a handler is attached so a later cancel can take
    ''' it back out.
    ''' </summary>
    Protected Overrides Function BindingListAddNew() As Object
        Dim SpeedFeedStandard As Standard = New Standard(True)
        Add(SpeedFeedStandard)
        AddHandler SpeedFeedStandard.CancelAddNew, AddressOf CancelAddNew
        Return SpeedFeedStandard
    End Function
    Private Sub CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectBase.DataObjectCancelEventArgs)
        Dim SpeedFeedStandard As Standard = Sender
        If e.Remove Then
            List.Remove(SpeedFeedStandard)    'Warning this removes without firing events
        End If
        ' The handler is detached whether or not the item was removed, so it only ever serves the
        ' one pending new item.
        RemoveHandler SpeedFeedStandard.CancelAddNew, AddressOf CancelAddNew
    End Sub
#End Region

End Class
End Namespace
