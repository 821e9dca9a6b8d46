' Loads, edits and saves cutting tool groups as a collection backed by SQL text commands, and
' copies groups together with their cutting tools through a custom clipboard object. Each Fill
' variant waits for any pending fill, clears the list, runs one query and passes the result to
' FillFromTable, which builds the groups either on a new thread or inline, depending on
' Asynchronous. Loaded groups are marked Unchanged so that only later edits count as changes.
' Paste reads the copied ids, reloads each group, saves a renamed copy, and then copies that
' group's cutting tools under the new group's Id.
Imports BRIVORIO.KBMDAL.LicenseUtilities
Imports BRIVORIO.KBMDAL.Database
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Threading


Namespace Collections.CuttingTools
    Public Class CuttingToolGroups
        Inherits DataObjectCollectionBase

#Region " constructors "
        Public Sub New()
            MyBase.New(GetType(CuttingToolGroup))
            MyBase.Name = "CuttingToolGroups"
        End Sub
#End Region

#Region " GetNames "
        Public Overrides Function GetNames() As List(Of String)


            ' Names come back in list order. Internal_Paste passes them to GetUniqueName so a
            ' pasted group does not reuse an existing name.
            Dim names As New List(Of String)
            For Each Group As CuttingToolGroup In Me
                names.Add(Group.Name)
            Next
            Return names
        End Function
#End Region

#Region " CanSave "
        Public Overrides Function CanSave() As Boolean
            ' Saving is allowed only when the license check reports the cutting tool knowledge
            ' base feature as valid.
            Return Globals.ESPRITLicense.FeatureValid(KBMDAL.LicenseUtilities.ESPRITLicense.LicenseFeature.Cutting_Tool_KB, True)
        End Function
#End Region

#Region " Fill "
        Public Overloads Sub Fill(ByVal ToolId As String)
            ' Every Fill overload follows the same order: wait, clear, query, populate. Here the
            ' tool id string is bound to @Id.
            WaitForFill()
            Clear()

            Dim Params(0) As SqlParameter
            Params(0) = New SqlParameter("@Id", ToolId)
            Dim Table As Object = DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolGroups.GetByToolId(), CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Params)

            FillFromTable(Table)
        End Sub


        ''' <summary>
        ''' Binds a single group Guid. Internal_Paste uses this overload to reload one copied group,
        ''' so the result may be empty if that group no longer exists.
        ''' </summary>
        Public Overloads Sub Fill(ByVal GroupId As Guid)
            WaitForFill()
            Clear()

            Dim Params(0) As SqlParameter
            Params(0) = New SqlParameter("@Id", GroupId)
            Dim Table As Object = DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolGroups.GetById(), CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Params)

            FillFromTable(Table)
        End Sub

        Public Sub FillByCuttingToolId(ByVal CuttingToolId As Guid)
            WaitForFill()
            Clear()

            Dim Params(0) As SqlParameter
            Params(0) = New SqlParameter("@CuttingToolId", CuttingToolId)
            Dim Table As Object = DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolGroups.GetByCuttingToolId(), CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Params)

            FillFromTable(Table)

        End Sub

        Public Overrides Sub Fill()
            WaitForFill()
            Clear()

            ' Passes no parameters, so every group that the GetAll statement returns is loaded.
            Dim Table As Object = DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolGroups.GetAll(), CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Nothing)

            FillFromTable(Table)
        End Sub


        ''' <summary>
        ''' Add, delete and update each run one non-query, with parameters built by the matching
        ''' Get...Parameters function below.
        ''' </summary>
        Protected Overrides Sub DatabaseAddItem(ByVal obj As DataObjectBase)
            DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolGroups.Add(), CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, GetAddParameters(obj))
        End Sub
        Protected Overrides Sub DatabaseDeleteItem(ByVal obj As DataObjectBase)
            DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolGroups.Delete(), CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, GetDeleteParameters(obj))
        End Sub
        Protected Overrides Sub DatabaseUpdateItem(ByVal obj As DataObjectBase)
            DataBaseUtilities.ExecuteSql(SQLProcedures.CuttingToolGroups.Update(), CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, GetUpdateParameters(obj))
        End Sub

        ''' <summary>
        ''' Add and update send the same three values. obj must be a CuttingToolGroup, or CType
        ''' throws InvalidCastException.
        ''' </summary>
        Protected Overrides Function GetAddParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim Group As CuttingToolGroup
            Group = CType(obj, CuttingToolGroup)

            Dim Params(2) As SqlParameter
            Params(0) = New SqlParameter("@Id", Group.Id)
            Params(1) = New SqlParameter("@Name", Group.Name)
            Params(2) = New SqlParameter("@Description", Group.Description)
            Return Params
        End Function

        Protected Overrides Function GetUpdateParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim Group As CuttingToolGroup
            Group = CType(obj, CuttingToolGroup)

            Dim Params(2) As SqlParameter
            Params(0) = New SqlParameter("@Id", Group.Id)
            Params(1) = New SqlParameter("@Name", Group.Name)
            Params(2) = New SqlParameter("@Description", Group.Description)
            Return Params
        End Function


        Protected Overrides Function GetDeleteParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim Group As CuttingToolGroup
            Group = CType(obj, CuttingToolGroup)

            Dim Params(0) As SqlParameter
            Params(0) = New SqlParameter("@GroupId", Group.Id)
            Return Params
        End Function
