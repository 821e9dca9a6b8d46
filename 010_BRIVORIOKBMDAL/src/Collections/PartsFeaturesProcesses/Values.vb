' Holds Value objects read from and written to the database through fixed SQL commands. Each fill
' method clears the list, runs its query on the caller's thread and passes the returned table to
' FillFromTable. FillFromTable sets the shared m_ThreadParamTable field and turns rows into
' objects, either inline or on a worker thread when Asynchronous is set. Saving runs through the
' overridden add, delete and update hooks, each taking its parameters from the matching
' Get...Parameters function. Lookups by index or Id, and the binding-list add-new path, manage
' membership and each item's Parent link.
Imports System.Data.SqlClient
Imports System.Threading

Namespace Collections.PartsFeaturesProcesses

    Public Class Values
        Inherits DataObjectCollectionBase

#Region " Construction "

        Public Sub New()
            MyBase.New(GetType(Value))
            Me.Name = "Values"
        End Sub

        ''' <summary>
        ''' Saving is allowed only while the license check on the KnowledgeBase_Engine feature
        ''' passes, and the check is made on every call.
        ''' </summary>
        Public Overrides Function CanSave() As Boolean
            Return Globals.ESPRITLicense.FeatureValid(LicenseUtilities.ESPRITLicense.LicenseFeature.KnowledgeBase_Engine, True)
        End Function

        ''' <summary>
        ''' Loads the rows the GetById query returns for this Id; if it returns none, the collection
        ''' stays empty after the Clear.
        ''' </summary>
        Public Overloads Sub Fill(ByVal ValueId As System.Guid)
            ' Waiting comes before Clear because a worker from an earlier asynchronous fill still
            ' adds objects, and clearing first would let those adds land in the freshly emptied
            ' list.
            WaitForFill()
            Me.Clear()

            Dim tmpTable As Object

            '## Init Parameters.
            Dim sqlParams(0) As SqlParameter
            sqlParams(0) = New SqlParameter("@Id", ValueId)

            ' The query itself runs synchronously here; only the conversion of rows into objects
            ' may move to a worker thread.
            tmpTable = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.Value.GetById, _
                                                             CommandType.Text, _
                                                             Database.DataBaseUtilities.SQLType.ExecuteQuery, _
                                                             sqlParams)

            Me.FillFromTable(tmpTable)
        End Sub

        ''' <summary>
        ''' Loads every row the GetAll query returns, replacing whatever the collection held.
        ''' </summary>
        Public Overrides Sub Fill()
            WaitForFill()
            Me.Clear()

            Dim tmpTable As Object = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.Value.GetAll, _
                                                           CommandType.Text, _
                                                           Database.DataBaseUtilities.SQLType.ExecuteQuery, _
                                                           Nothing)

            Me.FillFromTable(tmpTable)
        End Sub

        ''' <summary>
        ''' Loads only the rows for one KeyId, so afterwards the collection holds the Values of that
        ''' key alone.
        ''' </summary>
        Public Overloads Sub FillByKey(ByVal KeyId As System.Guid)
            WaitForFill()
            Me.Clear()

            Dim tmpTable As Object

            '## Init Parameters.
            Dim sqlParams(0) As SqlParameter
            sqlParams(0) = New SqlParameter("@KeyId", KeyId)

            tmpTable = Database.DataBaseUtilities.ExecuteSql(BRIVORIO.KBMDAL.SQLProcedures.Value.GetByKeyId(), _
                                                            CommandType.Text, _
                                                            Database.DataBaseUtilities.SQLType.ExecuteQuery, _
                                                            sqlParams)

            Me.FillFromTable(tmpTable)
        End Sub

#End Region

#Region " Methods "


        ''' <summary>
        ''' Get the names of child Objects.
        ''' </summary>
        Public Overrides Function GetNames() As List(Of String)
            ' Names come back in list order with duplicates kept; an empty collection gives an
            ' empty list.
            Dim tmpList As New List(Of String)
            For Each tmpVal As Value In Me
                tmpList.Add(tmpVal.Name)
            Next

            Return tmpList
        End Function


#End Region

