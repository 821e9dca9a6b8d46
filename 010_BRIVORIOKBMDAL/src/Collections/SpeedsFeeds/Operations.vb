' Keeps an in-memory list of Operation records that are read from and written to the database
' through DataBaseUtilities.ExecuteSql, with query text from SQLProcedures.Operation. Each Fill
' variant waits for any earlier fill, clears the list, runs its query and hands the result to
' FillFromTable. FillFromTable loads the rows on the calling thread, or on a new thread when
' Asynchronous is set, and marks each loaded item Unchanged. The Database*Item overrides send add,
' update and delete commands built from the matching Get*Parameters arrays. Items created through
' the binding list are added at once and taken out again if their add is cancelled.
Imports BRIVORIO.KBMDAL.Database
Imports BRIVORIO.KBMDAL.SQLProcedures

Namespace Collections.SpeedsFeeds
Public Class Operations
   Inherits DataObjectCollectionBase

#Region "Constructors"

   Public Sub New()

      ' The item type is passed to the base collection, and each loop below casts every element to
      ' Operation.
      MyBase.New(GetType(Operation))

      Me.Name = "Operation"

   End Sub

#End Region

#Region "Public Functions"

   Public Overrides Function GetNames() As System.Collections.Generic.List(Of String)

      Dim List As New System.Collections.Generic.List(Of String)

      ' Names come back in list order with duplicates kept, and an empty collection gives an empty
      ' list.
      For Each obj As Operation In Me
         List.Add(obj.Name)
      Next

      Return List

   End Function

   Public Overrides Function CanSave() As Boolean

      ' Returns True with no check of the items.
      Return True

   End Function

   Public Sub FillByStandard(ByVal StandardId As System.Guid)

      Dim Table As Object
      Dim Parameters(0) As System.Data.SqlClient.SqlParameter

      WaitForFill()
      Clear()

      Parameters(0) = New System.Data.SqlClient.SqlParameter("@StandardId", StandardId)
      ' The query result is kept as Object here and is only cast to DataTable in
      ' Internal_FillFromTable.
      Table = DataBaseUtilities.ExecuteSql(SQLProcedures.Operation.GetAllByStandard(), System.Data.CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Parameters)

      FillFromTable(Table)

   End Sub

   Public Overloads Sub Fill(ByVal OperationId As System.Guid)

      Dim Table As Object
      Dim Parameters(0) As System.Data.SqlClient.SqlParameter

      WaitForFill()
      Clear()

      Parameters(0) = New System.Data.SqlClient.SqlParameter("@OperationId", OperationId)
      ' The same loader is used, so the list holds whatever rows GetById returns, and none if the
      ' id matches nothing.
      Table = DataBaseUtilities.ExecuteSql(SQLProcedures.Operation.GetById(), System.Data.CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Parameters)

      FillFromTable(Table)

   End Sub

   Public Overrides Sub Fill()

      Dim Table As Object

      WaitForFill()
      Clear()

      ' Nothing is passed because the GetAll query takes no parameters.
      Table = DataBaseUtilities.ExecuteSql(SQLProcedures.Operation.GetAll(), System.Data.CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Nothing)
      FillFromTable(Table)

   End Sub

#End Region

#Region "Protected Functions"

   Protected Overrides Sub DatabaseAddItem(ByVal obj As DataObjectBase)

      DataBaseUtilities.ExecuteSql(SQLProcedures.Operation.Add(), System.Data.CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, GetAddParameters(obj))

   End Sub

   Protected Overrides Sub DatabaseDeleteItem(ByVal obj As DataObjectBase)

      DataBaseUtilities.ExecuteSql(SQLProcedures.Operation.Delete(), System.Data.CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, GetDeleteParameters(obj))

   End Sub

   Protected Overrides Sub DatabaseUpdateItem(ByVal obj As DataObjectBase)

      DataBaseUtilities.ExecuteSql(SQLProcedures.Operation.Update(), System.Data.CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, GetUpdateParameters(obj))

   End Sub

   Protected Overrides Function GetAddParameters(ByVal obj As DataObjectBase) As System.Data.SqlClient.SqlParameter()

      Dim p As Operation = CType(obj, Operation)
      ' Params(2) declares three elements, indexes 0 to 2. Add and update send the same three
      ' values, while delete sends only the id, named @OperationId rather than @Id.
      Dim Params(2) As System.Data.SqlClient.SqlParameter

      Params(0) = New System.Data.SqlClient.SqlParameter("@Id", p.Id)
      Params(1) = New System.Data.SqlClient.SqlParameter("@Name", p.Name)
      Params(2) = New System.Data.SqlClient.SqlParameter("@StandardId", p.StandardId)

      Return Params

   End Function

   Protected Overrides Function GetUpdateParameters(ByVal obj As DataObjectBase) As System.Data.SqlClient.SqlParameter()

      Dim p As Operation = CType(obj, Operation)
      Dim Params(2) As System.Data.SqlClient.SqlParameter

      Params(0) = New System.Data.SqlClient.SqlParameter("@Id", p.Id)
      Params(1) = New System.Data.SqlClient.SqlParameter("@Name", p.Name)
      Params(2) = New System.Data.SqlClient.SqlParameter("@StandardId", p.StandardId)

      Return Params

   End Function

   Protected Overrides Function GetDeleteParameters(ByVal obj As DataObjectBase) As System.Data.SqlClient.SqlParameter()

      Dim p As Operation = CType(obj, Operation)
      Dim Params(0) As System.Data.SqlClient.SqlParameter

      Params(0) = New System.Data.SqlClient.SqlParameter("@OperationId", p.Id)

      Return Params

   End Function

