' Holds unit records, each made from an Id and a Name, and saves changes back with SQL text
' statements from SQLProcedures.espUnit. Both Fill overloads clear the list, run a query through
' ExecuteSql and route the result through FillFromTable. FillFromTable stores the result in the
' inherited m_ThreadParamTable field, and Internal_FillFromTable reads it back to build espunit
' items. Writes pair each Database*Item override with the parameter array from the matching
' Get*Parameters method. Add and Insert make this collection each item's Parent, and items added
' through data binding are removed if their CancelAddNew event requests it.
Imports System
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Collections
Imports BRIVORIO.KBMDAL.Database
Imports BRIVORIO.KBMDAL.LicenseUtilities
Imports BRIVORIO.KBMDAL.Database.DataBaseUtilities

Namespace Collections.Constants
    Public Class espUnits : Inherits DataObjectCollectionBase
        Public Sub New()
            ' Gives the base collection espunit as the item type and sets Name to the class name.
            MyBase.New(GetType(espunit))
            Name = "espUnits"
        End Sub
        ''' <summary>
        ''' Collects each unit's Name in list order; repeated names stay repeated.
        ''' </summary>
        Public Overrides Function GetNames() As Generic.List(Of String)
            Dim Names As New Generic.List(Of String)
            Dim Unit As espunit
            For Each Unit In Me
                Names.Add(Unit.Name)
            Next
            Return Names
        End Function
        ''' <summary>
        ''' Saving depends on the KnowledgeBase_Engine licence feature being valid.
        ''' </summary>
        Public Overrides Function CanSave() As Boolean
            Return Globals.ESPRITLicense.FeatureValid(LicenseUtilities.ESPRITLicense.LicenseFeature.KnowledgeBase_Engine, True)
        End Function
        ''' <summary>
        ''' Clear runs before the query, so an Id with no matching row leaves nothing in the list.
        ''' </summary>
        Public Overloads Sub Fill(ByVal Id As Integer)
            Me.Clear()
            Dim table As Object
            Dim params(0) As SqlParameter
            params(0) = New SqlParameter("@Id", Id)
            table = ExecuteSql(SQLProcedures.espUnit.GetById(), CommandType.Text, SQLType.ExecuteQuery, params)
            FillFromTable(table)
        End Sub
        ''' <summary>
        ''' Fetches all units with GetAll and no bound parameters.
        ''' </summary>
        Public Overrides Sub Fill()
            Me.Clear()
            Dim table As Object = ExecuteSql(SQLProcedures.espUnit.GetAll(), CommandType.Text, SQLType.ExecuteQuery, Nothing)
            FillFromTable(table)
        End Sub
        ''' <summary>
        ''' Converts the stored DataTable row by row into espunit items in the table's order.
        ''' </summary>
        Private Sub Internal_FillFromTable()
            ' A Nothing table returns before any event or update bracket, leaving the cleared list
            ' empty.
            If m_ThreadParamTable Is Nothing Then
                Return
            End If
            RaiseEvent_OnBeginFill()
            BeginUpdate()
            Dim IdIndex, NameIndex As Integer
            Dim Row As DataRow
            Dim Table As DataTable = CType(m_ThreadParamTable, DataTable)
            ' Columns are found by name once; a missing one yields -1 and the first row access
            ' throws.
            IdIndex = Table.Columns.IndexOf("_Id")
            NameIndex = Table.Columns.IndexOf("_Name")
            Dim Unit As espunit
            For Each Row In Table.Rows
                ' CInt on _Id and CStr on _Name throw on DBNull, ending the loop at that row.
                Unit = New espunit(CInt(Row(IdIndex)), CStr(Row(NameIndex)))
                Add(Unit)
                ' After Add, the item's State is reset to Unchanged between BeginEdit and EndEdit.
                Unit.BeginEdit()
                Unit.State = DataObjectBase.ObjectState.Unchanged
                Unit.EndEdit()
            Next
            ' The rows are no longer needed once copied, so the table is disposed before EndUpdate
            ' and OnFillComplete.
            Table.Dispose()
            EndUpdate()
            RaiseEvent_OnFillComplete()
        End Sub
        ''' <summary>
        ''' The shared field is read by Internal_FillFromTable, which casts it to DataTable.
        ''' </summary>
        Private Sub FillFromTable(ByVal Table As Object)
            m_ThreadParamTable = Table
            Internal_FillFromTable()
        End Sub
        ''' <summary>
        ''' Each database override sends one SQLProcedures.espUnit statement as a non-query.
        ''' </summary>
        Protected Overrides Sub DatabaseAddItem(ByVal obj As DataObjectBase)
            ExecuteSql(SQLProcedures.espUnit.Add(), CommandType.Text, SQLType.ExecuteNonQuery, GetAddParameters(obj))
        End Sub
        Protected Overrides Sub DatabaseDeleteItem(ByVal obj As DataObjectBase)
            ExecuteSql(SQLProcedures.espUnit.Delete(), CommandType.Text, SQLType.ExecuteNonQuery, GetDeleteParameters(obj))
        End Sub
        Protected Overrides Sub DatabaseUpdateItem(ByVal obj As DataObjectBase)
            ExecuteSql(SQLProcedures.espUnit.Update(), CommandType.Text, SQLType.ExecuteNonQuery, GetUpdateParameters(obj))
        End Sub
        Protected Overrides Function GetAddParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim Unit As espunit = CType(obj, espunit)
            Dim params(1) As SqlParameter
            params(0) = New SqlParameter("@Id", Unit.Id)
            params(1) = New SqlParameter("@Name", Unit.Name)
            Return params
        End Function
        Protected Overrides Function GetUpdateParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim Unit As espunit = CType(obj, espunit)
            Dim params(1) As SqlParameter
            params(0) = New SqlParameter("@Id", Unit.Id)
            params(1) = New SqlParameter("@Name", Unit.Name)
            Return params
        End Function
        Protected Overrides Function GetDeleteParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim Unit As espunit = CType(obj, espunit)
            Dim params(0) As SqlParameter
            params(0) = New SqlParameter("@Id", Unit.Id)
            Return params
        End Function
        ''' <summary>
        ''' The reader path adds items without BeginEdit/EndEdit and raises no fill events. It
        ''' resolves ordinals before reading and stops when Read returns False.
        ''' </summary>
        Private Sub AddFromReader(ByVal sqlreader As SqlDataReader)
            Dim IdIndex As Integer = sqlreader.GetOrdinal("_Id")
            Dim NameIndex As Integer = sqlreader.GetOrdinal("_Name")
            While sqlreader.Read()
                Dim Unit As New espunit(CInt(sqlreader(IdIndex)), CStr(sqlreader(NameIndex)))
                Add(Unit)
                Unit.State = DataObjectBase.ObjectState.Unchanged
            End While
        End Sub
        Public Sub Add(ByVal espUnit As espunit)
            espUnit.Parent = Me
            List.Add(espUnit)
        End Sub
        Public Function Contains(ByVal espUnit As espunit) As Boolean
            Return List.Contains(espUnit)
        End Function
        Public Function IndexOf(ByVal espUnit As espunit) As Integer
            Return List.IndexOf(espUnit)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal espUnit As espunit)
            espUnit.Parent = Me
            List.Insert(index, espUnit)
        End Sub
        ''' <summary>
        ''' The setter stores the value as given; it does not assign Parent as Add and Insert do.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As espunit
            Get
                Return CType(List(index), espunit)
            End Get
            Set(ByVal value As espunit)
                List(index) = value
            End Set
        End Property
        Public Sub Remove(ByVal espUnit As espunit)
            List.Remove(espUnit)
        End Sub
        ''' <summary>
        ''' Adds a new unit from the True constructor and subscribes to its CancelAddNew.
        ''' </summary>
        Protected Overrides Function BindingListAddNew() As Object
            Dim Unit As New espunit(True)
            Add(Unit)
            AddHandler Unit.CancelAddNew, AddressOf CancelAddNew
            Return Unit
        End Function
        ''' <summary>
        ''' Removes the unit when e.Remove is True; the handler is unhooked whether or not the unit
        ''' is removed.
        ''' </summary>
        Private Sub CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectBase.DataObjectCancelEventArgs)
            Dim Unit As espunit = CType(Sender, espunit)
            If e.Remove Then
                List.Remove(Unit)
            End If
            RemoveHandler Unit.CancelAddNew, AddressOf CancelAddNew
        End Sub
    End Class

End Namespace