#Region " Database Communication Methods "

        ''' <summary>
        ''' The insert sends the five fields built by GetAddParameters.
        ''' </summary>
        Protected Overrides Sub DatabaseAddItem(ByVal obj As DataObjectBase)
            Dim sqlParams() As SqlParameter = Me.GetAddParameters(obj)

            Database.DataBaseUtilities.ExecuteSql(SQLProcedures.Value.Add, _
                                                  CommandType.Text, _
                                                  Database.DataBaseUtilities.SQLType.ExecuteNonQuery, _
                                                  sqlParams)
        End Sub

        Protected Overrides Sub DatabaseDeleteItem(ByVal obj As DataObjectBase)
            Dim sqlParams() As SqlParameter = Me.GetDeleteParameters(obj)

            Database.DataBaseUtilities.ExecuteSql(SQLProcedures.Value.Delete, _
                                                  CommandType.Text, _
                                                  Database.DataBaseUtilities.SQLType.ExecuteNonQuery, _
                                                  sqlParams)
        End Sub

        ''' <summary>
        ''' The update sends the same five fields as an insert, Id among them, so every stored
        ''' column is overwritten with the object's current values.
        ''' </summary>
        Protected Overrides Sub DatabaseUpdateItem(ByVal obj As DataObjectBase)
            Dim sqlParams() As SqlParameter = Me.GetUpdateParameters(obj)

            Database.DataBaseUtilities.ExecuteSql(SQLProcedures.Value.Update1, _
                                                  CommandType.Text, _
                                                  Database.DataBaseUtilities.SQLType.ExecuteNonQuery, _
                                                  sqlParams)
        End Sub

        Protected Overrides Function GetAddParameters(ByVal obj As DataObjectBase) As SqlParameter()
            ' DirectCast throws InvalidCastException if obj is not a Value, so only items of this
            ' collection's own type get this far.
            Dim tmpObj As Value = DirectCast(obj, Value)

            Dim sqlParams(4) As SqlParameter
            sqlParams(0) = New SqlParameter("@Id", tmpObj.Id)
            sqlParams(1) = New SqlParameter("@Name", tmpObj.Name)
            sqlParams(2) = New SqlParameter("@RecognitionRule", tmpObj.RecognitionRule)
            sqlParams(3) = New SqlParameter("@KeyId", tmpObj.KeyId)
            sqlParams(4) = New SqlParameter("@Priority", tmpObj.Priority)

            Return sqlParams
        End Function

        Protected Overrides Function GetUpdateParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim tmpObj As Value = DirectCast(obj, Value)

            Dim sqlParams(4) As SqlParameter
            sqlParams(0) = New SqlParameter("@Id", tmpObj.Id)
            sqlParams(1) = New SqlParameter("@Name", tmpObj.Name)
            sqlParams(2) = New SqlParameter("@RecognitionRule", tmpObj.RecognitionRule)
            sqlParams(3) = New SqlParameter("@KeyId", tmpObj.KeyId)
            sqlParams(4) = New SqlParameter("@Priority", tmpObj.Priority)

            Return sqlParams
        End Function

        ''' <summary>
        ''' Deletion needs only the Id.
        ''' </summary>
        Protected Overrides Function GetDeleteParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim tmpObj As Value = DirectCast(obj, Value)

            Dim sqlParams(0) As SqlParameter
            sqlParams(0) = New SqlParameter("@Id", tmpObj.Id)

            Return sqlParams
        End Function

        ''' <summary>
        ''' This runs either on the caller's thread or on the worker started by FillFromTable, so
        ''' the fill events it raises may arrive on that worker. When the table field is Nothing it
        ''' returns before OnBeginFill, so neither fill event fires.
        ''' </summary>
        Private Sub Internal_FillFromTable()
            '## If there is no Object passed, Exit.
            If m_ThreadParamTable Is Nothing Then
                Exit Sub
            End If

            '## Start Filling.
            RaiseEvent_OnBeginFill()
            Me.BeginUpdate()

            '## Create objects for each dataRow
            Dim tmpTable As DataTable = DirectCast(m_ThreadParamTable, DataTable)

            ' Columns are found by name. A missing column gives -1, and the first row access then
            ' throws. The "_Rule" column feeds RecognitionRule.
            Dim tmpId As Integer = tmpTable.Columns.IndexOf("_Id")
            Dim tmpKeyId As Integer = tmpTable.Columns.IndexOf("_KeyId")
            Dim tmpName As Integer = tmpTable.Columns.IndexOf("_Name")
            Dim tmpPriority As Integer = tmpTable.Columns.IndexOf("_Priority")
            Dim tmpRecognitionRule As Integer = tmpTable.Columns.IndexOf("_Rule")

            ' A DBNull in any of these columns makes its Guid, Integer or String conversion throw.
            For Each dr As DataRow In tmpTable.Rows

                ' The constructor takes Id, KeyId, Priority, Name and RecognitionRule in that
                ' order, which differs from the column lookups above.
                Dim tmpObj As New Value(CType(dr(tmpId), System.Guid), CType(dr(tmpKeyId), System.Guid), _
                                                               CInt(dr(tmpPriority)), CStr(dr(tmpName)), CStr(dr(tmpRecognitionRule)))

                Me.Add(tmpObj)
                tmpObj.BeginEdit()
                ' The object is added first so its Parent is set. Forcing the state to Unchanged
                ' inside an edit then marks it as matching its stored row rather than as new or
                ' edited.
                tmpObj.State = DataObjectBase.ObjectState.Unchanged
                tmpObj.EndEdit()
            Next

            '## Clean Up.
            tmpTable.Dispose()

            '## End Filling.
            Me.EndUpdate()
            RaiseEvent_OnFillComplete()
        End Sub

        ''' <summary>
        ''' The Fill methods call WaitForFill first, so no earlier worker still reads the table field
        ''' this sets. With Asynchronous set, the thread is started and not waited on.
        ''' </summary>
        Private Sub FillFromTable(ByVal Table As Object)
            '## Set the Thread's UseParam.
            m_ThreadParamTable = Table

            '## Fill in a worker Thread.
            If Asynchronous Then
                '## Create a new Thread using the internal worker Function.
                Dim tmpThread As New Thread(AddressOf Internal_FillFromTable)
                m_FillThread = tmpThread
                ' Start returns at once, so the calling Fill method returns before any objects
                ' exist; wait on the fill-complete event or call WaitForFill before reading the
                ' collection.
                tmpThread.Start()
            Else
                '## Synchronous Processing.
                Internal_FillFromTable()
            End If
        End Sub

#End Region

#Region " Collection Methods "

        Public Sub Add(ByVal Value As Value)
            ' Parent is set before the item enters the list, so it already points here when
            ' List.Add runs.
            Value.Parent = Me
            Me.List.Add(Value)
        End Sub

        Public Function Contains(ByVal Value As Value) As Boolean
            Return Me.List.Contains(Value)
        End Function

        Public Function IndexOf(ByVal Value As Value) As Integer
            Return Me.List.IndexOf(Value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal Value As Value)
            Value.Parent = Me
            Me.List.Insert(index, Value)
        End Sub

        Default Public Property Item(ByVal index As Integer) As Value
            Get
                Return DirectCast(Me.List.Item(index), Value)
            End Get
            Set(ByVal Value As Value)
                Me.List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Wraps Find, but a missing Id raises an Exception carrying Globals.Strings("String17")
        ''' instead of returning Nothing.
        ''' </summary>
        Default Public Property Item(ByVal Id As System.Guid) As Value
            Get
                Dim tmpObj As Value = Me.Find(Id)
                If tmpObj Is Nothing Then
                    Throw New Exception(Globals.Strings("String17"))
                Else
                    Return Me.Find(Id)
                End If
            End Get
            Set(ByVal Value As Value)
                Try
                    ' With an unknown Id, Find returns Nothing, IndexOf(Nothing) gives -1, and
                    ' setting index -1 throws. That failure, like any other here, is reported as
                    ' the same String17 exception.
                    Me.Item(Me.IndexOf(Me.Find(Id))) = Value
                Catch e As Exception
                    Throw New Exception(Globals.Strings("String17"))
                End Try
            End Set
        End Property

        ''' <summary>
        ''' Scans linearly comparing Guids; the first match in list order wins, and Nothing means no
        ''' match.
        ''' </summary>
        Public Function Find(ByVal ID As System.Guid) As Value
            For Each tmpValue As Value In Me
                If tmpValue.Id.Equals(ID) Then
                    Return tmpValue
                End If
            Next
            Return Nothing
        End Function

        Public Sub Remove(ByVal Value As Value)
            Me.List.Remove(Value)
        End Sub

        ''' <summary>
        ''' For a binding-list AddNew, the blank Value goes straight into the list, and the handler
        ''' lets a cancelled add take it out again.
        ''' </summary>
        Protected Overrides Function BindingListAddNew() As Object
            Dim t As New Value(True)
            Me.Add(t)
            AddHandler t.CancelAddNew, AddressOf CancelAddNew

            Return t
        End Function

        ''' <summary>
        ''' The handler detaches on the first CancelAddNew whether or not e.Remove removed the
        ''' object, so later cancels from that object do nothing here.
        ''' </summary>
        Private Sub CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectBase.DataObjectCancelEventArgs)
            Dim obj As Value = CType(Sender, Value)
            If e.Remove Then
                Me.List.Remove(obj)
            End If
            RemoveHandler obj.CancelAddNew, AddressOf CancelAddNew
        End Sub

#End Region

    End Class

End Namespace
