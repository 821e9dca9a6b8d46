' Keeps an in-memory list of material conditions loaded from the PartMaterialCondition SQL
' queries, and writes changes back to them. Each Fill method records the class filter in
' m_MaterialClassId, waits with WaitForFill, clears the list, runs one query and passes the result
' to FillFromTable. FillFromTable builds the items inline, or on a new thread when Asynchronous is
' True. The overridden DatabaseAddItem, DatabaseDeleteItem and DatabaseUpdateItem turn item
' changes into SQL, and use m_MaterialClassId to create or drop the link between a condition and
' its material class through SpeedFeedUtilities. Items are matched by Id, and Add ignores an item
' whose Id is already present.
Namespace Collections.SpeedsFeeds
    Public Class MaterialConditions
        Inherits DataObjectCollectionBase

        Public Sub New()
            MyBase.New(GetType(MaterialCondition))

            Name = "MaterialConditions"
        End Sub

        ''' <summary>
        ''' Returns the names in current list order, one per item; an empty collection gives an
        ''' empty list, never Nothing.
        ''' </summary>
        Public Overrides Function GetNames() As System.Collections.Generic.List(Of String)
            Dim l_List As New System.Collections.Generic.List(Of String)

            Dim l_Item As MaterialCondition
            For Each l_Item In Me
                l_List.Add(l_Item.Name)
            Next
            Return l_List
        End Function

        Public Overrides Function CanSave() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Loads the conditions for one class, material and standard. The class id is stored first
        ''' so that a later DatabaseAddItem or DatabaseDeleteItem can link or unlink saved
        ''' conditions against that class. l_Parameters(2) declares three slots, indexes 0 to 2,
        ''' matching the three named parameters.
        ''' </summary>
        Public Sub FillByClass_Material_Standard(ByVal MaterialClassId As Guid, ByVal MaterialId As Guid, ByVal StandardId As Guid)
            m_MaterialClassId = MaterialClassId
            Me.WaitForFill()
            Me.Clear()

            Dim l_Table As Object

            Dim l_Parameters(2) As System.Data.SqlClient.SqlParameter

            l_Parameters(0) = New System.Data.SqlClient.SqlParameter("@ClassId", MaterialClassId)
            l_Parameters(1) = New System.Data.SqlClient.SqlParameter("@MaterialId", MaterialId)
            l_Parameters(2) = New System.Data.SqlClient.SqlParameter("@StandardId", StandardId)

            l_Table = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterialCondition.GetByMaterial(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, l_Parameters)

            FillFromTable(l_Table)
        End Sub

        ''' <summary>
        ''' Same flow as FillByClass_Material_Standard without the material filter; l_Parameters(1)
        ''' gives two slots, one for class and one for standard.
        ''' </summary>
        Public Sub FillByClass_Standard(ByVal MaterialClassId As Guid, ByVal StandardId As Guid)
            m_MaterialClassId = MaterialClassId
            Me.WaitForFill()
            Me.Clear()

            Dim l_Table As Object

            Dim l_Parameters(1) As System.Data.SqlClient.SqlParameter

            l_Parameters(0) = New System.Data.SqlClient.SqlParameter("@ClassId", MaterialClassId)
            l_Parameters(1) = New System.Data.SqlClient.SqlParameter("@StandardId", StandardId)

            l_Table = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterialCondition.GetByClassId(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, l_Parameters)

            FillFromTable(l_Table)
        End Sub

        ''' <summary>
        ''' Loads every condition for the class whatever its standard, and still records the class
        ''' id for later group links.
        ''' </summary>
        Public Sub FillByClass(ByVal MaterialClassId As Guid)
            m_MaterialClassId = MaterialClassId
            Me.WaitForFill()
            Me.Clear()

            Dim l_Table As Object

            Dim l_Parameters(0) As System.Data.SqlClient.SqlParameter

            l_Parameters(0) = New System.Data.SqlClient.SqlParameter("@ClassId", MaterialClassId)

            l_Table = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterialCondition.GetByClass(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, l_Parameters)

            FillFromTable(l_Table)
        End Sub

        ''' <summary>
        ''' Clears the class id, so conditions added after this fill are inserted without any class
        ''' link, and removed ones are looked up with an unset class id.
        ''' </summary>
        Public Sub FillByStandard(ByVal StandardId As Guid)
            m_MaterialClassId = Nothing
            Me.WaitForFill()
            Me.Clear()

            Dim l_Table As Object

            Dim l_Parameters(0) As System.Data.SqlClient.SqlParameter

            l_Parameters(0) = New System.Data.SqlClient.SqlParameter("@StandardId", StandardId)

            l_Table = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterialCondition.GetAllByStandard(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, l_Parameters)

            FillFromTable(l_Table)
        End Sub

        ''' <summary>
        ''' Loads the rows that GetById returns for one condition id; ExistsInDatabase relies on
        ''' this overload to test whether such a row exists.
        ''' </summary>
        Public Overloads Sub Fill(ByVal PartMaterialConditionId As Guid)
            m_MaterialClassId = Nothing
            Me.WaitForFill()
            Me.Clear()

            Dim l_Table As Object

            Dim l_Parameters(0) As System.Data.SqlClient.SqlParameter

            l_Parameters(0) = New System.Data.SqlClient.SqlParameter("@PartMaterialConditionId", PartMaterialConditionId)

            l_Table = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterialCondition.GetById(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, l_Parameters)

            FillFromTable(l_Table)
        End Sub

        ''' <summary>
        ''' Loads all conditions, passing Nothing as the parameter array, and clears the class id.
        ''' </summary>
        Public Overrides Sub Fill()
            m_MaterialClassId = Nothing
            Me.WaitForFill()
            Me.Clear()

            Dim l_Table As Object

            l_Table = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterialCondition.GetAll(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, Nothing)
            FillFromTable(l_Table)
        End Sub

        ''' <summary>
        ''' Class filter of the last fill; it is unset after Fill, Fill(Guid) and FillByStandard.
        ''' DatabaseAddItem links a condition to a class only when this is set.
        ''' </summary>
        Private m_MaterialClassId As Guid
        Public ReadOnly Property MaterialClassId() As Guid
            Get
                Return m_MaterialClassId
            End Get
        End Property
        ''' <summary>
        ''' Detaches a condition from the current class rather than deleting it: the Removed state
        ''' makes DatabaseDeleteItem drop only the group link and leave the condition row in place.
        ''' </summary>
        Public Overloads Sub RemoveFromGroup(ByVal MaterialCondition As SpeedsFeeds.MaterialCondition)
            MaterialCondition.State = DataObjectBase.ObjectState.Removed
            List.Remove(MaterialCondition)
        End Sub
        ''' <summary>
        ''' Inserts the condition row only when ExistsInDatabase finds no row with its Id, so a
        ''' condition already stored is reused rather than inserted again. When the collection was
        ''' filled by class, it then looks for a group joining class, condition and standard, and
        ''' adds one only if the lookup returns unset, so saving twice does not add a second link.
        ''' Example: after FillByClass(c), adding an existing condition k with standard s skips the
        ''' insert and creates the group (c, k, s) if it is missing.
        ''' </summary>
        Protected Overrides Sub DatabaseAddItem(ByVal obj As DataObjectBase)
            Dim c_materialcond As MaterialCondition
            c_materialcond = obj
            If Not ExistsInDatabase(c_materialcond) Then
                Database.DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterialCondition.Add(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, GetAddParameters(obj))
            End If
            Dim l_speedUtil As New SpeedFeedUtilities
            Dim idgroup As Guid = Nothing
            If Not MaterialClassId.Equals(Nothing) Then
                idgroup = l_speedUtil.GetPartMaterialGroupId(MaterialClassId, c_materialcond.Id, c_materialcond.StandardId)
                If idgroup.Equals(Nothing) Then
                    l_speedUtil.AddPartMaterialGroup(MaterialClassId, c_materialcond.Id, c_materialcond.StandardId)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Checks the database, not this list: a separate collection is filled with Fill(Id), its
        ''' count is read and the collection is disposed. True means at least one row came back for
        ''' that Id.
        ''' </summary>
        Public Function ExistsInDatabase(ByVal MaterialCondition As SpeedsFeeds.MaterialCondition) As Boolean
            Dim count As Integer
            Dim PartMaterialConditionCollection As New SpeedsFeeds.MaterialConditions
            PartMaterialConditionCollection.Fill(MaterialCondition.Id)
            count = PartMaterialConditionCollection.Count
            PartMaterialConditionCollection.Dispose()
            If count > 0 Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Chooses by item state. Deleted removes the condition row itself through
        ''' GetDeleteParameters. Removed, set by RemoveFromGroup, deletes only the group joining the
        ''' current class, the condition and its standard, and does nothing if no group is found.
        ''' Any other state runs no SQL.
        ''' </summary>
        Protected Overrides Sub DatabaseDeleteItem(ByVal obj As DataObjectBase)
            Dim MaterialCondition As MaterialCondition = obj
            Select Case MaterialCondition.State
                Case DataObjectBase.ObjectState.Deleted
                    Database.DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterialCondition.Delete(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, GetDeleteParameters(obj))
                Case DataObjectBase.ObjectState.Removed
                    Dim l_speedUtil As New SpeedFeedUtilities
                    Dim idgroup As Guid = Nothing
                    idgroup = l_speedUtil.GetPartMaterialGroupId(MaterialClassId, MaterialCondition.Id, MaterialCondition.StandardId)
                    If Not idgroup.Equals(Nothing) Then
                        l_speedUtil.DeletePartMaterialGroup(idgroup)
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' Updates Id, Name and StandardId with the same three parameters that an insert uses.
        ''' </summary>
        Protected Overrides Sub DatabaseUpdateItem(ByVal obj As DataObjectBase)
            Database.DataBaseUtilities.ExecuteSql(SQLProcedures.PartMaterialCondition.Update(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, GetUpdateParameters(obj))
        End Sub

        ''' <summary>
        ''' Three slots, indexes 0 to 2, for Id, Name and StandardId; GetUpdateParameters builds the
        ''' identical set.
        ''' </summary>
        Protected Overrides Function GetAddParameters(ByVal obj As DataObjectBase) As System.Data.SqlClient.SqlParameter()
            Dim MaterialCondition As MaterialCondition = obj
            Dim Parameters(2) As System.Data.SqlClient.SqlParameter
            Parameters(0) = New System.Data.SqlClient.SqlParameter("@Id", MaterialCondition.Id)
            Parameters(1) = New System.Data.SqlClient.SqlParameter("@Name", MaterialCondition.Name)
            Parameters(2) = New System.Data.SqlClient.SqlParameter("@StandardId", MaterialCondition.StandardId)

            Return Parameters
        End Function

        Protected Overrides Function GetUpdateParameters(ByVal obj As DataObjectBase) As System.Data.SqlClient.SqlParameter()
            Dim MaterialCondition As MaterialCondition = obj
            Dim Parameters(2) As System.Data.SqlClient.SqlParameter
            Parameters(0) = New System.Data.SqlClient.SqlParameter("@Id", MaterialCondition.Id)
            Parameters(1) = New System.Data.SqlClient.SqlParameter("@Name", MaterialCondition.Name)
            Parameters(2) = New System.Data.SqlClient.SqlParameter("@StandardId", MaterialCondition.StandardId)
            Return Parameters
        End Function

        Protected Overrides Function GetDeleteParameters(ByVal obj As DataObjectBase) As System.Data.SqlClient.SqlParameter()
            Dim MaterialCondition As MaterialCondition = obj
            Dim Parameters(0) As System.Data.SqlClient.SqlParameter
            Parameters(0) = New System.Data.SqlClient.SqlParameter("@PartMaterialConditionId", MaterialCondition.Id)

            Return Parameters
        End Function

#Region "General Collection Stuff"

        ''' <summary>
        ''' This is the worker function to fill the collection
        ''' </summary>
        Private Sub Internal_FillFromTable()
            ' Returns without raising any fill events when no table was handed over.
            If m_ThreadParamTable Is Nothing Then Exit Sub

            RaiseEvent_OnBeginFill()

            ' BeginUpdate and EndUpdate bracket the whole load, and OnBeginFill and OnFillComplete
            ' are raised outside them.
            Me.BeginUpdate()


            Dim l_table As DataTable = m_ThreadParamTable

            ' Column positions are found by name once, before the loop; a result without one of
            ' these columns yields -1 here, and the row reads below then fail.
            Dim l_IdColumn As Integer = l_table.Columns.IndexOf("_Id")
            Dim l_NameColumn As Integer = l_table.Columns.IndexOf("_Name")
            Dim l_StandardIdColumn As Integer = l_table.Columns.IndexOf("_StandardId")
            Dim l_Row As DataRow
            For Each l_Row In l_table.Rows
                Dim l_Id As Guid = l_Row.Item(l_IdColumn)
                ' Name is converted directly from the row, so a DBNull name raises a cast error.
                Dim l_Name As String = l_Row.Item(l_NameColumn)
                Dim l_StandardId As Guid = l_Row.Item(l_StandardIdColumn)

                Dim MaterialCondition As MaterialCondition = New MaterialCondition(l_Id, l_Name, l_StandardId)
                ' Add skips a row whose Id is already in the list, so when the result holds
                ' duplicate rows only the first is kept.
                Me.Add(MaterialCondition)

                ' Each loaded item is set to Unchanged inside a BeginEdit/EndEdit pair after it is
                ' added, whatever state the constructor gave it.
                MaterialCondition.BeginEdit()
                MaterialCondition.State = DataObjectBase.ObjectState.Unchanged
                MaterialCondition.EndEdit()
            Next
            ' The table is disposed here, once all its rows have been copied into items.
            l_table.Dispose()


            Me.EndUpdate()

            RaiseEvent_OnFillComplete()
        End Sub


        ''' <summary>
        ''' Records the table we just filled, starts new threaded filling process if asynchronous
        ''' </summary>
        Private Sub FillFromTable(ByVal Table As Object)
            ' The table goes into the shared field because the thread entry point takes no
            ' arguments. In asynchronous mode this call returns before the items exist, and
            ' m_FillThread holds the running thread.
            m_ThreadParamTable = Table

            If Me.Asynchronous = True Then
                Dim thdFill As New System.Threading.Thread(AddressOf Internal_FillFromTable)
                m_FillThread = thdFill
                thdFill.Start()
            Else
                Internal_FillFromTable()
            End If

        End Sub

#End Region

#Region "IList Implementation"

        Public Sub Add(ByVal MaterialCondition As SpeedsFeeds.MaterialCondition)
            ' Duplicates are judged by Id through Find, not by reference; a second object with an
            ' Id already present is ignored, and its Parent is left untouched.
            If Me.Contains(MaterialCondition) = True Then Exit Sub
            MaterialCondition.Parent = Me
            List.Add(MaterialCondition)
        End Sub

        Public Function Contains(ByVal MaterialCondition As SpeedsFeeds.MaterialCondition) As Boolean
            Dim found As MaterialCondition = Find(MaterialCondition.Id)
            Return Not (found Is Nothing)
        End Function

        Public Function IndexOf(ByVal MaterialCondition As SpeedsFeeds.MaterialCondition) As Integer
            Return List.IndexOf(MaterialCondition)
        End Function

        ''' <summary>
        ''' Unlike Add, no Id check is made here, so Insert can place a second item whose Id is
        ''' already present.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal MaterialCondition As SpeedsFeeds.MaterialCondition)
            MaterialCondition.Parent = Me
            List.Insert(index, MaterialCondition)
        End Sub

        Default Public Shadows Property Item(ByVal index As Integer) As MaterialCondition
            Get
                Return List.Item(index)
            End Get
            Set(ByVal value As MaterialCondition)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Lookup by Id: the getter throws with the Globals.Strings entry String17 when no item
        ''' matches. In the setter, an unknown Id makes Find return Nothing and IndexOf return -1,
        ''' so the index setter fails and the error is rethrown with that same message.
        ''' </summary>
        Default Public Shadows Property Item(ByVal Id As Guid) As MaterialCondition
            Get
                Dim found As MaterialCondition = Find(Id)
                If found Is Nothing Then Throw New Exception(Globals.Strings("String17"))

                Return Me.Find(Id)
            End Get
            Set(ByVal value As MaterialCondition)
                Try
                    Item(Me.IndexOf(Me.Find(Id))) = value
                Catch ex As Exception
                    Throw New Exception(Globals.Strings("String17"))
                End Try
            End Set
        End Property

        ''' <summary>
        ''' Linear scan that returns the first item with a matching Id, or Nothing when none
        ''' matches.
        ''' </summary>
        Public Function Find(ByVal ID As Guid) As MaterialCondition
            For Each MaterialCondition As MaterialCondition In Me
                If MaterialCondition.Id.Equals(ID) Then
                    Return MaterialCondition
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Plain list removal; unlike RemoveFromGroup, the item's State is not changed.
        ''' </summary>
        Public Overloads Sub Remove(ByVal MaterialCondition As SpeedsFeeds.MaterialCondition)
            List.Remove(MaterialCondition)
        End Sub

        Protected Overrides Function BindingListAddNew() As Object
            ' The new item is added first and then hooked to CancelAddNew, so that a cancelled new
            ' row can be taken out again.
            Dim l_MaterialCondition As MaterialCondition = New MaterialCondition(True)
            Me.Add(l_MaterialCondition)
            AddHandler l_MaterialCondition.CancelAddNew, AddressOf CancelAddNew
            Return l_MaterialCondition
        End Function

        Private Sub CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectBase.DataObjectCancelEventArgs)
            Dim l_MaterialCondition As MaterialCondition
            l_MaterialCondition = Sender
            ' Removes the item only when the event asks for it, but always unhooks, so the handler
            ' runs at most once for each new item.
            If e.Remove = True Then List.Remove(l_MaterialCondition)
            RemoveHandler l_MaterialCondition.CancelAddNew, AddressOf CancelAddNew
        End Sub

#End Region

    End Class
End Namespace
