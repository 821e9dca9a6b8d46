' Holds Variable objects, each carrying a KeyId, a ValueId, a name and a value, loaded from and
' saved to the database through the ValueVariable commands. The fill variants differ only in the
' filter they pass: all rows, one key, one value, a key and value pair, or a key, value and name.
' Each fill clears the list, runs its query on the caller's thread and hands the table to
' FillFromTable, which sets m_ThreadParamTable and builds objects inline or on a worker thread.
' Updates send the stored name beside the current one, then reset OriginalName so a later rename
' carries the name the row now has.
Imports System.Data.SqlClient
Imports System.Threading

Namespace Collections.PartsFeaturesProcesses

    Public Class Variables
        Inherits DataObjectCollectionBase

#Region " Construction "

        Public Sub New()
            MyBase.New(GetType(Variable))
            Me.Name = "Variables"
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
            For Each tmpVal As Variable In Me
                tmpList.Add(tmpVal.Name)
            Next

            Return tmpList
        End Function

        Public Overrides Function CanSave() As Boolean
            ' This is the same license gate as for Values: saving is allowed only while the
            ' KnowledgeBase_Engine feature check passes.
            Return Globals.ESPRITLicense.FeatureValid(LicenseUtilities.ESPRITLicense.LicenseFeature.KnowledgeBase_Engine, True)
        End Function

        ''' <summary>
        ''' The query filters on all three of key, value and variable name.
        ''' </summary>
        Public Overloads Sub FillById(ByVal KeyId As System.Guid, ByVal ValueId As System.Guid, ByVal VariableName As String)
            ' Waiting first stops a still-running worker from an earlier fill from adding objects
            ' after the Clear.
            Me.WaitForFill()
            Me.Clear()

            Dim tmpTable As Object

            '## Init Parameters.
            Dim sqlParams(2) As SqlParameter
            sqlParams(0) = New SqlParameter("@KeyId", KeyId)
            sqlParams(1) = New SqlParameter("@ValueId", ValueId)
            sqlParams(2) = New SqlParameter("@VariableName", VariableName)

            ' The query runs synchronously here; only the row-to-object conversion may run on a
            ' worker.
            tmpTable = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.ValueVariable.GetById, _
                                                             CommandType.Text, _
                                                             Database.DataBaseUtilities.SQLType.ExecuteQuery, _
                                                             sqlParams)

            Me.FillFromTable(tmpTable)
        End Sub

        ''' <summary>
        ''' Loads every row the GetAll query returns, replacing the current contents.
        ''' </summary>
        Public Overrides Sub Fill()
            Me.WaitForFill()
            Me.Clear()

            Dim tmpTable As Object = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.ValueVariable.GetAll, _
                                                           CommandType.Text, _
                                                           Database.DataBaseUtilities.SQLType.ExecuteQuery, _
                                                           Nothing)

            Me.FillFromTable(tmpTable)
        End Sub

        ''' <summary>
        ''' Filters by KeyId alone, across every value of that key.
        ''' </summary>
        Public Overloads Sub FillByKeyId(ByVal KeyId As System.Guid)
            Me.WaitForFill()
            Me.Clear()

            Dim tmpTable As Object

            '## Init Parameters.
            Dim sqlParams(0) As SqlParameter
            sqlParams(0) = New SqlParameter("@KeyId", KeyId)

            tmpTable = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.ValueVariable.GetByKeyId, _
                                                             CommandType.Text, _
                                                             Database.DataBaseUtilities.SQLType.ExecuteQuery, _
                                                             sqlParams)

            Me.FillFromTable(tmpTable)
        End Sub

        ''' <summary>
        ''' Filters on both KeyId and ValueId.
        ''' </summary>
        Public Sub FillByKeyId_ValueId(ByVal KeyId As System.Guid, ByVal ValueId As System.Guid)
            Me.WaitForFill()
            Me.Clear()

            Dim tmpTable As Object

            '## Init Parameters.
            Dim sqlParams(1) As SqlParameter
            sqlParams(0) = New SqlParameter("@KeyId", KeyId)
            sqlParams(1) = New SqlParameter("@ValueId", ValueId)

            tmpTable = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.ValueVariable.GetByKeyValueId, _
                                                             CommandType.Text, _
                                                             Database.DataBaseUtilities.SQLType.ExecuteQuery, _
                                                             sqlParams)

            Me.FillFromTable(tmpTable)
        End Sub

        ''' <summary>
        ''' Filters by ValueId alone.
        ''' </summary>
        Public Overloads Sub FillByValueId(ByVal ValueId As System.Guid)
            Me.WaitForFill()
            Me.Clear()

            Dim tmpTable As Object

            '## Init Parameters.
            Dim sqlParams(0) As SqlParameter
            sqlParams(0) = New SqlParameter("@ValueId", ValueId)

            tmpTable = Database.DataBaseUtilities.ExecuteSql(SQLProcedures.ValueVariable.GetByValueId, _
                                                             CommandType.Text, _
                                                             Database.DataBaseUtilities.SQLType.ExecuteQuery, _
                                                             sqlParams)

            Me.FillFromTable(tmpTable)
        End Sub

#End Region

#Region " Database Communication Methods "

        ''' <summary>
        ''' The insert sends four fields; OriginalName is not part of it.
        ''' </summary>
        Protected Overrides Sub DatabaseAddItem(ByVal obj As DataObjectBase)
            Dim sqlParams() As SqlParameter = Me.GetAddParameters(obj)

            Database.DataBaseUtilities.ExecuteSql(SQLProcedures.ValueVariable.Add, _
                                                  CommandType.Text, _
                                                  Database.DataBaseUtilities.SQLType.ExecuteNonQuery, _
                                                  sqlParams)
        End Sub

        Protected Overrides Sub DatabaseDeleteItem(ByVal obj As DataObjectBase)
            Dim sqlParams() As SqlParameter = Me.GetDeleteParameters(obj)

            Database.DataBaseUtilities.ExecuteSql(SQLProcedures.ValueVariable.Delete, _
                                                  CommandType.Text, _
                                                  Database.DataBaseUtilities.SQLType.ExecuteNonQuery, _
                                                  sqlParams)
        End Sub

        ''' <summary>
        ''' The update sends five parameters, one of them the name the row was last stored under, so
        ''' the command can address the row even when Name has just changed.
        ''' </summary>
        Protected Overrides Sub DatabaseUpdateItem(ByVal obj As DataObjectBase)
            Dim sqlParams() As SqlParameter = Me.GetUpdateParameters(obj)

            Database.DataBaseUtilities.ExecuteSql(SQLProcedures.ValueVariable.Update, _
                                                  CommandType.Text, _
                                                  Database.DataBaseUtilities.SQLType.ExecuteNonQuery, _
                                                  sqlParams)

            ' After the update, the updated item's current name becomes its original name, and its
            ' next update looks the row up by that name.
            DirectCast(obj, Variable).OriginalName = DirectCast(obj, Variable).Name
        End Sub

        Protected Overrides Function GetAddParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim tmpObj As Variable = DirectCast(obj, Variable)

            Dim sqlParams(3) As SqlParameter
            sqlParams(0) = New SqlParameter("@KeyId", tmpObj.KeyId)
            sqlParams(1) = New SqlParameter("@ValueId", tmpObj.ValueId)
            sqlParams(2) = New SqlParameter("@VariableName", tmpObj.Name)
            sqlParams(3) = New SqlParameter("@VariableValue", tmpObj.Value)

            Return sqlParams
        End Function

        Protected Overrides Function GetUpdateParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim tmpObj As Variable = DirectCast(obj, Variable)

            Dim sqlParams(4) As SqlParameter
            sqlParams(0) = New SqlParameter("@KeyId", tmpObj.KeyId)
            sqlParams(1) = New SqlParameter("@ValueId", tmpObj.ValueId)
            sqlParams(2) = New SqlParameter("@VariableName", tmpObj.Name)
            sqlParams(3) = New SqlParameter("@VariableValue", tmpObj.Value)
            sqlParams(4) = New SqlParameter("@OldVariableName", tmpObj.OriginalName)

            Return sqlParams
        End Function

        Protected Overrides Function GetDeleteParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim tmpObj As Variable = DirectCast(obj, Variable)

            Dim sqlParams(2) As SqlParameter
            sqlParams(0) = New SqlParameter("@KeyId", tmpObj.KeyId)
            sqlParams(1) = New SqlParameter("@ValueId", tmpObj.ValueId)
            sqlParams(2) = New SqlParameter("@ValueVariableName", tmpObj.Name)

            Return sqlParams
        End Function

        ''' <summary>
        ''' This follows the same flow as in Values: it may run on the worker thread, and it returns
        ''' without raising either fill event when the table field is Nothing.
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

            ' Columns are looked up by name; a missing one gives -1, and the first row access then
            ' throws.
            Dim tmpKeyId As Integer = tmpTable.Columns.IndexOf("_KeyId")
            Dim tmpValueId As Integer = tmpTable.Columns.IndexOf("_ValueId")
            Dim tmpVariableName As Integer = tmpTable.Columns.IndexOf("_VariableName")
            Dim tmpVariableValue As Integer = tmpTable.Columns.IndexOf("_VariableValue")

            ' A DBNull in any of these columns makes its Guid or String conversion throw.
            For Each dr As DataRow In tmpTable.Rows
                ' The constructor order is KeyId, ValueId, name, then value.
                Dim tmpObj As New Variable(CType(dr(tmpKeyId), System.Guid), CType(dr(tmpValueId), System.Guid), CStr(dr(tmpVariableName)), CStr(dr(tmpVariableValue)))

                Me.Add(tmpObj)
                tmpObj.BeginEdit()
                ' Setting Unchanged inside an edit marks each loaded object as matching its stored
                ' row, not as new or edited.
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
                ' Start returns at once, so the calling fill method returns before the objects are
                ' loaded.
                tmpThread.Start()
            Else
                '## Synchronous Processing.
                Internal_FillFromTable()
            End If
        End Sub

#End Region

#Region " Collection Methods "

        Public Sub Add(ByVal Variable As Variable)
            ' Parent is set before the item enters the list.
            Variable.Parent = Me
            Me.List.Add(Variable)
        End Sub

        Public Function Contains(ByVal Variable As Variable) As Boolean
            Return Me.List.Contains(Variable)
        End Function

        Public Function IndexOf(ByVal Variable As Variable) As Integer
            Return Me.List.IndexOf(Variable)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal Variable As Variable)
            Variable.Parent = Me
            Me.List.Insert(index, Variable)
        End Sub

        Default Public Property Item(ByVal index As Integer) As Variable
            Get
                Return DirectCast(Me.List.Item(index), Variable)
            End Get
            Set(ByVal Value As Variable)
                Me.List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' The string is matched against each variable's ValueId, not its name. The getter throws
        ''' the String17 exception when nothing matches.
        ''' </summary>
        Default Public Property Item(ByVal ValueId As String) As Variable
            Get
                Dim tmpObj As Variable = Me.Find(ValueId)
                If tmpObj Is Nothing Then
                    Throw New Exception(Globals.Strings("String17"))
                Else
                    Return Me.Find(ValueId)
                End If
            End Get
            Set(ByVal Value As Variable)
                Try
                    ' With an unknown ValueId, Find gives Nothing, IndexOf gives -1, and setting
                    ' index -1 throws; that is rethrown as the String17 exception.
                    Me.Item(Me.IndexOf(Me.Find(ValueId))) = Value
                Catch e As Exception
                    Throw New Exception(Globals.Strings("String17"))
                End Try
            End Set
        End Property

        ''' <summary>
        ''' ValueId.ToString() is compared ordinally ignoring case, so upper- or lower-case hex both
        ''' match. Guid.ToString() gives the hyphenated form without braces, so a braced string
        ''' never matches. The first match in list order wins; Nothing means none.
        ''' </summary>
        Public Function Find(ByVal ValueID As String) As Variable
            For Each tmpValue As Variable In Me
                If String.Equals(tmpValue.ValueId.ToString(), ValueID, StringComparison.OrdinalIgnoreCase) Then
                    Return tmpValue
                End If
            Next
            Return Nothing
        End Function

        Public Sub Remove(ByVal Variable As Variable)
            Me.List.Remove(Variable)
        End Sub

        ''' <summary>
        ''' The blank Variable joins the list at once, and the handler removes it again if the add
        ''' is cancelled.
        ''' </summary>
        Protected Overrides Function BindingListAddNew() As Object
            Dim t As New Variable(True)
            Me.Add(t)
            AddHandler t.CancelAddNew, AddressOf CancelAddNew

            Return t
        End Function

        ''' <summary>
        ''' The handler detaches on the first CancelAddNew whether or not e.Remove removed the
        ''' object.
        ''' </summary>
        Private Sub CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectBase.DataObjectCancelEventArgs)
            Dim obj As Variable = CType(Sender, Variable)
            If e.Remove Then
                Me.List.Remove(obj)
            End If
            RemoveHandler obj.CancelAddNew, AddressOf CancelAddNew
        End Sub

#End Region

    End Class

End Namespace
