' Keeps an in-memory list of part materials loaded from the PartMaterial SQL queries, and writes
' changes back to them. Each Fill method waits with WaitForFill, records which class, condition or
' group the list was filtered by, clears the list and runs one query. It then hands the result to
' FillFromTable, which builds the items inline, or on a new thread when Asynchronous is True.
' Saving goes through the overridden DatabaseAddItem, DatabaseDeleteItem and DatabaseUpdateItem,
' which also add or drop the index entry that ties a material to a material group through
' SpeedFeedUtilities. The group id comes from the last fill, or is looked up once from the class
' and condition and then kept.
Imports BRIVORIO.KBMDAL.SQLProcedures
Imports BRIVORIO.KBMDAL.Collections.SpeedsFeeds
Imports BRIVORIO.KBMDAL.SpeedsFeeds

Namespace Collections.SpeedsFeeds
    Public Class Materials
        Inherits DataObjectCollectionBase

        Public Sub New()
            MyBase.New(GetType(Material))

            Name = "Materials"
        End Sub

        Public Overrides Function GetNames() As System.Collections.Generic.List(Of String)
            Dim l_List As New System.Collections.Generic.List(Of String)

            Dim l_Item As Material
            For Each l_Item In Me
                l_List.Add(l_Item.Name)
            Next
            Return l_List
        End Function

        Public Overrides Function CanSave() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Loads the materials for one class, condition and standard, and keeps the class and
        ''' condition ids so that later saves can look up their group. The group id is cleared here,
        ''' so it is resolved again on the first add or removal. The parameters are listed as
        ''' standard, class, condition, and SqlClient matches them by name, not by position.
        ''' </summary>
        Public Sub FillbyMaterialClass_MaterialCondition_Standard(ByVal MaterialClassId As Guid, ByVal MaterialConditionId As Guid, ByVal StandardId As Guid)
            WaitForFill()
            m_MaterialClassId = MaterialClassId
            m_MaterialConditionId = MaterialConditionId
            m_MaterialGroupId = Nothing
            Me.Clear()

            Dim l_Table As Object

            Dim l_Parameters(2) As System.Data.SqlClient.SqlParameter


            l_Parameters(0) = New System.Data.SqlClient.SqlParameter("@StandardId", StandardId)
            l_Parameters(1) = New System.Data.SqlClient.SqlParameter("@ClassId", MaterialClassId)
            l_Parameters(2) = New System.Data.SqlClient.SqlParameter("@ConditionId", MaterialConditionId)

            l_Table = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterial.GetByClassCondition(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, l_Parameters)

            FillFromTable(l_Table)
        End Sub


        ''' <summary>
        ''' Stores the group id directly and clears class and condition, so added or removed
        ''' materials are linked to or unlinked from this group without a lookup.
        ''' </summary>
        Public Sub FillByGroup(ByVal GroupId As Guid)
            WaitForFill()
            m_MaterialClassId = Nothing
            m_MaterialConditionId = Nothing
            m_MaterialGroupId = GroupId

            Me.Clear()

            Dim l_Table As Object

            Dim l_Parameters(0) As System.Data.SqlClient.SqlParameter

            l_Parameters(0) = New System.Data.SqlClient.SqlParameter("@GroupId", GroupId)

            l_Table = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterial.GetByGroupId(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, l_Parameters)

            FillFromTable(l_Table)

        End Sub


        ''' <summary>
        ''' Clears all three ids, so materials added after this fill are inserted with no group
        ''' index, and a Removed item runs no SQL.
        ''' </summary>
        Public Sub FillByStandard(ByVal StandardId As Guid)
            WaitForFill()
            m_MaterialClassId = Nothing
            m_MaterialConditionId = Nothing
            m_MaterialGroupId = Nothing
            Me.Clear()

            Dim l_Table As Object

            Dim l_Parameters(0) As System.Data.SqlClient.SqlParameter
            l_Parameters(0) = New System.Data.SqlClient.SqlParameter("@StandardId", StandardId)

            l_Table = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterial.GetByStandardId(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, l_Parameters)
            FillFromTable(l_Table)
        End Sub

        Public Overloads Sub Fill(ByVal PartMaterialId As Guid)
            WaitForFill()
            m_MaterialClassId = Nothing
            m_MaterialConditionId = Nothing
            m_MaterialGroupId = Nothing
            Me.Clear()

            Dim l_Table As Object

            Dim l_Parameters(0) As System.Data.SqlClient.SqlParameter

            l_Parameters(0) = New System.Data.SqlClient.SqlParameter("@Id", PartMaterialId)

            l_Table = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterial.GetById(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, l_Parameters)

            FillFromTable(l_Table)
        End Sub


        ''' <summary>
        ''' Loads every material, passing Nothing as the parameter array, and clears all three ids.
        ''' </summary>
        Public Overrides Sub Fill()
            WaitForFill()
            m_MaterialClassId = Nothing
            m_MaterialConditionId = Nothing
            m_MaterialGroupId = Nothing
            Me.Clear()

            Dim l_Table As Object

            l_Table = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterial.GetAll(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, Nothing)
            FillFromTable(l_Table)
        End Sub

        ''' <summary>
        ''' Class id from the last class-and-condition fill; together with m_MaterialConditionId it
        ''' lets a save find the group when m_MaterialGroupId is unset.
        ''' </summary>
        Private m_MaterialClassId As Guid
        Public ReadOnly Property MaterialClassId() As Guid
            Get
                Return m_MaterialClassId
            End Get
        End Property

        Private m_MaterialConditionId As Guid
        Public ReadOnly Property MaterialConditionId() As Guid
            Get
                Return m_MaterialConditionId
            End Get
        End Property

        ''' <summary>
        ''' Group that saves link into. FillByGroup sets it, or it is looked up the first time a
        ''' save needs it; once set, later adds and removals reuse it without a new lookup.
        ''' </summary>
        Private m_MaterialGroupId As Guid
        Public ReadOnly Property MaterialGroupId() As Guid
            Get
                Return m_MaterialGroupId
            End Get
        End Property


        ''' <summary>
        ''' Inserts the material row only if ExistsInDatabase finds none with its Id, then adds an
        ''' index entry into the group. Example: after
        ''' FillbyMaterialClass_MaterialCondition_Standard(c, k, s), the first add calls
        ''' GetPartMaterialGroupId(c, k, the item's StandardId), stores the result in
        ''' m_MaterialGroupId and indexes the material under it. A second add reuses that stored id
        ''' whatever its own StandardId. If the lookup leaves the id unset, no index is added.
        ''' </summary>
        Protected Overrides Sub DatabaseAddItem(ByVal obj As DataObjectBase)
            Dim c_material As Material
            c_material = obj
            If Not Me.ExistsInDatabase(c_material) Then
                Database.DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterial.Add(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, GetAddParameters(obj))
            End If
            Dim l_speedUtil As New SpeedFeedUtilities

            If m_MaterialGroupId.Equals(Nothing) Then
                If Not MaterialClassId.Equals(Nothing) AndAlso Not m_MaterialConditionId.Equals(Nothing) Then
                    m_MaterialGroupId = l_speedUtil.GetPartMaterialGroupId(MaterialClassId, m_MaterialConditionId, c_material.StandardId)
                End If
            End If
            If Not m_MaterialGroupId.Equals(Nothing) Then
                l_speedUtil.AddPartMaterialIndex(m_MaterialGroupId, c_material.Id, c_material.StandardId)
            End If

        End Sub

        ''' <summary>
        ''' Queries the database through a separate Materials collection filled by Id and then
        ''' disposed; returns True when that collection holds any row.
        ''' </summary>
        Public Function ExistsInDatabase(ByVal Material As SpeedsFeeds.Material) As Boolean
            Dim count As Integer
            Dim PartMaterialCollection As New SpeedsFeeds.Materials
            PartMaterialCollection.Fill(Material.Id)
            count = PartMaterialCollection.Count
            PartMaterialCollection.Dispose()
            If count > 0 Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Deleted removes the material row itself. Removed, set by RemoveFromGroup, only drops
        ''' this material's index entry in the group, resolving and keeping the group id the same
        ''' way DatabaseAddItem does. Other states run no SQL.
        ''' </summary>
        Protected Overrides Sub DatabaseDeleteItem(ByVal obj As DataObjectBase)
            Dim Material As SpeedsFeeds.Material = obj
            Select Case Material.State
                Case DataObjectBase.ObjectState.Deleted
                    Database.DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterial.Delete(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, GetDeleteParameters(obj))
                Case DataObjectBase.ObjectState.Removed
                    Dim l_speedUtil As New SpeedFeedUtilities
                    If m_MaterialGroupId.Equals(Nothing) Then
                        If Not MaterialClassId.Equals(Nothing) AndAlso Not m_MaterialConditionId.Equals(Nothing) Then
                            m_MaterialGroupId = l_speedUtil.GetPartMaterialGroupId(MaterialClassId, m_MaterialConditionId, Material.StandardId)
                        End If
                    End If
                    If Not m_MaterialGroupId.Equals(Nothing) Then
                        l_speedUtil.DeletePartMaterialIndex(m_MaterialGroupId, Material.Id)
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' Updates Id, Name, UserFlag and StandardId with the same four parameters that an insert
        ''' uses.
        ''' </summary>
        Protected Overrides Sub DatabaseUpdateItem(ByVal obj As DataObjectBase)
            Database.DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterial.Update(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, GetUpdateParameters(obj))
        End Sub

        ''' <summary>
        ''' Four slots, indexes 0 to 3, for Id, Name, UserFlag and StandardId; GetUpdateParameters
        ''' builds the same set.
        ''' </summary>
        Protected Overrides Function GetAddParameters(ByVal obj As DataObjectBase) As System.Data.SqlClient.SqlParameter()
            Dim Material As SpeedsFeeds.Material = obj
            Dim Parameters(3) As System.Data.SqlClient.SqlParameter
            Parameters(0) = New System.Data.SqlClient.SqlParameter("@Id", Material.Id)
            Parameters(1) = New System.Data.SqlClient.SqlParameter("@Name", Material.Name)
            Parameters(2) = New System.Data.SqlClient.SqlParameter("@UserFlag", Material.UserFlag)
            Parameters(3) = New System.Data.SqlClient.SqlParameter("@StandardId", Material.StandardId)
            Return Parameters
        End Function

        Protected Overrides Function GetUpdateParameters(ByVal obj As DataObjectBase) As System.Data.SqlClient.SqlParameter()
            Dim Material As SpeedsFeeds.Material = obj
            Dim Parameters(3) As System.Data.SqlClient.SqlParameter
            Parameters(0) = New System.Data.SqlClient.SqlParameter("@Id", Material.Id)
            Parameters(1) = New System.Data.SqlClient.SqlParameter("@Name", Material.Name)
            Parameters(2) = New System.Data.SqlClient.SqlParameter("@UserFlag", Material.UserFlag)
            Parameters(3) = New System.Data.SqlClient.SqlParameter("@StandardId", Material.StandardId)
            Return Parameters
        End Function

        Protected Overrides Function GetDeleteParameters(ByVal obj As DataObjectBase) As System.Data.SqlClient.SqlParameter()
            Dim Material As SpeedsFeeds.Material = obj
            Dim Parameters(0) As System.Data.SqlClient.SqlParameter
            Parameters(0) = New System.Data.SqlClient.SqlParameter("@PartMaterialId", Material.Id)

            Return Parameters
        End Function

#Region "General Collection Stuff"

        ''' <summary>
        ''' This is the worker function to fill the collection
        ''' </summary>
        Private Sub Internal_FillFromTable()
            ' With no table there are no events and no change to the list.
            If m_ThreadParamTable Is Nothing Then Exit Sub

            RaiseEvent_OnBeginFill()

            Me.BeginUpdate()


            Dim l_table As DataTable = m_ThreadParamTable

            ' Column positions are found by name once; a missing column gives -1, and the row
            ' reads below then fail.
            Dim l_IdColumn As Integer = l_table.Columns.IndexOf("_Id")
            Dim l_NameColumn As Integer = l_table.Columns.IndexOf("_Name")
            Dim l_StandardIdColumn As Integer = l_table.Columns.IndexOf("_StandardId")
            Dim l_UserFlagColumn As Integer = l_table.Columns.IndexOf("_UserFlag")
            Dim l_Row As DataRow
            For Each l_Row In l_table.Rows
                Dim l_Id As Guid = l_Row.Item(l_IdColumn)
                Dim l_Name As String = l_Row.Item(l_NameColumn)
                ' UserFlag and Name are converted directly from the row, so a DBNull in either
                ' column raises a cast error.
                Dim l_UserFlag As Integer = l_Row.Item(l_UserFlagColumn)
                Dim l_StandardId As Guid = l_Row.Item(l_StandardIdColumn)
                Dim l_Material As Material = New Material(l_Id, l_Name, l_UserFlag, l_StandardId)
                ' Add here has no duplicate check, so repeated rows in the result become repeated
                ' items with the same Id.
                Me.Add(l_Material)

                ' Each loaded item is set to Unchanged inside a BeginEdit/EndEdit pair after it is
                ' added, whatever state the constructor gave it.
                l_Material.BeginEdit()
                l_Material.State = DataObjectBase.ObjectState.Unchanged
                l_Material.EndEdit()
            Next
            ' The table is disposed once all its rows have been turned into items.
            l_table.Dispose()


            Me.EndUpdate()

            RaiseEvent_OnFillComplete()
        End Sub


        ''' <summary>
        ''' Records the table we just filled, starts new threaded filling process if asynchronous
        ''' </summary>
        Private Sub FillFromTable(ByVal Table As Object)
            ' Stores the table in the shared field that Internal_FillFromTable reads, because that
            ' method takes no arguments. In asynchronous mode this method returns while items are
            ' still being added.
            m_ThreadParamTable = Table

            If Me.Asynchronous = True Then
                Dim thdFill As New System.Threading.Thread(AddressOf Internal_FillFromTable)
                thdFill.Start()
                m_FillThread = thdFill
            Else
                Internal_FillFromTable()
            End If

        End Sub

        ''' <summary>
        ''' Marks the material Removed before taking it out of the list, so DatabaseDeleteItem, when
        ''' it receives the item, drops only the group index and keeps the material row.
        ''' </summary>
        Public Overloads Sub RemoveFromGroup(ByVal Material As SpeedsFeeds.Material)
            Material.State = DataObjectBase.ObjectState.Removed
            List.Remove(Material)
        End Sub


#End Region

#Region "IList Implementation"
        ''' <summary>
        ''' No duplicate check is made, unlike MaterialConditions.Add; Parent is set to this
        ''' collection before the item is appended.
        ''' </summary>
        Public Overloads Sub Add(ByVal Material As SpeedsFeeds.Material)
            Material.Parent = Me
            List.Add(Material)
        End Sub

        ''' <summary>
        ''' Compares by reference through the list, not by Id; use Find to test for an Id.
        ''' </summary>
        Public Overloads Function Contains(ByVal Material As SpeedsFeeds.Material) As Boolean
            Return List.Contains(Material)
        End Function

        Public Overloads Function IndexOf(ByVal Material As SpeedsFeeds.Material) As Integer
            Return List.IndexOf(Material)
        End Function

        Public Overloads Sub Insert(ByVal index As Integer, ByVal Material As SpeedsFeeds.Material)
            Material.Parent = Me
            List.Insert(index, Material)
        End Sub

        Default Public Overloads Property Item(ByVal index As Integer) As Material
            Get
                Return List.Item(index)
            End Get
            Set(ByVal value As Material)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Lookup by Id that throws with the Globals.Strings entry String17 when no item matches.
        ''' In the setter, an unknown Id makes Find return Nothing and IndexOf return -1, so the
        ''' index setter fails and the error is rethrown with that message.
        ''' </summary>
        Default Public Overloads Property Item(ByVal Id As Guid) As Material
            Get
                Dim LMaterial As Material = Find(Id)
                If LMaterial Is Nothing Then Throw New Exception(Globals.Strings("String17"))
                Return Me.Find(Id)
            End Get
            Set(ByVal value As Material)
                Try
                    Item(Me.IndexOf(Me.Find(Id))) = value
                Catch ex As Exception
                    Throw New Exception(Globals.Strings("String17"))
                End Try
            End Set
        End Property

        ''' <summary>
        ''' Returns the first item whose Id matches, scanning in list order, or Nothing when none
        ''' matches.
        ''' </summary>
        Public Shadows Function Find(ByVal ID As Guid) As Material
            Dim MaterialItem As Material
            For Each MaterialItem In Me
                If MaterialItem.Id.Equals(ID) Then
                    Return MaterialItem
                End If
            Next
            Return Nothing

        End Function

        ''' <summary>
        ''' Plain list removal; unlike RemoveFromGroup, the item's State is not changed.
        ''' </summary>
        Public Overloads Sub Remove(ByVal Material As SpeedsFeeds.Material)
            List.Remove(Material)
        End Sub
        Protected Overrides Function BindingListAddNew() As Object
            ' The new item is appended before CancelAddNew is hooked, so that a cancelled new row
            ' can be taken out again.
            Dim l_Material As Material = New Material(True)
            Me.Add(l_Material)
            AddHandler l_Material.CancelAddNew, AddressOf CancelAddNew
            Return l_Material
        End Function

        Private Sub CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectBase.DataObjectCancelEventArgs)
            Dim l_Material As Material
            l_Material = Sender
            ' Removes the item only when the event asks for it, but always unhooks, so each new
            ' item's handler runs at most once.
            If e.Remove = True Then List.Remove(l_Material)
            RemoveHandler l_Material.CancelAddNew, AddressOf CancelAddNew
        End Sub

#End Region


    End Class
End Namespace
