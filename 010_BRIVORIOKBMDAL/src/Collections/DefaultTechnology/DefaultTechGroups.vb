' Keeps an in-memory list of default technology groups, loads it from the database and copies
' groups with their steps through a custom clipboard object. Each Fill variant waits for any
' running fill, clears the list, runs a query and passes the result to FillFromTable.
' FillFromTable then builds the groups either on a new thread or on the caller's thread. The table
' reaches the worker through the shared m_ThreadParamTable field, so a new table may only be
' stored once the previous fill has been waited for. Paste reloads each copied group by id, saves
' a renamed copy, and then copies that group's steps under the new group id.
Imports System.Data.SqlClient
Imports BRIVORIO.KBMDAL.Database
Imports BRIVORIO.KBMDAL.Collections
Imports BRIVORIO.KBMDAL.SQLProcedures

Namespace Collections.DefaultTechnology
Public Class DefaultTechGroups
    Inherits DataObjectCollectionBase
#Region "Events"
    ''' <summary>
    ''' Raised once by Internal_Paste before the first clipboard id is processed.
    ''' </summary>
    Public Event OnBeginPaste(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised after every clipboard id has been handled, even when none produced a copy.
    ''' </summary>
    Public Event OnEndPaste(ByVal sender As Object, ByVal e As System.EventArgs)
#End Region
#Region "Constructor"
    Public Sub New()
        MyBase.New(GetType(DefaultTechGroup))
        Me.Name = "DefaultTechGroups"
    End Sub
#End Region
#Region "override functions"
    ''' <summary>
    ''' Saving is allowed only while the knowledge base engine license feature reports itself valid.
    ''' </summary>
    Public Overrides Function CanSave() As Boolean
        Return Globals.ESPRITLicense.FeatureValid(LicenseUtilities.ESPRITLicense.LicenseFeature.KnowledgeBase_Engine, True)
    End Function
    Public Overrides Function GetNames() As System.Collections.Generic.List(Of String)
        Dim vNames As New Generic.List(Of String)
        For Each vDefaultTechGroup As DefaultTechGroup In Me
            vNames.Add(vDefaultTechGroup.Name)
        Next
        Return vNames
    End Function
    ''' <summary>
    ''' Both accessors throw an Exception with the same localized text for an unknown id. In the
    ''' setter, Find returns Nothing and IndexOf gives -1, so the assignment to index -1 fails and
    ''' the error is rethrown.
    ''' </summary>
    Default Public Overloads Property Item(ByVal Id As System.Guid) As DefaultTechGroup
        Get
            Dim obj As DefaultTechGroup = Me.Find(Id)
            If obj Is Nothing Then
                Throw New Exception(Globals.Strings("String17"))
            Else
                Return Me.Find(Id)
            End If
        End Get
        Set(ByVal value As DefaultTechGroup)
            Try
                Me(Me.IndexOf(Find(Id))) = value
            Catch ex As Exception
                Throw New Exception(Globals.Strings("String17"))
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Linear scan that returns the first group whose Id matches, or Nothing when there is no
    ''' match.
    ''' </summary>
    Public Overloads Function Find(ByVal ID As Guid) As DefaultTechGroup
        For Each obj As DefaultTechGroup In Me
            If obj.Id.Equals(ID) Then
                Return obj
            End If
        Next
        Return Nothing
    End Function

#End Region