#End Region

#Region "Private"

   Private Sub Internal_FillFromTable()

      ' With no table there is nothing to load, and neither the begin nor the complete event is
      ' raised.
      If m_ThreadParamTable Is Nothing Then Exit Sub

      Me.RaiseEvent_OnBeginFill()

      Me.BeginUpdate()

      With CType(m_ThreadParamTable, System.Data.DataTable)

         ' Columns are found by name with a leading underscore. A missing column gives -1, and
         ' row.Item(-1) then throws on the first row.
         Dim Id_Column As Integer = .Columns.IndexOf("_Id")
         Dim Name_Column As Integer = .Columns.IndexOf("_Name")
         Dim StandardId_Column As Integer = .Columns.IndexOf("_StandardId")

         Dim obj As Operation
         Dim row As System.Data.DataRow
         Dim _Id As System.Guid
         Dim _Name As String
         Dim _StandardId As System.Guid

         For Each row In .Rows

            ' Each CType needs a non-null value, so a DBNull in any of the three columns throws
            ' and stops the load part way through.
            _Id = CType(row.Item(Id_Column), System.Guid)
            _Name = CType(row.Item(Name_Column), String)
            _StandardId = CType(row.Item(StandardId_Column), System.Guid)

            obj = New Operation(_Id, _Name, _StandardId)

            Me.Add(obj)

            ' The state is set after Add inside an edit bracket, so a freshly loaded row enters
            ' the collection as Unchanged whatever state construction or Add gave it.
            obj.BeginEdit()
            obj.State = DataObjectBase.ObjectState.Unchanged
            obj.EndEdit()

         Next

         ' The table is disposed once its rows have been copied into items.
         .Dispose()

      End With

      Me.EndUpdate()

      Me.RaiseEvent_OnFillComplete()

   End Sub

   ''' <summary>
   ''' The table is handed over through a field, so with Asynchronous set this returns before any
   ''' item is loaded; a second fill waits for the thread to finish before it clears the list.
   ''' </summary>
   Private Sub FillFromTable(ByVal Table As Object)

      ' Thread.Start here passes no argument, so the table reaches Internal_FillFromTable through
      ' this field.
      m_ThreadParamTable = Table

      If Me.Asynchronous Then

         Dim FillThread As New System.Threading.Thread(AddressOf Internal_FillFromTable)
         m_FillThread = FillThread
         FillThread.Start()

      Else

         Internal_FillFromTable()

      End If

   End Sub

#End Region

#Region "Public Functions"

   Public Overloads Sub Add(ByVal Operation As Operation)

      ' Parent is set before the item enters the list, and Insert does the same.
      Operation.Parent = Me
      Me.List.Add(Operation)

   End Sub

   Public Overloads Function Contains(ByVal Operation As Operation) As Boolean

      Return Me.List.Contains(Operation)

   End Function

   Public Overloads Function IndexOf(ByVal Operation As Operation) As Integer

      Return Me.List.IndexOf(Operation)

   End Function

   Public Overloads Sub Insert(ByVal index As Integer, ByVal Operation As Operation)

      Operation.Parent = Me
      Me.List.Insert(index, Operation)

   End Sub

   Default Public Overloads Property Item(ByVal index As Integer) As Operation
      Get
         Return CType(Me.List(index), Operation)
      End Get
      Set(ByVal value As Operation)
         Me.List(index) = value
      End Set
   End Property

   Default Public Overloads Property Item(ByVal Id As System.Guid) As Operation
      Get

         Dim Operation As Operation

         ' When the id is absent, the getter throws with the message from Globals.Strings.
         ' Otherwise it searches a second time for the return value.
         Operation = Find(Id)

         If Operation Is Nothing Then
            Throw New Exception(Globals.Strings("String17"))
         End If

         Return Find(Id)

      End Get
      Set(ByVal value As Operation)

         Try

            ' For an unknown id, Find gives Nothing, IndexOf gives -1 and the index setter fails.
            ' That failure, and any other, is rethrown with the same message.
            Me.Item(Me.IndexOf(Find(Id))) = value

         Catch ex As Exception

            Throw New Exception(Globals.Strings("String17"))

         End Try

      End Set
   End Property

   Public Function Find(ByVal ID As System.Guid) As Operation

      ' This is a linear search that returns the first item whose Id matches, or Nothing.
      For Each Operation As Operation In Me

         If Operation.Id.Equals(ID) Then
            Return Operation
         End If

      Next

      Return Nothing

   End Function

   Public Overloads Sub Remove(ByVal Operation As Operation)

      Me.List.Remove(Operation)

   End Sub

   Protected Overrides Function BindingListAddNew() As Object

      ' The new item is added to the list straight away, and the handler lets a cancelled add take
      ' it back out.
      Dim Operation As New Operation(True)

      Add(Operation)

      AddHandler Operation.CancelAddNew, AddressOf CancelAddNew

      Return Operation

   End Function

   Private Sub CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectBase.DataObjectCancelEventArgs)

      Dim Operation As Operation = CType(Sender, Operation)

      ' The item is removed only when the event asks for it, but the handler is detached either
      ' way, so each new item calls back at most once.
      If e.Remove Then Me.List.Remove(Operation)

      RemoveHandler Operation.CancelAddNew, AddressOf CancelAddNew

   End Sub

#End Region

End Class
End Namespace
