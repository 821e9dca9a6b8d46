' Keeps an in-memory list of PartType objects in step with a single table, without the feature
' type index that the key collection manages. Each Fill method clears the list, runs one query,
' and hands the result to FillFromTable, which builds items inline or on a new thread through the
' shared m_ThreadParamTable field. Saving goes through the add, delete and update overrides, each
' of which runs one statement with parameters taken from the item. Items created by a bound list
' are added at once and removed again if their edit is cancelled.
Imports BRIVORIO.KBMDAL.Collections.Base
Imports System.Data.SqlClient
Imports BRIVORIO.KBMDAL.Database
Namespace Collections.PartsFeaturesProcesses
	Public Class PartTypes
		Inherits DataObjectCollectionBase

        Public Sub New()
            MyBase.New(GetType(PartType))
            Name = "PartTypes"
        End Sub

        ''' <summary>
        ''' Saving depends only on the KnowledgeBase_Engine license feature, the same check the key
        ''' collection uses.
        ''' </summary>
        Public Overrides Function CanSave() As Boolean
            Return Globals.ESPRITLicense.FeatureValid(LicenseUtilities.ESPRITLicense.LicenseFeature.KnowledgeBase_Engine, True)
        End Function


        Public Overloads Sub Fill(ByVal PartTypeId As Guid)
            WaitForFill()
            Clear()
            Dim Table As Object
            Dim SqlParams(0) As SqlParameter
            SqlParams(0) = New SqlParameter("@Id", PartTypeId)
            Table = DataBaseUtilities.ExecuteSql(SQLProcedures.PartType.GetById, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, SqlParams)
            FillFromTable(Table)
        End Sub

        Public Overrides Sub Fill()
            WaitForFill()
            Clear()
            Dim Table As Object
            Table = DataBaseUtilities.ExecuteSql(SQLProcedures.PartType.GetAll, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, Nothing)
            FillFromTable(Table)
        End Sub

        ''' <summary>
        ''' The feature type id is only a query filter here; no index rows or priorities depend on
        ''' it, so saves behave the same after any fill.
        ''' </summary>
        Public Sub FillByFeatureType(ByVal FeatureTypeId As Guid)
            WaitForFill()
            Clear()
            Dim Table As Object
            Dim SqlParams(0) As SqlParameter
            SqlParams(0) = New SqlParameter("@FeatureTypeId", FeatureTypeId)
            Table = DataBaseUtilities.ExecuteSQL(SQLProcedures.PartType.GetFromFeatureTypeID, CommandType.Text, DataBaseUtilities.SQLType.ExecuteQuery, SqlParams)
            FillFromTable(Table)
        End Sub

        ''' <summary>
        ''' Lists each part type's Name, in list order.
        ''' </summary>
        Public Overrides Function GetNames() As System.Collections.Generic.List(Of String)
            Dim Names As New List(Of String)
            For Each PartType As PartType In Me
                Names.Add(PartType.Name)
            Next
            Return Names
        End Function

        ''' <summary>
        ''' Inserts without an existence check, so adding a part type whose id already has a row
        ''' goes to the database as a plain insert.
        ''' </summary>
        Protected Overrides Sub DatabaseAddItem(ByVal obj As DataObjectBase)
            Dim AddSql As String = SQLProcedures.PartType.Add
            DataBaseUtilities.ExecuteSql(AddSql, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, GetAddParameters(obj))
        End Sub

        ''' <summary>
        ''' Deletes by id without checking the item's state; parameters come from
        ''' GetDeleteParameters.
        ''' </summary>
        Protected Overrides Sub DatabaseDeleteItem(ByVal obj As DataObjectBase)
            Dim DelSql As String = SQLProcedures.PartType.Delete
            DataBaseUtilities.ExecuteSql(DelSql, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, GetDeleteParameters(obj))
        End Sub

        Protected Overrides Sub DatabaseUpdateItem(ByVal obj As DataObjectBase)
            Dim UpdateSql As String = SQLProcedures.PartType.Update
            DataBaseUtilities.ExecuteSql(UpdateSql, CommandType.Text, DataBaseUtilities.SQLType.ExecuteNonQuery, GetUpdateParameters(obj))
        End Sub

        Protected Overrides Function GetAddParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim Params(2) As SqlParameter
            Dim theObj As PartType = obj
            Params(0) = New SqlParameter("@Id", theObj.Id)
            Params(1) = New SqlParameter("@Name", theObj.Name)
            Params(2) = New SqlParameter("@Description", theObj.Description)
            Return Params
        End Function

        Protected Overrides Function GetUpdateParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim Params(2) As SqlParameter
            Dim theObj As PartType = obj
            Params(0) = New SqlParameter("@Id", theObj.Id)
            Params(1) = New SqlParameter("@Name", theObj.Name)
            Params(2) = New SqlParameter("@Description", theObj.Description)
            Return Params
        End Function

        Protected Overrides Function GetDeleteParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim Params(0) As SqlParameter
            Dim theObj As PartType = obj
            Params(0) = New SqlParameter("@PartTypeId", theObj.Id)
            Return Params
        End Function

        ''' <summary>
        ''' Exits quietly when no table was stored, so a fill with no query result leaves the list
        ''' cleared and raises no fill events.
        ''' </summary>
        Private Sub Internal_FillFromTable()
            If m_ThreadParamTable Is Nothing Then
                Exit Sub
            End If

            RaiseEvent_OnBeginFill()
            BeginUpdate()
            Dim tbl As DataTable = m_ThreadParamTable
            Dim DescCol As Integer
            Dim IdCol As Integer
            Dim NameCol As Integer
            Dim newItem As PartType

            ' Columns are looked up by name; a DBNull in any of the three columns makes its CType
            ' cast fail for that row.
            IdCol = tbl.Columns.IndexOf("_Id")
            NameCol = tbl.Columns.IndexOf("_Name")
            DescCol = tbl.Columns.IndexOf("_Description")

            For Each row As DataRow In tbl.Rows
                newItem = New PartType(CType(row(IdCol), Guid), CType(row(NameCol), String), CType(row(DescCol), String))
                Add(newItem)
                newItem.BeginEdit()
                ' After Add, each loaded item is set to Unchanged inside an edit, so loading alone
                ' does not mark anything for saving.
                newItem.State = DataObjectBase.ObjectState.Unchanged
                newItem.EndEdit()
            Next

            tbl.Dispose()
            EndUpdate()
            RaiseEvent_OnFillComplete()

        End Sub

        ''' <summary>
        ''' Stores the table for Internal_FillFromTable; when Asynchronous is set the work runs on a
        ''' new thread kept in m_FillThread, otherwise it runs before this call returns.
        ''' </summary>
        Private Overloads Sub FillFromTable(ByVal Table As Object)

            m_ThreadParamTable = Table

            If Asynchronous Then
                Dim t As System.Threading.Thread = New System.Threading.Thread(AddressOf Internal_FillFromTable)
                m_FillThread = t
                t.Start()
            Else
                Internal_FillFromTable()
            End If
        End Sub

        ''' <summary>
        ''' Add and Insert both set Parent first, so items added through them point back to this
        ''' collection.
        ''' </summary>
        Public Sub Add(ByVal PartType As PartType)
            PartType.Parent = Me
            MyBase.List.Add(PartType)
        End Sub

        Public Function Contains(ByVal PartType As PartType) As Boolean
            Return MyBase.List.Contains(PartType)
        End Function

        Public Function IndexOf(ByVal PartType As PartType) As Integer
            Return MyBase.List.IndexOf(PartType)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal PartType As PartType)
            PartType.Parent = Me
            MyBase.List.Insert(index, PartType)
        End Sub

        Default Public Property Item(ByVal index As Integer) As PartType
            Get
                Return CType(Me.List(index), PartType)
            End Get
            Set(ByVal Value As PartType)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Looks up by id through Find, so the cost grows with the list and a missing id raises the
        ''' String17 message.
        ''' </summary>
        Default Public Property Item(ByVal Id As Guid) As PartType
            Get
                If Find(Id) Is Nothing Then
                    Throw New Exception(Globals.Strings("String17"))
                End If
                Return Find(Id)
            End Get
            Set(ByVal Value As PartType)
                'Overwrite the current data
                Try
                    ' An unknown id gives IndexOf(Nothing) of -1, the list indexer then fails, and
                    ' the error is turned into the String17 exception.
                    Me.Item(Me.IndexOf(Find(Id))) = Value
                Catch ex As Exception
                    Throw New Exception(Globals.Strings("String17"))
                End Try
            End Set
        End Property

        ''' <summary>
        ''' Returns the first part type with a matching id, or Nothing after scanning the whole
        ''' list.
        ''' </summary>
        Public Function Find(ByVal ID As System.Guid) As PartType
            For Each t As PartType In Me
                If t.Id.Equals(ID) Then
                    Return t
                End If
            Next
            Return Nothing
        End Function

        Public Sub Remove(ByVal PartType As PartType)
            List.Remove(PartType)
        End Sub

        ''' <summary>
        ''' A part type made for a bound list is added at once, then watched for CancelAddNew in
        ''' case the new row is abandoned.
        ''' </summary>
        Protected Overrides Function BindingListAddNew() As Object
            Dim PartType As New PartType(True)
            Me.Add(PartType)
            AddHandler PartType.CancelAddNew, AddressOf CancelAddNew
            Return PartType
        End Function

        ''' <summary>
        ''' Removes the item only when the event asks for it, and unsubscribes either way, so the
        ''' handler runs once for each new part type.
        ''' </summary>
        Private Sub CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectBase.DataObjectCancelEventArgs)
            Dim PartType As PartType = CType(Sender, PartType)
            If e.Remove = True Then
                List.Remove(PartType)
            End If
            RemoveHandler PartType.CancelAddNew, AddressOf CancelAddNew
        End Sub
	End Class
End Namespace