#Region "Fill functions"
    ''' <summary>
    ''' Loads metric groups, then neutral groups, into one list. FillFromTable does not clear the
    ''' list, so the two results add up, with metric rows first.
    ''' </summary>
    Public Sub FillByMetricAndNeutral()
        Me.WaitForFill()
        Me.Clear()
        Dim Table As Object
        ' Slot 0 gets a new SqlParameter for the second query because an ADO.NET parameter can
        ' belong to only one command's collection at a time.
        Dim params(0) As SqlParameter
        params(0) = New SqlParameter("@Unit", DataBaseConstants.SysUnit.Metric)
        Table = DataBaseUtilities.ExecuteSql(DefaultTech.GetAllByUnit, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, params)
        Me.FillFromTable(Table)
        params(0) = New SqlParameter("@Unit", DataBaseConstants.SysUnit.Neutral)
        Table = Nothing
        Table = DataBaseUtilities.ExecuteSql(DefaultTech.GetAllByUnit, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, params)
        Me.FillFromTable(Table)
    End Sub

    ''' <summary>
    ''' Same as FillByMetricAndNeutral, but the inch rows come before the neutral rows.
    ''' </summary>
    Public Sub FillByInchAndNeutral()
        Me.WaitForFill()
        Me.Clear()
        Dim Table As Object
        Dim params(0) As SqlParameter
        params(0) = New SqlParameter("@Unit", DataBaseConstants.SysUnit.Inch)
        Table = DataBaseUtilities.ExecuteSql(DefaultTech.GetAllByUnit, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, params)
        Me.FillFromTable(Table)
        params(0) = New SqlParameter("@Unit", DataBaseConstants.SysUnit.Neutral)
        Table = Nothing
        Table = DataBaseUtilities.ExecuteSql(DefaultTech.GetAllByUnit, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, params)
        Me.FillFromTable(Table)
    End Sub

    ''' <summary>
    ''' Loads only the groups stored under the given unit.
    ''' </summary>
    Public Overloads Sub Fill(ByVal Unit As DataBaseConstants.SysUnit)
        Me.WaitForFill()
        Me.Clear()
        Dim Table As Object
        Dim params(0) As SqlParameter
        params(0) = New SqlParameter("@Unit", Unit)
        Table = DataBaseUtilities.ExecuteSql(DefaultTech.GetAllByUnit, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, params)
        Me.FillFromTable(Table)
    End Sub

    ''' <summary>
    ''' An empty Guid leaves the list cleared and runs no query, so no fill events are raised.
    ''' </summary>
    Public Overloads Sub Fill(ByVal GroupId As Guid)
        Me.WaitForFill()
        Me.Clear()
        If GroupId.Equals(Guid.Empty) Then
            Exit Sub
        End If
        Dim Table As Object
        Dim params(0) As SqlParameter
        params(0) = New SqlParameter("@Id", GroupId)
        Table = DataBaseUtilities.ExecuteSql(DefaultTech.GetById, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, params)
        Me.FillFromTable(Table)
    End Sub

    ''' <summary>
    ''' Loads every group regardless of unit; the query takes no parameters.
    ''' </summary>
    Public Overrides Sub Fill()
        Me.WaitForFill()
        Me.Clear()
        Dim Table As Object
        Table = DataBaseUtilities.ExecuteSql(DefaultTech.GetAll, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Nothing)
        Me.FillFromTable(Table)
    End Sub
#End Region

#Region "Data handling functions"
#Region "Add, update and delete handlers"
    ''' <summary>
    ''' Each handler runs one non-query statement for a single item, with parameters from the
    ''' matching builder below.
    ''' </summary>
    Protected Overrides Sub DatabaseAddItem(ByVal obj As DataObjectBase)
        DataBaseUtilities.ExecuteSql(DefaultTech.Add, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, GetAddParameters(obj))
    End Sub
    Protected Overrides Sub DatabaseDeleteItem(ByVal obj As DataObjectBase)
        DataBaseUtilities.ExecuteSql(DefaultTech.Delete, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, GetDeleteParameters(obj))
    End Sub
    Protected Overrides Sub DatabaseUpdateItem(ByVal obj As DataObjectBase)
        DataBaseUtilities.ExecuteSql(DefaultTech.Update, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, GetUpdateParameters(obj))
    End Sub