#End Region

#Region "FillFromTable"
        ''' <summary>
        ''' Returns silently when no table was handed over. Columns are located by name, and
        ''' Columns.IndexOf gives -1 for a missing column, so the query must return _Id, _Name and
        ''' _Description.
        ''' </summary>
        Private Sub Internal_FillFromTable()
            If (m_ThreadParamTable Is Nothing) Then Exit Sub
            RaiseEvent_OnBeginFill()
            Me.BeginUpdate()

            Me.BeginUpdate()

            Dim Table As DataTable = CType(m_ThreadParamTable, DataTable)
            Dim MatIdCol, NameCol, DescriptionCol As Integer
            MatIdCol = Table.Columns.IndexOf("_Id")
            NameCol = Table.Columns.IndexOf("_Name")
            DescriptionCol = Table.Columns.IndexOf("_Description")

            Dim Group As Collections.CuttingTools.CuttingToolGroup
            For Each Row As DataRow In Table.Rows
                ' CType of a DBNull cell to String throws, so every row needs a non-null name and
                ' description.
                Group = New CuttingToolGroup(CType(Row(MatIdCol), Guid), CType(Row(NameCol), String), CType(Row(DescriptionCol), String))
                Me.Add(Group)
                ' State is forced to Unchanged after Add, inside an edit, so a row read from the
                ' database counts as stored rather than as a pending change.
                Group.BeginEdit()
                Group.State = DataObjectBase.ObjectState.Unchanged
                Group.EndEdit()
            Next

            ' The table is disposed once its rows are read, so it cannot be used again after this
            ' fill.
            Table.Dispose()
            EndUpdate()

            ' When Asynchronous is set, this event is raised on the fill thread, so handlers may
            ' run off the caller's thread.
            RaiseEvent_OnFillComplete()

        End Sub

        ''' <summary>
        ''' The table is stored in m_ThreadParamTable because the thread entry point takes no
        ''' argument. The thread is kept in m_FillThread.
        ''' </summary>
        Private Overloads Sub FillFromTable(ByVal Table As Object)
            m_ThreadParamTable = Table
            If (Asynchronous) Then
                Dim Thread As New Thread(AddressOf Internal_FillFromTable)
                m_FillThread = Thread
                Thread.Start()
            Else
                Internal_FillFromTable()
            End If
        End Sub

#End Region

#Region " copy paste "

        ''' <summary>
        ''' Only the ids go to the clipboard, not the group data. A null or empty list leaves the
        ''' clipboard unchanged.
        ''' </summary>
        Public Sub Copy(ByVal ids As List(Of Guid))
            If ids Is Nothing Then Exit Sub
            If ids.Count = 0 Then Exit Sub
            Dim ClipboardObj As New CustomClipboardObject
            ClipboardObj.CustomObjectType = CustomClipboardObject.ObjectType.CuttingToolGroups
            ClipboardObj.Ids = ids
            ClipboardHelper.SetCustomClipboardObject(ClipboardObj)
        End Sub

        ''' <summary>
        ''' For each copied id, the group is re-read from the database. This means a paste copies
        ''' the stored state at paste time, not at copy time.
        ''' </summary>
        Friend Sub Internal_Paste()

            Dim ClipboardObject As CustomClipboardObject = GetCustomClipboardObject()
            If ClipboardObject Is Nothing Then Exit Sub

            RaiseEvent OnBeginPaste(Me, Nothing)

            For Each id As Guid In ClipboardObject.Ids

                'get tool group;
                Dim Groups As New CuttingToolGroups
                ' An id whose group is not found leaves Groups empty and is skipped without error.
                Groups.Fill(id)
                If Groups.Count > 0 Then
                    Dim Group As CuttingToolGroup = Groups.Item(0)
                    Dim NewName As String = ClipboardHelper.GetUniqueName(Me.GetNames, Group.Name)
                    ' The copy gets a fresh Guid and a unique name but keeps the source
                    ' description.
                    Dim NewGroup As New CuttingToolGroup(Guid.NewGuid, NewName, Group.Description)
                    Me.Add(NewGroup)
                    ' The new group is saved before its tools are copied under its new Id.
                    Me.Internal_SaveChanges()

                    Dim SourceCuttingTools As New CuttingTools
                    SourceCuttingTools.FillByGroupId(id)

                    Dim DestCuttingTools As New CuttingTools
                    DestCuttingTools.FillByGroupId(NewGroup.Id)
                    For Each SourceCuttingTool As CuttingTool In SourceCuttingTools
                        ' Each copied tool gets a new Guid but keeps the source cutting cycle and
                        ' technology. All copied tools are saved in one call after the loop.
                        Dim DestCuttingTool As New CuttingTool(Guid.NewGuid, SourceCuttingTool.espCuttingCycle)
                        DestCuttingTool.SetTechnology(SourceCuttingTool.GetTechnology)
                        DestCuttingTools.Add(DestCuttingTool)
                    Next
                    DestCuttingTools.Internal_SaveChanges()
                End If
            Next
            RaiseEvent OnEndPaste(Me, Nothing)

        End Sub

        Public Event OnBeginPaste(ByVal Sender As Object, ByVal e As System.EventArgs)
        ''' <summary>
        ''' In both branches, Internal_Paste runs on the calling thread, so OnBeginPaste and
        ''' OnEndPaste are raised before Paste returns.
        ''' </summary>
        Public Sub Paste()
            If Asynchronous Then
                Me.Internal_Paste()
            Else
                Me.Internal_Paste()
            End If
        End Sub
        Public Event OnEndPaste(ByVal Sender As Object, ByVal e As System.EventArgs)

        ''' <summary>
        ''' True only when the clipboard holds a cutting tool group object with at least one id.
        ''' </summary>
        Public ReadOnly Property CanPaste() As Boolean
            Get
                If GetCustomClipboardObject() Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
        End Property

        ''' <summary>
        ''' Rejects clipboard content of another object type or with no ids by returning Nothing.
        ''' CanPaste and Internal_Paste both read Nothing as nothing to paste.
        ''' </summary>
        Private Function GetCustomClipboardObject() As CustomClipboardObject
            Dim Obj As Object = ClipboardHelper.GetCustomClipBoardObject(GetType(CustomClipboardObject))
            If Obj IsNot Nothing Then
                Dim ClipboardObject As CustomClipboardObject = CType(Obj, CustomClipboardObject)
                If ClipboardObject.CustomObjectType = CustomClipboardObject.ObjectType.CuttingToolGroups AndAlso ClipboardObject.Ids.Count > 0 Then
                    Return ClipboardObject
                End If
            End If
            Return Nothing
        End Function


