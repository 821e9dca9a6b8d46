' Keeps an in-memory list of Key objects in step with the database, both as a standalone table and
' as an ordered index linked to one feature type. Each Fill method clears the list, runs one
' query, and passes the result to FillFromTable, which builds the items inline or on a new thread.
' m_FeatureTypeID is shared state: FillByFeatureType sets it, and the other fills reset it to an
' empty Guid. The add, delete and update overrides read it, so index rows with priorities are
' written only after a feature-type fill.
Imports BRIVORIO.KBMDAL.Collections.Base
Imports System.Data.SqlClient
Imports BRIVORIO.KBMDAL.Database
Namespace Collections.PartsFeaturesProcesses
	Public Class Keys
		Inherits DataObjectCollectionBase

        Public Sub New()
            MyBase.New(GetType(Key))
            Name = "Keys"
        End Sub

        ''' <summary>
        ''' Saving depends only on the KnowledgeBase_Engine license feature being valid, not on the
        ''' collection's contents.
        ''' </summary>
        Public Overrides Function CanSave() As Boolean
            Return Globals.ESPRITLicense.FeatureValid(LicenseUtilities.ESPRITLicense.LicenseFeature.KnowledgeBase_Engine, True)
        End Function

        ''' <summary>
        ''' Resets the feature type to an empty Guid before loading, so a collection filled by id
        ''' never writes index rows when it is saved.
        ''' </summary>
        Public Overloads Sub Fill(ByVal KeyId As Guid)
            WaitForFill()
            m_FeatureTypeID = New Guid
            Clear()
            Dim Table As Object
            Dim SqlParams(0) As SqlParameter
            SqlParams(0) = New SqlParameter("@Id", KeyId)
            Table = DataBaseUtilities.ExecuteSQL(BRIVORIO.KBMDAL.SQLProcedures.Key.GetById, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, SqlParams)
            FillFromTable(Table)
        End Sub

        Public Overrides Sub Fill()
            WaitForFill()
            m_FeatureTypeID = New Guid
            Clear()
            Dim Table As Object
            Table = DataBaseUtilities.ExecuteSQL(BRIVORIO.KBMDAL.SQLProcedures.Key.GetAll, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Nothing)
            FillFromTable(Table)
        End Sub

        ''' <summary>
        ''' Loads through the GetAllOrphans query and also clears the feature type context, like the
        ''' plain Fill.
        ''' </summary>
        Public Sub FillByOrphans()
            WaitForFill()
            m_FeatureTypeID = New Guid
            Clear()
            Dim Table As Object
            Table = DataBaseUtilities.ExecuteSQL(BRIVORIO.KBMDAL.SQLProcedures.Key.GetAllOrphans, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Nothing)
            FillFromTable(Table)
        End Sub

        ''' <summary>
        ''' Remembers the feature type before loading, so Internal_FillFromTable numbers priorities
        ''' and later saves maintain this feature type's index rows.
        ''' </summary>
        Public Overloads Sub FillByFeatureType(ByVal FeatureTypeId As Guid)
            WaitForFill()
            m_FeatureTypeID = FeatureTypeId
            Clear()
            Dim Table As Object
            Dim SqlParams(0) As SqlParameter
            SqlParams(0) = New SqlParameter("@Id", FeatureTypeId)
            Table = DataBaseUtilities.ExecuteSQL(BRIVORIO.KBMDAL.SQLProcedures.Key.GetByFeatureTypeId, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, SqlParams)
            FillFromTable(Table)
        End Sub

        ''' <summary>
        ''' Checks the database rather than this list by filling a separate Keys instance by id; a
        ''' count of zero means no key row with that id was returned.
        ''' </summary>
        Private Function ItemExistsInDB(ByVal Key As Key) As Boolean
            Dim DBCollection As New Keys
            DBCollection.Fill(Key.Id)
            If DBCollection.Count = 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' An empty Guid means no feature type context; every database override compares against
        ''' New Guid before touching index rows.
        ''' </summary>
        Private m_FeatureTypeID As Guid
        Public ReadOnly Property FeatureTypeID() As Guid
            Get
                Return m_FeatureTypeID
            End Get
        End Property

        ''' <summary>
        ''' Marks the key Removed before dropping it from the list; DatabaseDeleteItem uses the
        ''' Removed state to delete only the feature type link and keep the key row.
        ''' </summary>
        Public Sub RemoveFromFeatureType(ByVal Key As Key)
            Key.State = DataObjectBase.ObjectState.Removed
            Me.List.Remove(Key)
        End Sub

        Public Overrides Function GetNames() As System.Collections.Generic.List(Of String)
            Dim Names As New List(Of String)
            For Each Key As Key In Me
                Names.Add(Key.Caption)
            Next
            Return Names
        End Function

        Protected Overrides Sub DatabaseAddItem(ByVal obj As DataObjectBase)
            Dim Keyt As Key = obj
            ' Inserts the key row only when no row with this id exists, so adding an existing key
            ' to a feature type reuses it.
            If Not ItemExistsInDB(Keyt) = True Then
                Dim AddSql As String = SQLProcedures.Key.Add
                Dim AddParams() As SqlParameter
                AddParams = GetAddParameters(obj)
                DataBaseUtilities.ExecuteSQL(AddSql, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, AddParams)
            End If
            ' Writes the index link only for items still in Added state and only when the
            ' collection is tied to a feature type.
            If FeatureTypeID.Equals(New Guid) = False Then
                If obj.State = DataObjectBase.ObjectState.Added Then
                    Dim AddParam(2) As SqlParameter
                    AddParam(0) = New SqlParameter("@FeatureTypeId", FeatureTypeID)
                    AddParam(1) = New SqlParameter("@KeyId", Keyt.Id)
                    AddParam(2) = New SqlParameter("@Priority", Keyt.Priority)
                    DataBaseUtilities.ExecuteSQL(SQLProcedures.Key.IndexAdd, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, AddParam)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Handles two states: Deleted removes the key row itself, Removed removes only the link,
        ''' and any other state does nothing.
        ''' </summary>
        Protected Overrides Sub DatabaseDeleteItem(ByVal obj As DataObjectBase)
            Dim Gkey As Key = obj
            Select Case Gkey.State
                Case DataObjectBase.ObjectState.Deleted
                    If ItemExistsInDB(Gkey) = True Then
                        Dim DelSql As String = SQLProcedures.Key.Delete
                        Dim DelParams() As SqlParameter
                        DelParams = GetDeleteParameters(obj)
                        DataBaseUtilities.ExecuteSQL(DelSql, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, DelParams)
                    End If
                Case DataObjectBase.ObjectState.Removed
                    ' A removed key is first made sure to exist as a key row, so dropping the link
                    ' never leaves the key missing from the key table.
                    If Not ItemExistsInDB(Gkey) Then
                        Dim AddSql As String = SQLProcedures.Key.Add
                        Dim AddParams() As SqlParameter
                        AddParams = GetAddParameters(obj)
                        DataBaseUtilities.ExecuteSQL(AddSql, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, AddParams)
                    End If
                    If Me.FeatureTypeID.Equals(New Guid) = False Then
                        Dim Params(1) As SqlParameter
                        Params(0) = New SqlParameter("@KeyId", Gkey.Id)
                        Params(1) = New SqlParameter("@FeatureTypeId", FeatureTypeID)
                        DataBaseUtilities.ExecuteSQL(SQLProcedures.Key.IndexDelete, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, Params)
                    End If
            End Select
        End Sub

        Protected Overrides Sub DatabaseUpdateItem(ByVal obj As DataObjectBase)
            Dim UpdateSql As String = SQLProcedures.Key.Update
            Dim UpdateParams() As SqlParameter
            UpdateParams = GetUpdateParameters(obj)
            DataBaseUtilities.ExecuteSQL(UpdateSql, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, UpdateParams)
            Dim Gkey As Key = obj
            ' Passes the same key and feature type ids as both the original and the new values, so
            ' the index row keeps its identity and only its priority changes.
            If FeatureTypeID.Equals(New Guid) = False Then
                Dim Params(4) As SqlParameter
                Params(0) = New SqlParameter("@KeyIdOriginal", Gkey.Id)
                Params(1) = New SqlParameter("@FeatureTypeIdOriginal", FeatureTypeID)
                Params(2) = New SqlParameter("@KeyId", Gkey.Id)
                Params(3) = New SqlParameter("@FeatureTypeId", FeatureTypeID)
                Params(4) = New SqlParameter("@Priority", Gkey.Priority)
                DataBaseUtilities.ExecuteSQL(SQLProcedures.Key.IndexUpdate, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, Params)
            End If
        End Sub

        Protected Overrides Function GetAddParameters(ByVal obj As DataObjectBase) As System.Data.SqlClient.SqlParameter()
            Dim theKey As Key = obj
            Dim Param(3) As SqlParameter
            Param(0) = New SqlParameter("@Id", theKey.Id)
            Param(1) = New SqlParameter("@Name", theKey.Name)
            Param(2) = New SqlParameter("@Description", theKey.Description)
            Param(3) = New SqlParameter("@Caption", theKey.Caption)
            Return Param
        End Function

        Protected Overrides Function GetUpdateParameters(ByVal obj As DataObjectBase) As System.Data.SqlClient.SqlParameter()
            Dim theKey As Key = obj
            Dim Param(3) As SqlParameter
            Param(0) = New SqlParameter("@Id", theKey.Id)
            Param(1) = New SqlParameter("@Name", theKey.Name)
            Param(2) = New SqlParameter("@Description", theKey.Description)
            Param(3) = New SqlParameter("@Caption", theKey.Caption)
            Return Param
        End Function

        Protected Overrides Function GetDeleteParameters(ByVal obj As DataObjectBase) As System.Data.SqlClient.SqlParameter()
            Dim theKey As Key = obj
            Dim Param(0) As SqlParameter
            Param(0) = New SqlParameter("@Id", theKey.Id)
            Return Param
        End Function

        ''' <summary>
        ''' Runs either on the calling thread or on the fill thread, and reads its input only from
        ''' the shared m_ThreadParamTable field.
        ''' </summary>
        Private Sub Internal_FillFromTable()
            If m_ThreadParamTable Is Nothing Then
                Exit Sub
            End If

            RaiseEvent_OnBeginFill()
            BeginUpdate()
            Dim tbl As DataTable = m_ThreadParamTable
            Dim CaptionCol As Integer
            Dim DescCol As Integer
            Dim IdCol As Integer
            Dim NameCol As Integer
            Dim newItem As Key

            ' Columns are found by name, so their order in the query result does not matter.
            IdCol = tbl.Columns.IndexOf("_Id")
            NameCol = tbl.Columns.IndexOf("_Name")
            DescCol = tbl.Columns.IndexOf("_Description")
            CaptionCol = tbl.Columns.IndexOf("_Caption")

            ' Priorities follow row order starting at 1: a feature-type fill returning three rows
            ' gives priorities 1, 2 and 3, and other fills leave Priority unset.
            Dim Pri As Integer = 1
            For Each row As DataRow In tbl.Rows
                newItem = New Key(CType(row(IdCol), Guid), CType(row(NameCol), String), CType(row(CaptionCol), String), CType(row(DescCol), String))
                Add(newItem)
                newItem.BeginEdit()


                'Order is important here - first set priority then state
                If Not Me.FeatureTypeID.Equals(New Guid) Then
                    newItem.Priority = Pri
                    Pri += 1
                End If
                newItem.State = DataObjectBase.ObjectState.Unchanged
                newItem.EndEdit()
            Next

            ' The table is disposed once all rows are copied into Key objects, so it cannot be
            ' reused after a fill.
            tbl.Dispose()
            EndUpdate()
            RaiseEvent_OnFillComplete()

        End Sub

        Private Overloads Sub FillFromTable(ByVal Table As Object)

            ' The table passes to Internal_FillFromTable through a field because a thread started
            ' from a method address takes no argument.
            m_ThreadParamTable = Table

            ' When Asynchronous is set, the fill thread is stored in m_FillThread and this method
            ' returns before any items are added.
            If Asynchronous Then
                Dim t As System.Threading.Thread = New System.Threading.Thread(AddressOf Internal_FillFromTable)
                m_FillThread = t
                t.Start()
            Else
                Internal_FillFromTable()
            End If
        End Sub

        ''' <summary>
        ''' Sets Parent before adding, so every item added here or through Insert points back to
        ''' this collection.
        ''' </summary>
        Public Sub Add(ByVal Key As Key)
            Key.Parent = Me
            MyBase.List.Add(Key)
        End Sub

        Public Function Contains(ByVal Key As Key) As Boolean
            Return MyBase.List.Contains(Key)
        End Function

        Public Function IndexOf(ByVal Key As Key) As Integer
            Return MyBase.List.IndexOf(Key)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal Key As Key)
            Key.Parent = Me
            MyBase.List.Insert(index, Key)
        End Sub

        Default Public Property Item(ByVal index As Integer) As Key
            Get
                Return CType(Me.List(index), Key)
            End Get
            Set(ByVal Value As Key)
                Me.List(index) = Value
            End Set
        End Property

        Default Public Property Item(ByVal Id As Guid) As Key
            Get
                ' Find runs twice on a hit, each a linear scan, and a missing id raises the
                ' String17 message.
                If Find(Id) Is Nothing Then
                    Throw New Exception(Globals.Strings("String17"))
                End If
                Return Find(Id)
            End Get
            Set(ByVal Value As Key)
                'Overwrite the current data
                Try
                    ' When no key has this id, IndexOf(Nothing) returns -1 and the list indexer
                    ' fails, which is turned into the same String17 exception as the getter.
                    Me.Item(Me.IndexOf(Find(Id))) = Value
                Catch ex As Exception
                    Throw New Exception(Globals.Strings("String17"))
                End Try
            End Set
        End Property

        ''' <summary>
        ''' Linear scan that returns the first key with a matching id, or Nothing when none matches.
        ''' </summary>
        Public Function Find(ByVal ID As System.Guid) As Key
            For Each t As Key In Me
                If t.Id.Equals(ID) Then
                    Return t
                End If
            Next
            Return Nothing
        End Function

        Public Sub Remove(ByVal Key As Key)
            ' Only drops the item from the list; unlike RemoveFromFeatureType it does not change
            ' the key's state.
            List.Remove(Key)
        End Sub

        ''' <summary>
        ''' A new key from a bound list is added at once and watched for CancelAddNew, so a
        ''' cancelled edit can take it back out.
        ''' </summary>
        Protected Overrides Function BindingListAddNew() As Object
            Dim Key As New Key(True)
            Add(Key)
            AddHandler Key.CancelAddNew, AddressOf CancelAddNew
            Return Key
        End Function

        Private Sub CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectBase.DataObjectCancelEventArgs)
            Dim Key As Key = CType(Sender, Key)
            If e.Remove = True Then
                List.Remove(Key)
            End If
            ' The handler is removed whether or not the item was removed, so it runs at most once
            ' for each new key.
            RemoveHandler Key.CancelAddNew, AddressOf CancelAddNew
        End Sub
	End Class
End Namespace