#End Region
#Region "Sql parameter functions"
    ''' <summary>
    ''' The parameter names must match the placeholders in the DefaultTech.Add statement text.
    ''' </summary>
    Protected Overrides Function GetAddParameters(ByVal obj As DataObjectBase) As SqlClient.SqlParameter()
        Dim vDefaultTechGroup As DefaultTechGroup = DirectCast(obj, DefaultTechGroup)
        Dim Params(3) As SqlParameter
        Params(0) = New SqlParameter("@Id", vDefaultTechGroup.Id)
        Params(1) = New SqlParameter("@Name", vDefaultTechGroup.Name)
        Params(2) = New SqlParameter("@Description", vDefaultTechGroup.Description)
        Params(3) = New SqlParameter("@Unit", vDefaultTechGroup.Unit)
        Return Params
    End Function

    Protected Overrides Function GetUpdateParameters(ByVal obj As DataObjectBase) As SqlClient.SqlParameter()
        Dim vDefaultTechGroup As DefaultTechGroup = DirectCast(obj, DefaultTechGroup)
        Dim Params(3) As SqlParameter
        Params(0) = New SqlParameter("@Id", vDefaultTechGroup.Id)
        Params(1) = New SqlParameter("@Name", vDefaultTechGroup.Name)
        Params(2) = New SqlParameter("@Description", vDefaultTechGroup.Description)
        Params(3) = New SqlParameter("@Unit", vDefaultTechGroup.Unit)
        Return Params
    End Function

    Protected Overrides Function GetDeleteParameters(ByVal obj As DataObjectBase) As SqlClient.SqlParameter()
        Dim vDefaultTechGroup As DefaultTechGroup = DirectCast(obj, DefaultTechGroup)
        Dim Params(0) As SqlParameter
        Params(0) = New SqlParameter("@DefaultTechId", vDefaultTechGroup.Id)
        Return Params
    End Function

#End Region

    ''' <summary>
    ''' Runs either on the fill thread or inline, and reads the table stored by FillFromTable.
    ''' Column ordinals are looked up once by name. A missing column gives -1, and indexing a row
    ''' with -1 throws.
    ''' </summary>
    Private Sub Internal_FillFromTable()
        ' With no table the method returns before OnBeginFill, so listeners get neither fill
        ' event.
        If m_ThreadParamTable Is Nothing Then Exit Sub
        RaiseEvent_OnBeginFill()
        BeginUpdate()
        ' ExecuteSql returns Object, so this cast fails if the result is not a DataTable.
        With DirectCast(m_ThreadParamTable, DataTable)
            Dim _IdIndex As Integer = .Columns.IndexOf("_Id")
            Dim _NameIndex As Integer = .Columns.IndexOf("_Name")
            Dim _DescriptionIndex As Integer = .Columns.IndexOf("_Description")
            Dim _Unit As Integer = .Columns.IndexOf("_Unit")
            Dim DefaultTechGroup As DefaultTechGroup
            For Each Row As DataRow In .Rows
                DefaultTechGroup = New DefaultTechGroup(Row(_IdIndex), Row(_NameIndex), Row(_DescriptionIndex), Row(_Unit))
                Me.Add(DefaultTechGroup)
                DefaultTechGroup.BeginEdit()
                ' Each loaded group is marked Unchanged inside an edit scope, because its data
                ' already matches its database row.
                DefaultTechGroup.State = DataObjectBase.ObjectState.Unchanged
                DefaultTechGroup.EndEdit()
            Next
            ' The table is disposed once all its rows are copied into groups, so it must not be
            ' reused afterwards.
            .Dispose()
        End With
        EndUpdate()
        RaiseEvent_OnFillComplete()
    End Sub
    ''' <summary>
    ''' Waits before overwriting m_ThreadParamTable, because a running worker still reads that
    ''' field. In asynchronous mode the method returns before any rows are added. The thread is kept
    ''' in m_FillThread.
    ''' </summary>
    Private Sub FillFromTable(ByVal Table As Object)
        Me.WaitForFill()
        m_ThreadParamTable = Table
        If Me.Asynchronous Then
            Dim g As New Threading.Thread(AddressOf Internal_FillFromTable)
            m_FillThread = g
            g.Start()
        Else
            Me.Internal_FillFromTable()
        End If
    End Sub
#End Region

#Region "Clipboard functions"
    ''' <summary>
    ''' Only the ids go to the clipboard, not the group data. A Nothing or empty list leaves the
    ''' clipboard untouched.
    ''' </summary>
    Public Sub Copy(ByVal ids As List(Of Guid))
        If ids Is Nothing Then Exit Sub
        If ids.Count = 0 Then Exit Sub
        Dim vClip As New CustomClipboardObject
        vClip.CustomObjectType = CustomClipboardObject.ObjectType.DefaultGroups
        vClip.Ids = ids
        ClipboardHelper.SetCustomClipboardObject(vClip)
    End Sub

    ''' <summary>
    ''' Each id is reloaded from the database, so a group deleted since the copy yields no rows and
    ''' is skipped.
    ''' </summary>
    Friend Sub Internal_Paste()
        Dim vClip As CustomClipboardObject = Me.GetCustomClipboardObject
        If vClip Is Nothing Then Exit Sub
        RaiseEvent OnBeginPaste(Me, Nothing)
        For Each Id As Guid In vClip.Ids
            ' A separate collection is used because Fill clears its own list; filling this one
            ' would empty the target.
            Dim vDefaultTechGroups As New DefaultTechGroups
            vDefaultTechGroups.Fill(Id)
            If vDefaultTechGroups.Count > 0 Then
                Dim vDefaultTechGroup As DefaultTechGroup = vDefaultTechGroups(0)
                ' The copy's name is made unique against the names already in this list.
                Dim vName As String = ClipboardHelper.GetUniqueName(Me.GetNames, vDefaultTechGroup.Name)
                Dim vNewDefaultTechGroup As New DefaultTechGroup(Guid.NewGuid, vName, vDefaultTechGroup.Description, vDefaultTechGroup.Unit)
                Me.Add(vNewDefaultTechGroup)
                ' The new group is saved before any step is created, so the steps refer to a
                ' stored group id.
                Me.Internal_SaveChanges()
                Dim vOldDefaultTechSteps As New DefaultTechSteps(False)
                vOldDefaultTechSteps.FillByGroupId(Id)
                Dim vNewDefaultTechSteps As New DefaultTechSteps(False)
                ' Holds the new group's current steps. Their names and cutting cycles are checked
                ' against each step being copied.
                vNewDefaultTechSteps.FillByGroupId(vNewDefaultTechGroup.Id)
                For Each vDefaultTechStep As DefaultTechStep In vOldDefaultTechSteps
                    Dim vStepName As String = ClipboardHelper.GetUniqueName(vNewDefaultTechSteps.GetNames, vDefaultTechStep.Name)
                    Dim vNewDefaultTechStep As New DefaultTechStep(Guid.NewGuid, vStepName, vNewDefaultTechGroup.Id, vDefaultTechStep.espCuttingCycle)
                    vNewDefaultTechStep.SetTechnology(vDefaultTechStep.GetTechnology)
                    ' A step is skipped when TechExists reports its cutting cycle already present.
                    ' If two source steps share a cycle, only the first is copied.
                    If vNewDefaultTechSteps.TechExists(vNewDefaultTechStep.espCuttingCycle) = False Then
                        vNewDefaultTechSteps.Add(vNewDefaultTechStep)
                    End If
                Next
                ' Written once, after all steps for this group have been added.
                vNewDefaultTechSteps.Internal_SaveChanges()
            End If
        Next
        RaiseEvent OnEndPaste(Me, Nothing)
    End Sub
    ''' <summary>
    ''' Both branches call Internal_Paste directly, so a paste always runs on the calling thread.
    ''' </summary>
    Public Sub Paste()
        If Me.Asynchronous = True Then
            Me.Internal_Paste()
        Else
            Me.Internal_Paste()
        End If
    End Sub

    ''' <summary>
    ''' True only when the clipboard holds a default-groups object with at least one id.
    ''' </summary>
    Public ReadOnly Property CanPaste() As Boolean
        Get
            Return Not Me.GetCustomClipboardObject Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing if the clipboard object is absent, is of another object type, or has an
    ''' empty id list.
    ''' </summary>
    Private Function GetCustomClipboardObject() As CustomClipboardObject
        Dim obj As Object = ClipboardHelper.GetCustomClipBoardObject(GetType(CustomClipboardObject))
        If Not obj Is Nothing Then
            Dim vClip As CustomClipboardObject = DirectCast(obj, CustomClipboardObject)
            If vClip.CustomObjectType = CustomClipboardObject.ObjectType.DefaultGroups Then
                If vClip.Ids.Count > 0 Then
                    Return vClip
                End If
            End If
        End If
        Return Nothing
    End Function
#End Region

#Region "IList"


    ''' <summary>
    ''' Parent is set before the group enters the list; Insert does the same.
    ''' </summary>
    Public Overloads Sub Add(ByVal DefaultTechGroup As DefaultTechGroup)
        DefaultTechGroup.Parent = Me
        Me.List.Add(DefaultTechGroup)
    End Sub

    Public Overloads Function Contains(ByVal DefaultTechGroup As DefaultTechGroup) As Boolean
        Return Me.List.Contains(DefaultTechGroup)
    End Function

    Public Overloads Function IndexOf(ByVal DefaultTechGroup As DefaultTechGroup) As Integer
        Return Me.List.IndexOf(DefaultTechGroup)
    End Function

    Public Overloads Sub Insert(ByVal index As Integer, ByVal DefaultTechGroup As DefaultTechGroup)
        DefaultTechGroup.Parent = Me

        Me.List.Insert(index, DefaultTechGroup)
    End Sub
    Default Public Overloads Property Item(ByVal index As Integer) As DefaultTechGroup
        Get
            Return CType(Me.List.Item(index), DefaultTechGroup)
        End Get
        Set(ByVal value As DefaultTechGroup)
            Me.List.Item(index) = value
        End Set
    End Property
    Public Overloads Sub Remove(ByVal DefaultTechGroup As DefaultTechGroup)
        Me.List.Remove(DefaultTechGroup)
    End Sub
#End Region

#Region "BindingList"
    ''' <summary>
    ''' Supplies a new row for data binding. The group is added at once, and the collection listens
    ''' for a cancel of that addition.
    ''' </summary>
    Protected Overrides Function BindingListAddNew() As Object
        Dim vDefaultTechGroup As New DefaultTechGroup(True)
        Me.Add(vDefaultTechGroup)
        AddHandler vDefaultTechGroup.CancelAddNew, AddressOf CancelAddNew
        Return vDefaultTechGroup
    End Function
    ''' <summary>
    ''' The group is removed only when the event asks for it. The handler is detached either way, so
    ''' it runs at most once per new row.
    ''' </summary>
    Private Sub CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectBase.DataObjectCancelEventArgs)
        Dim vDefaultTechGroup As DefaultTechGroup = DirectCast(Sender, DefaultTechGroup)
        If e.Remove = True Then
            Me.List.Remove(vDefaultTechGroup)
        End If
        RemoveHandler vDefaultTechGroup.CancelAddNew, AddressOf CancelAddNew
    End Sub
#End Region
End Class
End Namespace