#End Region

#Region " type specific members "
        ''' <summary>
        ''' Add and Insert set Parent to this collection before storing the group. The index setter
        ''' and Remove leave Parent as it is.
        ''' </summary>
        Public Shadows Sub Add(ByVal cuttingToolGroup As CuttingToolGroup)
            cuttingToolGroup.Parent = Me
            MyBase.List.Add(cuttingToolGroup)
        End Sub

        Public Shadows Function Contains(ByVal cuttingToolGroup As CuttingToolGroup) As Boolean
            Return MyBase.List.Contains(cuttingToolGroup)
        End Function

        Public Shadows Function IndexOf(ByVal cuttingToolGroup As CuttingToolGroup) As Integer
            Return MyBase.List.IndexOf(cuttingToolGroup)
        End Function

        Public Shadows Sub Insert(ByVal index As Integer, ByVal cuttingToolGroup As CuttingToolGroup)
            cuttingToolGroup.Parent = Me
            MyBase.List.Insert(index, cuttingToolGroup)
        End Sub

        Default Public Shadows Property Item(ByVal index As Integer) As CuttingToolGroup
            Get
                Return CType(List(index), CuttingToolGroup)
            End Get
            Set(ByVal value As CuttingToolGroup)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Lookup by Id is a linear scan through Find. A missing id throws an exception carrying
        ''' the localized String17 message.
        ''' </summary>
        Default Public Shadows Property Item(ByVal Id As Guid) As CuttingToolGroup
            Get
                Dim Val As CuttingToolGroup = Find(Id)
                If Val Is Nothing Then Throw New Exception(Globals.Strings("String17"))
                Return Find(Id)
            End Get
            Set(ByVal value As CuttingToolGroup)
                Try
                    Item(IndexOf(Find(Id))) = value
                Catch ex As Exception
                    Throw New Exception(Globals.Strings("String17"))
                End Try
            End Set
        End Property

        ''' <summary>
        ''' Returns the first group whose Id matches, or Nothing. The cost grows with the number of
        ''' groups.
        ''' </summary>
        Public Function Find(ByVal ID As Guid) As CuttingToolGroup
            For Each GotGroup As CuttingToolGroup In Me
                If GotGroup.Id.Equals(ID) Then Return GotGroup
            Next
            Return Nothing
        End Function

        Public Shadows Sub Remove(ByVal cuttingToolGroup As CuttingToolGroup)
            MyBase.List.Remove(cuttingToolGroup)
        End Sub

        ''' <summary>
        ''' Creates a group through the Boolean constructor, adds it, and listens for CancelAddNew
        ''' so that a cancelled new row can be taken out again.
        ''' </summary>
        Protected Overrides Function BindingListAddNew() As Object
            Dim Item As New CuttingToolGroup(True)
            Me.Add(Item)
            AddHandler Item.CancelAddNew, AddressOf CancelAddNew
            Return Item
        End Function

        ''' <summary>
        ''' The group is removed only when e.Remove is set. The handler is detached either way, so
        ''' it runs at most once per added item.
        ''' </summary>
        Private Sub CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectBase.DataObjectCancelEventArgs)
            Dim Item As CuttingToolGroup = CType(Sender, CuttingToolGroup)
            If e.Remove Then MyBase.List.Remove(Item)
            RemoveHandler Item.CancelAddNew, AddressOf CancelAddNew
        End Sub

#End Region
    End Class
End Namespace
