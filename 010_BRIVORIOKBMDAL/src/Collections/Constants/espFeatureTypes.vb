' Holds feature-type records, each built from just an Id and a Name, and saves changes back with
' SQL text statements from SQLProcedures.espFeatureType. Fill(Id) and Fill() clear the list, query
' through ExecuteSql and pass the result to FillFromTable. FillFromTable stores the result in the
' inherited m_ThreadParamTable field, and Internal_FillFromTable then converts each row. The add,
' update and delete overrides each combine one statement with the parameter array from the
' matching Get*Parameters method. Items created by data binding stay subscribed to CancelAddNew
' until that event fires.
Imports BRIVORIO.KBMDAL.Database
Imports BRIVORIO.KBMDAL.LicenseUtilities
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System
Imports System.Data
Imports System.Collections
Imports BRIVORIO.KBMDAL.Database.DataBaseUtilities

Namespace Collections.Constants
    Public Class espFeatureTypes : Inherits DataObjectCollectionBase
        ''' <summary>
        ''' Registers espFeatureType as the item type with the base collection.
        ''' </summary>
        Public Sub New()
            MyBase.New(GetType(espFeatureType))
            Name = "espFeatureTypes"
        End Sub
        ''' <summary>
        ''' Returns names in list order, with duplicates kept; an empty list gives an empty result.
        ''' </summary>
        Public Overrides Function GetNames() As Generic.List(Of String)
            Dim Names As New Generic.List(Of String)
            Dim _FeatureType As espFeatureType
            For Each _FeatureType In Me
                Names.Add(_FeatureType.Name)
            Next
            Return Names
        End Function
        ''' <summary>
        ''' Allows saving only when the KnowledgeBase_Engine licence feature is valid.
        ''' </summary>
        Public Overrides Function CanSave() As Boolean
            Return Globals.ESPRITLicense.FeatureValid(LicenseUtilities.ESPRITLicense.LicenseFeature.KnowledgeBase_Engine, True)
        End Function
        ''' <summary>
        ''' Clears first, so a query that finds no row for Id leaves the collection empty.
        ''' </summary>
        Public Overloads Sub Fill(ByVal Id As Integer)
            Me.Clear()
            Dim table As Object
            Dim params(0) As SqlParameter
            params(0) = New SqlParameter("@Id", Id)
            table = ExecuteSql(SQLProcedures.espFeatureType.GetById(), CommandType.Text, SQLType.ExecuteQuery, params)
            FillFromTable(table)
        End Sub
        ''' <summary>
        ''' Loads every row from GetAll with no parameters, after the same Clear.
        ''' </summary>
        Public Overrides Sub Fill()
            Me.Clear()
            Dim table As Object = ExecuteSql(SQLProcedures.espFeatureType.GetAll(), CommandType.Text, SQLType.ExecuteQuery, Nothing)
            FillFromTable(table)
        End Sub
        ''' <summary>
        ''' Builds one espFeatureType per row, keeping row order, between the begin-fill and
        ''' fill-complete events.
        ''' </summary>
        Private Sub Internal_FillFromTable()
            ' A Nothing table exits before any event or BeginUpdate, so OnFillComplete does not
            ' fire for it.
            If m_ThreadParamTable Is Nothing Then
                Return
            End If
            RaiseEvent_OnBeginFill()
            BeginUpdate()
            Dim IdIndex, NameIndex As Integer
            Dim Row As DataRow
            Dim Table As DataTable = CType(m_ThreadParamTable, DataTable)
            ' A column name that is not found gives index -1, and reading a row at -1 throws.
            IdIndex = Table.Columns.IndexOf("_Id")
            NameIndex = Table.Columns.IndexOf("_Name")
            Dim _FeatureType As espFeatureType
            For Each Row In Table.Rows
                ' _Id must convert with CInt and _Name with CStr; a DBNull in either throws and
                ' stops the fill partway.
                _FeatureType = New espFeatureType(CInt(Row(IdIndex)), CStr(Row(NameIndex)))
                Add(_FeatureType)
                ' Marks the freshly added item Unchanged inside BeginEdit/EndEdit, replacing
                ' whatever state construction or Add set.
                _FeatureType.BeginEdit()
                _FeatureType.State = DataObjectBase.ObjectState.Unchanged
                _FeatureType.EndEdit()
            Next
            ' The table is disposed once its rows are copied; the items keep only the converted
            ' values.
            Table.Dispose()
            EndUpdate()
            RaiseEvent_OnFillComplete()
        End Sub
        ''' <summary>
        ''' Hands the result to Internal_FillFromTable through the inherited field; anything other
        ''' than a DataTable or Nothing fails the cast there.
        ''' </summary>
        Private Sub FillFromTable(ByVal Table As Object)
            m_ThreadParamTable = Table
            Internal_FillFromTable()
        End Sub
        ''' <summary>
        ''' Every write goes through ExecuteSql as a non-query text command.
        ''' </summary>
        Protected Overrides Sub DatabaseAddItem(ByVal obj As DataObjectBase)
            ExecuteSql(SQLProcedures.espFeatureType.Add(), CommandType.Text, SQLType.ExecuteNonQuery, GetAddParameters(obj))
        End Sub
        Protected Overrides Sub DatabaseDeleteItem(ByVal obj As DataObjectBase)
            ExecuteSql(SQLProcedures.espFeatureType.Delete(), CommandType.Text, SQLType.ExecuteNonQuery, GetDeleteParameters(obj))
        End Sub
        Protected Overrides Sub DatabaseUpdateItem(ByVal obj As DataObjectBase)
            ExecuteSql(SQLProcedures.espFeatureType.Update(), CommandType.Text, SQLType.ExecuteNonQuery, GetUpdateParameters(obj))
        End Sub
        Protected Overrides Function GetAddParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim _FeatureType As espFeatureType = CType(obj, espFeatureType)
            Dim params(1) As SqlParameter
            params(0) = New SqlParameter("@Id", _FeatureType.Id)
            params(1) = New SqlParameter("@Name", _FeatureType.Name)
            Return params
        End Function
        ''' <summary>
        ''' The update binds the same two values as the add.
        ''' </summary>
        Protected Overrides Function GetUpdateParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim _FeatureType As espFeatureType = CType(obj, espFeatureType)
            Dim params(1) As SqlParameter
            params(0) = New SqlParameter("@Id", _FeatureType.Id)
            params(1) = New SqlParameter("@Name", _FeatureType.Name)
            Return params
        End Function
        Protected Overrides Function GetDeleteParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim _FeatureType As espFeatureType = CType(obj, espFeatureType)
            Dim params(0) As SqlParameter
            params(0) = New SqlParameter("@Id", _FeatureType.Id)
            Return params
        End Function
        Public Sub Add(ByVal espFeatureType As espFeatureType)
            espFeatureType.Parent = Me
            List.Add(espFeatureType)
        End Sub
        Public Function Contains(ByVal espFeatureType As espFeatureType) As Boolean
            Return List.Contains(espFeatureType)
        End Function
        Public Function IndexOf(ByVal espFeatureType As espFeatureType) As Integer
            Return List.IndexOf(espFeatureType)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal espFeatureType As espFeatureType)
            espFeatureType.Parent = Me
            List.Insert(index, espFeatureType)
        End Sub
        ''' <summary>
        ''' The getter casts the stored entry back to espFeatureType; the setter replaces the entry
        ''' without setting Parent.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As espFeatureType
            Get
                Return CType(List(index), espFeatureType)
            End Get
            Set(ByVal value As espFeatureType)
                List(index) = value
            End Set
        End Property
        Public Sub Remove(ByVal espFeatureType As espFeatureType)
            List.Remove(espFeatureType)
        End Sub
        ''' <summary>
        ''' Creates the item through the True constructor, attaches it via Add, and listens for
        ''' CancelAddNew.
        ''' </summary>
        Protected Overrides Function BindingListAddNew() As Object
            Dim _FeatureType As New espFeatureType(True)
            Add(_FeatureType)
            AddHandler _FeatureType.CancelAddNew, AddressOf CancelAddNew
            Return _FeatureType
        End Function
        ''' <summary>
        ''' Takes the item out of the list only if e.Remove is set; in both cases it unhooks itself.
        ''' </summary>
        Private Sub CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectBase.DataObjectCancelEventArgs)
            Dim _FeatureType As espFeatureType = CType(Sender, espFeatureType)
            If e.Remove Then
                List.Remove(_FeatureType)
            End If
            RemoveHandler _FeatureType.CancelAddNew, AddressOf CancelAddNew
        End Sub
    End Class
End Namespace
