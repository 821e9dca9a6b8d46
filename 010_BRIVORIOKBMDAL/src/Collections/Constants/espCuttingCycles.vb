' Keeps a list of cutting-cycle records read from the database and writes added, changed or
' deleted ones back through parameterised SQL text commands. Every Fill variant clears the list,
' runs one query through ExecuteSql and hands the result to FillFromTable. FillFromTable parks the
' result in the inherited m_ThreadParamTable field for Internal_FillFromTable to turn into
' espCuttingCycle items. The Database*Item overrides pair a statement from
' SQLProcedures.espCuttingCycle with the matching Get*Parameters array. Add and Insert set each
' item's Parent to this collection, and an item created through data binding is dropped again when
' its CancelAddNew event asks for it.
Imports BRIVORIO.KBMDAL.Database
Imports BRIVORIO.KBMDAL.LicenseUtilities
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System
Imports System.Data
Imports System.Collections
Imports BRIVORIO.KBMDAL.Database.DataBaseUtilities

Namespace Collections.Constants
    Public Class espCuttingCycles : Inherits DataObjectCollectionBase
        ''' <summary>
        ''' Passes espCuttingCycle to the base as the item type and sets Name to the class's own
        ''' name.
        ''' </summary>
        Public Sub New()
            MyBase.New(GetType(espCuttingCycle))
            Name = "espCuttingCycles"
        End Sub
        ''' <summary>
        ''' Reads Name from each item in list order; duplicates are kept, and an empty collection
        ''' gives an empty list.
        ''' </summary>
        Public Overrides Function GetNames() As Generic.List(Of String)
            Dim Names As New Generic.List(Of String)
            Dim CuttingCycle As espCuttingCycle
            For Each CuttingCycle In Me
                Names.Add(CuttingCycle.Name)
            Next
            Return Names
        End Function
        Public Sub FillByCategory(ByVal Category As Integer)
            Me.Clear()
            Dim table As Object
            Dim params(0) As SqlParameter
            params(0) = New SqlParameter("@Id", Category)
            table = ExecuteSql(SQLProcedures.espCuttingCycle.GetByCycleType(), CommandType.Text, SQLType.ExecuteQuery, params)
            FillFromTable(table)
        End Sub
        ''' <summary>
        ''' Replaces the contents with the rows matching Id; if nothing matches, the list stays
        ''' empty after Clear.
        ''' </summary>
        Public Overloads Sub Fill(ByVal Id As Integer)
            Me.Clear()
            Dim table As Object
            Dim params(0) As SqlParameter
            params(0) = New SqlParameter("@Id", Id)
            table = ExecuteSql(SQLProcedures.espCuttingCycle.GetById(), CommandType.Text, SQLType.ExecuteQuery, params)
            FillFromTable(table)
        End Sub
        ''' <summary>
        ''' Replaces the contents with every row that GetAll returns; no parameters are bound.
        ''' </summary>
        Public Overrides Sub Fill()
            Me.Clear()
            Dim table As Object = ExecuteSql(SQLProcedures.espCuttingCycle.GetAll(), CommandType.Text, SQLType.ExecuteQuery, Nothing)
            FillFromTable(table)
        End Sub
        ''' <summary>
        ''' Turns the DataTable in m_ThreadParamTable into items in row order, so a three-row result
        ''' yields items at indexes 0, 1 and 2.
        ''' </summary>
        Private Sub Internal_FillFromTable()
            ' A Nothing result returns before OnBeginFill, so neither fill event is raised and the
            ' list stays as Clear left it.
            If m_ThreadParamTable Is Nothing Then
                Return
            End If
            RaiseEvent_OnBeginFill()
            BeginUpdate()
            Dim IdIndex, NameIndex As Integer
            Dim Row As DataRow
            Dim Table As DataTable = CType(m_ThreadParamTable, DataTable)
            ' IndexOf returns -1 for a missing column, and the first row lookup then throws.
            IdIndex = Table.Columns.IndexOf("_Id")
            NameIndex = Table.Columns.IndexOf("_Name")
            Dim TechTypeIndex As Integer = Table.Columns.IndexOf("_TechType")
            Dim CuttingCycle As espCuttingCycle
            For Each Row In Table.Rows
                ' CInt and CStr throw on DBNull, so _Id, _Name and _TechType must hold values in
                ' every row; _TechType goes in as the third constructor argument.
                CuttingCycle = New espCuttingCycle(CInt(Row(IdIndex)), CStr(Row(NameIndex)), CInt(Row(TechTypeIndex)))
                Add(CuttingCycle)
                ' State is forced to Unchanged after Add, inside a BeginEdit/EndEdit pair. This
                ' overrides whatever state the new object or Add gave it.
                CuttingCycle.BeginEdit()
                CuttingCycle.State = DataObjectBase.ObjectState.Unchanged
                CuttingCycle.EndEdit()
            Next
            ' The items hold converted values rather than the rows, so the table can be disposed
            ' before EndUpdate and OnFillComplete.
            Table.Dispose()
            EndUpdate()
            RaiseEvent_OnFillComplete()
        End Sub
        ''' <summary>
        ''' Internal_FillFromTable casts this field with CType, so the query result must be a
        ''' DataTable or Nothing.
        ''' </summary>
        Private Sub FillFromTable(ByVal Table As Object)
            m_ThreadParamTable = Table
            Internal_FillFromTable()
        End Sub
        ''' <summary>
        ''' Each of these three overrides runs a non-query statement with the array built by the
        ''' matching Get*Parameters method.
        ''' </summary>
        Protected Overrides Sub DatabaseAddItem(ByVal obj As DataObjectBase)
            ExecuteSql(SQLProcedures.espCuttingCycle.Add(), CommandType.Text, SQLType.ExecuteNonQuery, GetAddParameters(obj))
        End Sub
        Protected Overrides Sub DatabaseDeleteItem(ByVal obj As DataObjectBase)
            ExecuteSql(SQLProcedures.espCuttingCycle.Delete(), CommandType.Text, SQLType.ExecuteNonQuery, GetDeleteParameters(obj))
        End Sub
        Protected Overrides Sub DatabaseUpdateItem(ByVal obj As DataObjectBase)
            ExecuteSql(SQLProcedures.espCuttingCycle.Update(), CommandType.Text, SQLType.ExecuteNonQuery, GetUpdateParameters(obj))
        End Sub
        Protected Overrides Function GetAddParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim CuttingCycle As espCuttingCycle = CType(obj, espCuttingCycle)
            Dim params(3) As SqlParameter
            params(0) = New SqlParameter("@Id", CuttingCycle.Id)
            params(1) = New SqlParameter("@Name", CuttingCycle.Name)
            params(2) = New SqlParameter("@ToolType", CuttingCycle.ToolType)
            params(3) = New SqlParameter("@TechType", CuttingCycle.Category)
            Return params
        End Function
        ''' <summary>
        ''' Sends the same four values as the add, including Id.
        ''' </summary>
        Protected Overrides Function GetUpdateParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim CuttingCycle As espCuttingCycle = CType(obj, espCuttingCycle)
            Dim params(3) As SqlParameter
            params(0) = New SqlParameter("@Id", CuttingCycle.Id)
            params(1) = New SqlParameter("@Name", CuttingCycle.Name)
            params(2) = New SqlParameter("@ToolType", CuttingCycle.ToolType)
            params(3) = New SqlParameter("@TechType", CuttingCycle.Category)
            Return params
        End Function
        ''' <summary>
        ''' Deleting needs only the Id.
        ''' </summary>
        Protected Overrides Function GetDeleteParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim CuttingCycle As espCuttingCycle = CType(obj, espCuttingCycle)
            Dim params(0) As SqlParameter
            params(0) = New SqlParameter("@Id", CuttingCycle.Id)
            Return params
        End Function
        ''' <summary>
        ''' Resolves the ordinals before the first Read. Unlike the table path, it sets Unchanged
        ''' without BeginEdit/EndEdit and raises no fill events.
        ''' </summary>
        Private Sub AddFromReader(ByVal sqlreader As SqlDataReader)
            Dim IdIndex As Integer = sqlreader.GetOrdinal("_Id")
            Dim NameIndex As Integer = sqlreader.GetOrdinal("_Name")
            Dim TechTypeIndex As Integer = sqlreader.GetOrdinal("_TechType")
            While sqlreader.Read()
                Dim CuttingCycle As New espCuttingCycle(CInt(sqlreader(IdIndex)), CStr(sqlreader(NameIndex)), CInt(sqlreader(TechTypeIndex)))
                Add(CuttingCycle)
                CuttingCycle.State = DataObjectBase.ObjectState.Unchanged
            End While
        End Sub
        Public Sub Add(ByVal espCuttingCycle As espCuttingCycle)
            espCuttingCycle.Parent = Me
            List.Add(espCuttingCycle)
        End Sub
        Public Function Contains(ByVal espCuttingCycle As espCuttingCycle) As Boolean
            Return List.Contains(espCuttingCycle)
        End Function
        Public Function IndexOf(ByVal espCuttingCycle As espCuttingCycle) As Integer
            Return List.IndexOf(espCuttingCycle)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal espCuttingCycle As espCuttingCycle)
            espCuttingCycle.Parent = Me
            List.Insert(index, espCuttingCycle)
        End Sub
        ''' <summary>
        ''' Unlike Add and Insert, the setter does not assign Parent on the stored item.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As espCuttingCycle
            Get
                Return CType(List(index), espCuttingCycle)
            End Get
            Set(ByVal value As espCuttingCycle)
                List(index) = value
            End Set
        End Property
        Public Sub Remove(ByVal espCuttingCycle As espCuttingCycle)
            List.Remove(espCuttingCycle)
        End Sub
        ''' <summary>
        ''' Builds a new item through the True constructor, adds it, and subscribes to CancelAddNew
        ''' so that a cancelled binding add can be undone.
        ''' </summary>
        Protected Overrides Function BindingListAddNew() As Object
            Dim CuttingCycle As New espCuttingCycle(True)
            Add(CuttingCycle)
            AddHandler CuttingCycle.CancelAddNew, AddressOf CancelAddNew
            Return CuttingCycle
        End Function
        ''' <summary>
        ''' Removes the item only when e.Remove is set, and it always detaches the handler, so each
        ''' item is handled at most once.
        ''' </summary>
        Private Sub CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectBase.DataObjectCancelEventArgs)
            Dim CuttingCycle As espCuttingCycle = CType(Sender, espCuttingCycle)
            If e.Remove Then
                List.Remove(CuttingCycle)
            End If
            RemoveHandler CuttingCycle.CancelAddNew, AddressOf CancelAddNew
        End Sub
        ''' <summary>
        ''' Saving is permitted only when the licence check for the KnowledgeBase_Engine feature
        ''' passes.
        ''' </summary>
        Public Overrides Function CanSave() As Boolean
            Return Globals.ESPRITLicense.FeatureValid(LicenseUtilities.ESPRITLicense.LicenseFeature.KnowledgeBase_Engine, True)
        End Function
    End Class

End Namespace
