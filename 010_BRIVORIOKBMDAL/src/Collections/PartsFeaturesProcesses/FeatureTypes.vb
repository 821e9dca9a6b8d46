' Loads FeatureType records from the database through a family of query-specific Fill methods, and
' writes changes back through the add, delete and update hooks that DataObjectCollectionBase
' overrides. Each Fill waits for any earlier fill, clears the list, sets or resets the part-type
' scope in m_PartTypeID, runs one parameterized SQL text command, and hands the result to
' FillFromTable. FillFromTable populates the list either inline or on a new thread when
' Asynchronous is set; the table reaches the worker through the shared field m_ThreadParamTable.
' When the collection is scoped to a part type, saves also add or delete the link rows between
' that part type and each feature type. CanSave ties saving to a license feature check.
Imports System.Threading
Imports BRIVORIO.KBMDAL.Database
Imports BRIVORIO.KBMDAL.LicenseUtilities

Namespace Collections.PartsFeaturesProcesses

   Partial Public Class FeatureTypes
      Inherits DataObjectCollectionBase

      ''' <summary>
      ''' Tells the base collection that its items are FeatureType objects.
      ''' </summary>
      Public Sub New()
         MyBase.New(GetType(FeatureType))
         Me.Name = "FeatureTypes"
      End Sub

      ''' <summary>
      ''' Saving is allowed only while the KnowledgeBase_Engine license feature reports as valid.
      ''' </summary>
      Public Overrides Function CanSave() As Boolean
         Return Globals.ESPRITLicense.FeatureValid(LicenseUtilities.ESPRITLicense.LicenseFeature.KnowledgeBase_Engine, True)
      End Function

      ''' <summary>
      ''' Loads the feature types whose id matches. DatabaseAddItem and ItemExistsInDB call this
      ''' overload on a throwaway collection to test whether a row already exists.
      ''' </summary>
      Public Overloads Sub Fill(ByVal FeatureTypeId As System.Guid)
         Dim rows As Object
         Dim paramArr As SqlClient.SqlParameter()

         ' Waits before clearing, so the list is not emptied while an earlier fill may still be
         ' adding rows to it.
         WaitForFill()

         ' Nothing for a Guid is Guid.Empty, so this fill leaves the collection without a
         ' part-type scope, and later saves will not touch part-type link rows.
         m_PartTypeID = Nothing
         Me.Clear()

         ReDim paramArr(0)
         paramArr(0) = New SqlClient.SqlParameter("@Id", FeatureTypeId)

         ' The result is kept as Object and passed on unchanged; Internal_FillFromTable later
         ' reads it as a DataTable.
         rows = DataBaseUtilities.ExecuteSql(SQLProcedures.FeatureType.GetByID, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, paramArr)
         FillFromTable(rows)
      End Sub

      ''' <summary>
      ''' Loads every feature type with no filter and no part-type scope.
      ''' </summary>
      Public Overloads Overrides Sub Fill()
         Dim rows As Object

         WaitForFill()

         m_PartTypeID = Nothing
         Me.Clear()

         rows = DataBaseUtilities.ExecuteSql(SQLProcedures.FeatureType.GetAll, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Nothing)
         FillFromTable(rows)
      End Sub

      ''' <summary>
      ''' Loads only the feature types whose espFeatureType equals the given integer.
      ''' </summary>
      Public Sub FillByespFeatureType(ByVal espFeatureType As Integer) 'Retrieves a subset of the partTypes collection based on espPartType
         Dim rows As Object
         Dim paramArr As SqlClient.SqlParameter()

         WaitForFill()

         m_PartTypeID = Nothing
         Me.Clear()

         ReDim paramArr(0)
         paramArr(0) = New SqlClient.SqlParameter("@EspFeatureType", espFeatureType)
         rows = DataBaseUtilities.ExecuteSql(SQLProcedures.FeatureType.GetByEspFeatureType, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, paramArr)
         FillFromTable(rows)
      End Sub

      ''' <summary>
      ''' Loads the feature types linked to one part type. This method and the other FillByPartType
      ''' variants are the only fills that set m_PartTypeID, and that scope makes saves add or
      ''' delete link rows for that part type.
      ''' </summary>
      Public Sub FillByPartType(ByVal PartTypeId As Guid)
         Dim rows As Object
         Dim paramArr As SqlClient.SqlParameter()

         WaitForFill()

         m_PartTypeID = PartTypeId
         Me.Clear()

         ReDim paramArr(0)
         paramArr(0) = New SqlClient.SqlParameter("@Id", PartTypeId)

         rows = DataBaseUtilities.ExecuteSql(SQLProcedures.FeatureType.GetByPartType, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, paramArr)
         FillFromTable(rows)
      End Sub

      Public Sub FillByKey(ByVal KeyId As Guid)
         Dim rows As Object
         Dim paramArr As SqlClient.SqlParameter()

         WaitForFill()

         m_PartTypeID = Nothing
         Me.Clear()

         ReDim paramArr(0)
         paramArr(0) = New SqlClient.SqlParameter("@KeyId", KeyId)

         rows = DataBaseUtilities.ExecuteSql(SQLProcedures.FeatureType.GetByKeyId, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, paramArr)
         FillFromTable(rows)
      End Sub

      Public Sub FillByPartType_espFeatureType(ByVal PartTypeId As Guid, ByVal espFeatureType As Integer)
         Dim rows As Object
         Dim paramArr As SqlClient.SqlParameter()

         WaitForFill()

         m_PartTypeID = PartTypeId
         Me.Clear()

         ' ReDim takes the upper bound, so (1) gives two slots.
         ReDim paramArr(1)
         paramArr(0) = New SqlClient.SqlParameter("@Id", PartTypeId)
         paramArr(1) = New SqlClient.SqlParameter("@EspFeatureType", espFeatureType)
         rows = DataBaseUtilities.ExecuteSql(SQLProcedures.FeatureType.GetByPartType_EspfeatureType, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, paramArr)
         FillFromTable(rows)
      End Sub

      ''' <summary>
      ''' Narrows the part type's feature types by both espFeatureType and unit, keeping the
      ''' part-type scope.
      ''' </summary>
      Public Sub FillByPartType_espFeatureType_Unit(ByVal PartTypeId As Guid, ByVal espFeatureType As Integer, ByVal Unit As Integer)
         Dim rows As Object
         Dim paramArr As SqlClient.SqlParameter()

         WaitForFill()

         m_PartTypeID = PartTypeId
         Me.Clear()

         ReDim paramArr(2)
         paramArr(0) = New SqlClient.SqlParameter("@Id", PartTypeId)
         paramArr(1) = New SqlClient.SqlParameter("@EspFeatureType", espFeatureType)
         paramArr(2) = New SqlClient.SqlParameter("@Unit", Unit)
         rows = DataBaseUtilities.ExecuteSql(SQLProcedures.FeatureType.GetByPartType_EspfeatureType_Unit, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, paramArr)
         FillFromTable(rows)
      End Sub

      ''' <summary>
      ''' Keeps the part-type scope while also filtering by unit.
      ''' </summary>
      Public Sub FillByPartType_Unit(ByVal PartTypeId As Guid, ByVal Unit As Integer)
         Dim rows As Object
         Dim paramArr As SqlClient.SqlParameter()

         WaitForFill()

         m_PartTypeID = PartTypeId
         Me.Clear()

         ReDim paramArr(1)
         paramArr(0) = New SqlClient.SqlParameter("@Id", PartTypeId)
         paramArr(1) = New SqlClient.SqlParameter("@Unit", Unit)

         rows = DataBaseUtilities.ExecuteSql(SQLProcedures.FeatureType.GetByPartType_Unit, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, paramArr)
         FillFromTable(rows)
      End Sub

      ''' <summary>
      ''' Filters by unit only and clears any part-type scope.
      ''' </summary>
      Public Sub FillByUnit(ByVal Unit As Integer)
         Dim rows As Object
         Dim paramArr As SqlClient.SqlParameter()

         WaitForFill()

         m_PartTypeID = Nothing
         Me.Clear()

         ReDim paramArr(0)
         paramArr(0) = New SqlClient.SqlParameter("@Unit", Unit)

         rows = DataBaseUtilities.ExecuteSql(SQLProcedures.FeatureType.GetByUnit, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, paramArr)
         FillFromTable(rows)
      End Sub

      ''' <summary>
      ''' Filters by espFeatureType and unit with no part-type scope.
      ''' </summary>
      Public Sub FillByespFeatureType_Unit(ByVal espFeatureType As Integer, ByVal Unit As Integer)
         Dim rows As Object
         Dim paramArr As SqlClient.SqlParameter()

         WaitForFill()

         m_PartTypeID = Nothing
         Me.Clear()

         ReDim paramArr(1)
         paramArr(0) = New SqlClient.SqlParameter("@EspFeatureType", espFeatureType)
         paramArr(1) = New SqlClient.SqlParameter("@Unit", Unit)

         ' Parameters are named, so their order in the array does not have to follow the word
         ' order in the procedure name.
         rows = DataBaseUtilities.ExecuteSql(SQLProcedures.FeatureType.GetByUnit_EspFeatureType, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, paramArr)
         FillFromTable(rows)
      End Sub

      ''' <summary>
      ''' The orphan fills never assign m_PartTypeID, so any part-type scope set by an earlier fill
      ''' stays in effect for later saves.
      ''' </summary>
      Public Sub FillByOrphansOnly()
         Dim rows As Object

         WaitForFill()

         Me.Clear()
         rows = DataBaseUtilities.ExecuteSql(SQLProcedures.FeatureType.GetOrphans, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Nothing)
         FillFromTable(rows)
      End Sub

      Public Sub FillByOrphans_espFeatureType(ByVal espFeatureType As Integer)
         Dim rows As Object
         Dim paramArr As SqlClient.SqlParameter()

         WaitForFill()

         Me.Clear()

         ReDim paramArr(0)
         paramArr(0) = New SqlClient.SqlParameter("@ESPFeatureType", espFeatureType)
         rows = DataBaseUtilities.ExecuteSql(SQLProcedures.FeatureType.GetOrphansByESPFeatureType, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, paramArr)
         FillFromTable(rows)
      End Sub

      ''' <summary>
      ''' Filters orphans by both unit and espFeatureType.
      ''' </summary>
      Public Sub FillByOrphans_Unit_espFeatureType(ByVal Unit As Integer, ByVal espFeatureType As Integer)
         Dim rows As Object
         Dim paramArr As SqlClient.SqlParameter()

         WaitForFill()

         Me.Clear()

         ReDim paramArr(1)
         paramArr(0) = New SqlClient.SqlParameter("@Unit", Unit)
         paramArr(1) = New SqlClient.SqlParameter("@ESPFeatureType", espFeatureType)
         rows = DataBaseUtilities.ExecuteSql(SQLProcedures.FeatureType.GetOrphansByUnit_ESPFeatureType, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, paramArr)
         FillFromTable(rows)
      End Sub

      Public Sub FillByOrphans_Unit(ByVal Unit As Integer)
         Dim rows As Object
         Dim paramArr As SqlClient.SqlParameter()

         WaitForFill()

         Me.Clear()

         ReDim paramArr(0)
         paramArr(0) = New SqlClient.SqlParameter("@Unit", Unit)
         rows = DataBaseUtilities.ExecuteSql(SQLProcedures.FeatureType.GetOrphansByUnit, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, paramArr)
         FillFromTable(rows)
      End Sub


      ''' <summary>
      ''' Part type the current contents were loaded for; Guid.Empty means the collection is not
      ''' scoped. It is set only by the FillByPartType variants.
      ''' </summary>
      Private m_PartTypeID As System.Guid
      Public ReadOnly Property PartTypeID() As System.Guid
         Get
            Return m_PartTypeID
         End Get
      End Property

      ''' <summary>
      ''' Inserts the feature type row only when a fresh lookup by id finds none, so an existing
      ''' type can be added to a part type without creating a duplicate. For example, type X already
      ''' stored and added to a collection scoped to part type P: the lookup count is 1, Add1 is
      ''' skipped, and IndexAdd links X to P.
      ''' </summary>
      Protected Overrides Sub DatabaseAddItem(ByVal obj As DataObjectBase)
         'assume that if the feature type exists, that it is required
         Dim FT As FeatureType = obj
         Dim TempFeatures As FeatureTypes

         TempFeatures = New FeatureTypes
         TempFeatures.Fill(FT.Id)

         If TempFeatures.Count = 0 Then
            DataBaseUtilities.ExecuteSql(SQLProcedures.FeatureType.Add1, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, GetAddParameters(obj))
         End If

         ' Linking happens only when the collection has a part-type scope and the item's state is
         ' Added.
         If PartTypeID.Equals(Nothing) = False Then
            If obj.State = DataObjectBase.ObjectState.Added Then
               Dim paramArr(1) As SqlClient.SqlParameter

               paramArr(0) = New SqlClient.SqlParameter("@FeatureTypeId", FT.Id)
               paramArr(1) = New SqlClient.SqlParameter("@PartTypeId", PartTypeID)

               DataBaseUtilities.ExecuteSql(SQLProcedures.FeatureType.IndexAdd, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, paramArr)
            End If
         End If
      End Sub

      ''' <summary>
      ''' The item's state picks the action. Deleted removes the feature type row itself, but only
      ''' if it still exists. Removed, which RemoveFromPartType sets, keeps the feature type and
      ''' deletes only its link to the scoped part type.
      ''' </summary>
      Protected Overrides Sub DatabaseDeleteItem(ByVal obj As DataObjectBase)
         Dim FT As FeatureType = obj

         Select Case FT.State
            Case DataObjectBase.ObjectState.Deleted
               If ItemExistsInDB(FT) = True Then
                  DataBaseUtilities.ExecuteSql(SQLProcedures.FeatureType.Delete, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, GetDeleteParameters(obj))
               End If
            Case DataObjectBase.ObjectState.Removed
               If ItemExistsInDB(FT) = False Then 'upgrade from orphan to 'full' featureType - add the featureType
                  DataBaseUtilities.ExecuteSql(SQLProcedures.FeatureType.Add1, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, GetAddParameters(obj))
               End If
               If PartTypeID.Equals(Nothing) = False Then
                  Dim paramArr(1) As SqlClient.SqlParameter

                  paramArr(0) = New SqlClient.SqlParameter("@PartId", PartTypeID)
                  paramArr(1) = New SqlClient.SqlParameter("@FeatureTypeId", FT.Id)

                  DataBaseUtilities.ExecuteSql(SQLProcedures.FeatureType.IndexDelete, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, paramArr)
               End If

         End Select

      End Sub

      ''' <summary>
      ''' Overwrites all six stored fields of the row with the item's current values, keyed by its
      ''' id.
      ''' </summary>
      Protected Overrides Sub DatabaseUpdateItem(ByVal obj As DataObjectBase)
         DataBaseUtilities.ExecuteSql(SQLProcedures.FeatureType.Update1, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, GetUpdateParameters(obj))
      End Sub

      ''' <summary>
      ''' Six values, in the same set as GetUpdateParameters. A new column has to be added to both
      ''' methods and to the matching SQL text.
      ''' </summary>
      Protected Overrides Function GetAddParameters(ByVal obj As DataObjectBase) As System.Data.SqlClient.SqlParameter()
         Dim FT As FeatureType = obj
         Dim result(5) As SqlClient.SqlParameter

         result(0) = New SqlClient.SqlParameter("@Id", FT.Id)
         result(1) = New SqlClient.SqlParameter("@Name", FT.Name)
         result(2) = New SqlClient.SqlParameter("@Description", FT.Description)
         result(3) = New SqlClient.SqlParameter("@Unit", FT.Unit)
         result(4) = New SqlClient.SqlParameter("@RecognitionRule", FT.RecognitionRule)
         result(5) = New SqlClient.SqlParameter("@EspFeatureType", FT.espFeatureType)

         Return result
      End Function

      Protected Overrides Function GetUpdateParameters(ByVal obj As DataObjectBase) As System.Data.SqlClient.SqlParameter()
         Dim FT As FeatureType = obj
         Dim result(5) As SqlClient.SqlParameter

         result(0) = New SqlClient.SqlParameter("@Id", FT.Id)
         result(1) = New SqlClient.SqlParameter("@Name", FT.Name)
         result(2) = New SqlClient.SqlParameter("@Description", FT.Description)
         result(3) = New SqlClient.SqlParameter("@Unit", FT.Unit)
         result(4) = New SqlClient.SqlParameter("@RecognitionRule", FT.RecognitionRule)
         result(5) = New SqlClient.SqlParameter("@EspFeatureType", FT.espFeatureType)

         Return result
      End Function

      ''' <summary>
      ''' Answers by running the by-id query in a separate collection, so this collection's own
      ''' contents are left untouched.
      ''' </summary>
      Private Function ItemExistsInDB(ByVal FT As FeatureType) As Boolean
         Dim TempFeatures As FeatureTypes

         TempFeatures = New FeatureTypes
         TempFeatures.Fill(FT.Id)

         If TempFeatures.Count = 0 Then 'Featuretype is an new orphan, so we need to add it
            Return False
         Else
            Return True
         End If

      End Function

      ''' <summary>
      ''' The state is set to Removed before the item leaves the list. When DatabaseDeleteItem
      ''' receives the item, it then unlinks it from the part type instead of deleting the feature
      ''' type. Plain Remove does not change the state.
      ''' </summary>
      Public Sub RemoveFromPartType(ByVal FeatureType As FeatureType)
         FeatureType.State = DataObjectBase.ObjectState.Removed

         List.Remove(FeatureType)
      End Sub
      ''' <summary>
      ''' The delete is keyed by id alone.
      ''' </summary>
      Protected Overrides Function GetDeleteParameters(ByVal obj As DataObjectBase) As System.Data.SqlClient.SqlParameter()
         Dim FT As FeatureType = obj
         Dim result(0) As SqlClient.SqlParameter

         result(0) = New SqlClient.SqlParameter("@Id", FT.Id)

         Return result
      End Function

      ''' <summary>
      ''' Runs either on the fill thread or inline, and builds items from the table in
      ''' m_ThreadParamTable. Column positions are looked up once by name before the loop. IndexOf
      ''' returns -1 for a missing column, so all six columns must be present in the result.
      ''' </summary>
      Private Sub Internal_FillFromTable()
         Dim NewItem As FeatureType
         Dim IdIndex As Integer
         Dim NameIndex As Integer
         Dim DescriptionIndex As Integer
         Dim RuleIndex As Integer
         Dim UnitIndex As Integer
         Dim EspfeatureIndex As Integer

         Dim Id As Guid
         Dim Name As String
         Dim Description As String
         Dim Rule As String
         Dim unit As Integer
         Dim Espfeature As Integer
         Dim Table As DataTable
         Dim Row As DataRow

         ' With no table to read, it returns at once and raises neither fill event.
         If IsNothing(m_ThreadParamTable) Then Exit Sub
         RaiseEvent_OnBeginFill()
         ' Row additions are bracketed by BeginUpdate and EndUpdate, between the begin and
         ' complete fill events.
         BeginUpdate()

         Table = m_ThreadParamTable

         IdIndex = Table.Columns.IndexOf("_Id")
         NameIndex = Table.Columns.IndexOf("_Name")
         DescriptionIndex = Table.Columns.IndexOf("_Description")
         RuleIndex = Table.Columns.IndexOf("_Rule")
         UnitIndex = Table.Columns.IndexOf("_Unit")
         EspfeatureIndex = Table.Columns.IndexOf("_EspfeatureType")

         For Each Row In Table.Rows
            Id = Row(IdIndex)
            Name = Row(NameIndex)
            Description = Row(DescriptionIndex)
            Rule = Row(RuleIndex)
            unit = Row(UnitIndex)
            Espfeature = Row(EspfeatureIndex)
            ' The constructor's argument order (id, unit, espFeatureType, name, rule, description)
            ' differs from the order the columns are read.
            NewItem = New FeatureType(Id, unit, Espfeature, Name, Rule, Description)
            Add(NewItem)
            NewItem.BeginEdit()
            ' Marks the item Unchanged so that rows just loaded are not later saved as new or
            ' modified items.
            NewItem.State = DataObjectBase.ObjectState.Unchanged

            NewItem.EndEdit()
         Next Row

         ' The table is disposed once its rows are copied into items, so callers must not use it
         ' after the fill.
         Table.Dispose()
         EndUpdate()
         RaiseEvent_OnFillComplete()
      End Sub

      ''' <summary>
      ''' Waits again so two fills never share m_ThreadParamTable. The table is stored before any
      ''' thread starts because the worker takes no arguments and reads the field. When Asynchronous
      ''' is set the method returns before items arrive, and the thread is kept in m_FillThread.
      ''' Otherwise the list is complete on return.
      ''' </summary>
      Private Sub FillFromTable(ByVal Table As Object)
         WaitForFill()
         m_ThreadParamTable = Table

         If Asynchronous = True Then
            Dim NewThread As Threading.Thread

            NewThread = New Threading.Thread(AddressOf Internal_FillFromTable)
            m_FillThread = NewThread
            NewThread.Start()
         Else
            Internal_FillFromTable()
         End If
      End Sub

      ''' <summary>
      ''' Sets Parent before adding so the item refers back to this collection. Insert does the
      ''' same.
      ''' </summary>
      Public Overloads Sub Add(ByVal FeatureType As FeatureType)
         FeatureType.Parent = Me
         List.Add(FeatureType)
      End Sub

      Public Overloads Function Contains(ByVal FeatureType As FeatureType) As Boolean
         Return List.Contains(FeatureType)
      End Function

      Public Overloads Function IndexOf(ByVal FeatureType As FeatureType) As Integer
         Return List.IndexOf(FeatureType)
      End Function

      Public Overloads Sub Insert(ByVal index As Integer, ByVal FeatureType As FeatureType)
         FeatureType.Parent = Me
         List.Insert(index, FeatureType)
      End Sub

      Default Public Overloads Property Item(ByVal index As Integer) As FeatureType
         Get
            Return List.Item(index)
         End Get
         Set(ByVal Value As FeatureType)
            List.Item(index) = Value
         End Set
      End Property

      ''' <summary>
      ''' Looks an item up by id and throws with the Globals.Strings("String17") message when it is
      ''' absent. The getter scans the list twice, once to test and once to return.
      ''' </summary>
      Default Public Overloads Property Item(ByVal Id As Guid) As FeatureType
         Get
            Dim obj As FeatureType

            obj = Find(Id)
            If obj Is Nothing Then Throw New System.Exception(Globals.Strings("String17"))
            Return Find(Id)
         End Get
         Set(ByVal Value As FeatureType)
            ' An unknown id makes Find return Nothing and IndexOf return -1. The indexed set then
            ' throws, and the catch rethrows that as the same not-found message.
            Try
               Item(IndexOf(Find(Id))) = Value
            Catch e As Exception
               Throw New System.Exception(Globals.Strings("String17"))
            End Try
         End Set
      End Property

      ''' <summary>
      ''' Linear scan that returns the first item with a matching id, or Nothing when none matches.
      ''' </summary>
      Public Function Find(ByVal ID As Guid) As FeatureType
         Dim obj As FeatureType

         For Each obj In Me
            If obj.Id.Equals(ID) Then
               Return obj
            End If
         Next obj
         Return Nothing
      End Function

      ''' <summary>
      ''' Takes the item out of the list without changing its state, unlike RemoveFromPartType.
      ''' </summary>
      Public Overloads Sub Remove(ByVal FeatureType As FeatureType)
         List.Remove(FeatureType)
      End Sub

      ''' <summary>
      ''' Creates the blank item that a bound list asks for, adds it, and listens for its
      ''' cancellation so an abandoned new row can be taken back out.
      ''' </summary>
      Protected Overrides Function BindingListAddNew() As Object
         Dim obj As FeatureType

         obj = New FeatureType(True)
         Add(obj)
         AddHandler obj.CancelAddNew, AddressOf CancelAddNew

         Return obj
      End Function

      ''' <summary>
      ''' Removes the cancelled item only when the event asks for it, and always detaches the
      ''' handler so it runs at most once per new item.
      ''' </summary>
      Private Sub CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectBase.DataObjectCancelEventArgs)
         Dim obj As FeatureType = Sender

         If e.Remove = True Then List.Remove(obj)
         RemoveHandler obj.CancelAddNew, AddressOf CancelAddNew
      End Sub

      ''' <summary>
      ''' Returns the names in list order; duplicate names are kept.
      ''' </summary>
      Public Overrides Function GetNames() As List(Of String)
         Dim res As New List(Of String)

         For Each feature As FeatureType In Me
            res.Add(feature.Name)
         Next

         Return res
      End Function
   End Class
End Namespace
