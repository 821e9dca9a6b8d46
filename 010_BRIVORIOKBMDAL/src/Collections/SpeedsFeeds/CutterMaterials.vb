' Loads and saves cutter material records, each holding an Id, a Name and a StandardId. Every Fill
' variant calls WaitForFill, clears the list, runs one query through DataBaseUtilities.ExecuteSql
' and passes the resulting table to FillFromTable. FillFromTable stores the table in the shared
' field m_ThreadParamTable and then runs Internal_FillFromTable either inline or on a new thread,
' depending on Asynchronous, so each stored table must be consumed before the next fill stores its
' own. The Database*Item overrides pair an SQL text from SQLProcedures.CutterMaterial with the
' matching Get*Parameters builder, and the typed Add, Insert and BindingListAddNew set each item's
' Parent to this collection.
Imports BRIVORIO.KBMDAL.SQLProcedures.CutterMaterial
Imports System.Transactions
Imports System.Data.SqlClient

Namespace Collections.SpeedsFeeds

  Public Class CutterMaterials
    Inherits Collections.DataObjectCollectionBase

    Sub New()
      MyBase.New(GetType(CutterMaterial))
      Name = "CutterMaterials"
    End Sub

    ''' <summary>
    ''' Saving is allowed unconditionally; no state of the collection or its items is checked here.
    ''' </summary>
    Public Overrides Function CanSave() As Boolean
      Return True
    End Function

    ''' <summary>
    ''' Replaces the contents with the materials returned for one standard; with Asynchronous set,
    ''' the list may still be filling when this returns.
    ''' </summary>
    Public Overloads Sub FillByStandard(ByVal StandardId As Guid)

      WaitForFill()
      Clear()

      Dim Parameters(0) As SqlClient.SqlParameter
      Parameters(0) = New SqlParameter("@StandardId", StandardId)
      Dim Table = Database.DataBaseUtilities.ExecuteSql(GetAllByStandard(), System.Data.CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, Parameters)

      FillFromTable(Table)

    End Sub

    Public Overloads Sub Fill(ByVal CutterMaterialId As Guid)

      WaitForFill()
      Clear()

      Dim Parameters(0) As SqlClient.SqlParameter
      Parameters(0) = New SqlParameter("@CutterMaterialId", CutterMaterialId)
      Dim Table = Database.DataBaseUtilities.ExecuteSql(GetById(), System.Data.CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, Parameters)

      FillFromTable(Table)

    End Sub

    Public Overrides Sub Fill()
      WaitForFill()
      Clear()

      ' No parameters are passed, so the GetAll text must not reference any.
      Dim Table = Database.DataBaseUtilities.ExecuteSql(GetAll(), System.Data.CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, Nothing)

      FillFromTable(Table)

    End Sub

    Protected Overrides Sub DatabaseAddItem(ByVal obj As DataObjectBase)
      Database.DataBaseUtilities.ExecuteSql(BRIVORIO.KBMDAL.SQLProcedures.CutterMaterial.Add(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, GetAddParameters(obj))
    End Sub

    Protected Overrides Sub DatabaseDeleteItem(ByVal obj As DataObjectBase)
      Database.DataBaseUtilities.ExecuteSql(BRIVORIO.KBMDAL.SQLProcedures.CutterMaterial.Delete(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, GetDeleteParameters(obj))
    End Sub

    Protected Overrides Sub DatabaseUpdateItem(ByVal obj As DataObjectBase)
      Database.DataBaseUtilities.ExecuteSql(BRIVORIO.KBMDAL.SQLProcedures.CutterMaterial.Update(), CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, GetUpdateParameters(obj))
    End Sub

    Protected Overrides Function GetAddParameters(ByVal obj As Collections.DataObjectBase) As System.Data.SqlClient.SqlParameter()
      Dim Mat As CutterMaterial = DirectCast(obj, CutterMaterial)

      Dim Parameters(2) As SqlClient.SqlParameter

      Parameters(0) = New SqlParameter("@Id", Mat.Id)
      Parameters(1) = New SqlParameter("@Name", Mat.Name)
      Parameters(2) = New SqlParameter("@StandardId", Mat.StandardId)

      Return Parameters
    End Function

    ''' <summary>
    ''' Builds the same three parameters as GetAddParameters, so a change to one list must be made
    ''' in the other and in both SQL texts.
    ''' </summary>
    Protected Overrides Function GetUpdateParameters(ByVal obj As Collections.DataObjectBase) As System.Data.SqlClient.SqlParameter()
      Dim Mat As CutterMaterial = DirectCast(obj, CutterMaterial)

      Dim Parameters(2) As SqlClient.SqlParameter

      Parameters(0) = New SqlParameter("@Id", Mat.Id)
      Parameters(1) = New SqlParameter("@Name", Mat.Name)
      Parameters(2) = New SqlParameter("@StandardId", Mat.StandardId)

      Return Parameters
    End Function

    Protected Overrides Function GetDeleteParameters(ByVal obj As Collections.DataObjectBase) As System.Data.SqlClient.SqlParameter()
      Dim Mat As CutterMaterial = DirectCast(obj, CutterMaterial)

      Dim Parameters(0) As SqlClient.SqlParameter

      Parameters(0) = New SqlParameter("@CutterMaterialId", Mat.Id)

      Return Parameters
    End Function

    ''' <summary>
    ''' Returns names in list order with duplicates kept, and an empty list when nothing is loaded.
    ''' </summary>
    Public Overrides Function GetNames() As System.Collections.Generic.List(Of String)
      Dim Names As New List(Of String)
      For Each Cutter As CutterMaterial In Me
        Names.Add(Cutter.Name)
      Next
      Return Names
    End Function

    Private Sub Internal_FillFromTable()
      ' With no stored table the method returns before OnBeginFill, so listeners get neither the
      ' begin nor the complete event.
      If m_ThreadParamTable Is Nothing Then Exit Sub
      RaiseEvent_OnBeginFill()
      BeginUpdate()
      Dim Table As DataTable = CType(m_ThreadParamTable, DataTable)
      ' Columns are found by their underscore-prefixed names, so their order in the query result
      ' does not matter.
      Dim iID As Integer = Table.Columns.IndexOf("_Id")
      Dim iName As Integer = Table.Columns.IndexOf("_Name")
      Dim iStandardId As Integer = Table.Columns.IndexOf("_StandardId")

      For Each row As System.Data.DataRow In Table.Rows
        ' Each cell is cast directly, so a DBNull in any of the three columns throws here.
        Dim iCutterMaterial As New CutterMaterial(
                                        CType(row(iID), Guid),
                                        CType(row(iName), String),
                                        CType(row(iStandardId), Guid))
        Add(iCutterMaterial)
        ' The item is put through an edit with State forced to Unchanged, so freshly loaded rows
        ' start out as matching the database rather than as new items.
        iCutterMaterial.BeginEdit()
        iCutterMaterial.State = DataObjectBase.ObjectState.Unchanged
        iCutterMaterial.EndEdit()
      Next
      ' The table is disposed only after every row is read, so the table passed to FillFromTable
      ' cannot be used afterwards.
      Table.Dispose()
      EndUpdate()
      ' In asynchronous mode this event fires on the worker thread, not on the caller's thread.
      RaiseEvent_OnFillComplete()
    End Sub

    Private Sub FillFromTable(ByVal Table As Object)
      ' The thread entry point takes no argument, so the table travels to it through
      ' m_ThreadParamTable.
      m_ThreadParamTable = Table
      If Asynchronous = True Then
        Dim thdFill As New Threading.Thread(AddressOf Internal_FillFromTable)
        ' m_FillThread is assigned before Start, so the field already holds this thread when the
        ' worker begins.
        m_FillThread = thdFill
        thdFill.Start()
      Else
        Internal_FillFromTable()
      End If
    End Sub

    Public Overloads Sub Add(ByVal CutterMaterial As CutterMaterial)
      ' Parent is set before the item enters the list.
      CutterMaterial.Parent = Me
      List.Add(CutterMaterial)
    End Sub

    Public Overloads Function Contains(ByVal CutterMaterial As CutterMaterial) As Boolean
      Return List.Contains(CutterMaterial)
    End Function

    Public Overloads Function IndexOf(ByVal CutterMaterial As CutterMaterial) As Integer
      Return List.IndexOf(CutterMaterial)
    End Function

    Public Overloads Sub Insert(ByVal index As Integer, ByVal CutterMaterial As CutterMaterial)
      CutterMaterial.Parent = Me
      List.Insert(index, CutterMaterial)
    End Sub

    Default Public Overloads Property Item(ByVal index As Integer) As CutterMaterial
      Get
        Return CType(List.Item(index), CutterMaterial)
      End Get
      Set(ByVal value As CutterMaterial)
        ' Unlike Add and Insert, this setter stores value without setting its Parent.
        List.Item(index) = value
      End Set
    End Property

    Default Public Overloads Property Item(ByVal Id As Guid) As CutterMaterial
      Get
        ' Find is a linear scan, and a hit runs it a second time for the returned value.
        Dim P As CutterMaterial = Find(Id)
        If P Is Nothing Then
          ' An unknown Id raises a plain Exception carrying Globals.Strings("String17") rather
          ' than returning Nothing.
          Throw New Exception(Globals.Strings("String17"))
        Else
          Return Me.Find(Id)
        End If
      End Get
      Set(ByVal value As CutterMaterial)
        ' If Id is absent, Find yields Nothing and IndexOf gives -1, so the assignment fails; any
        ' exception on this path is rethrown as the String17 exception, discarding the original.
        Try
          Me(IndexOf(Find(Id))) = value
        Catch ex As Exception
          Throw New Exception(Globals.Strings("String17"))
        End Try
      End Set
    End Property

    ''' <summary>
    ''' Checks items in list order and returns the first whose Id equals ID, or Nothing when none
    ''' does.
    ''' </summary>
    Public Function Find(ByVal ID As Guid) As CutterMaterial
      For Each iCutterMaterial As CutterMaterial In Me
        If iCutterMaterial.Id.Equals(ID) Then
          Return iCutterMaterial
        End If
      Next
      Return Nothing
    End Function

    Public Overloads Sub Remove(ByVal CutterMaterial As CutterMaterial)
      ' The removed item's Parent is left unchanged.
      List.Remove(CutterMaterial)
    End Sub

    Protected Overrides Function BindingListAddNew() As Object

      'Add a new object to the collection and assume
      'that it is an item that the user will edit and accept.
      Dim iCutterMaterial As New CutterMaterial(True)
      ' Going through the typed Add gives the new item its Parent before the binding list receives
      ' it.
      Add(iCutterMaterial)

      'Add an event handler for this new object in 
      'case the user cancels out.
      AddHandler iCutterMaterial.CancelAddNew, AddressOf CancelAddNew

      'Return a reference to this finished and edited object.
      Return iCutterMaterial
    End Function

    Private Sub CancelAddNew(ByVal Sender As Object, ByVal e As KBMDAL.Collections.DataObjectBase.DataObjectCancelEventArgs)

      'When user cancels an AddNew operation, make sure
      'the temporary object is removed from the list.
      Dim iCutterMaterial As CutterMaterial = CType(Sender, CutterMaterial)

      'If user cancels the AddNew(), then the object is still
      'in the edit state and has to be removed from the collection.
      If e.Remove Then
        List.Remove(iCutterMaterial)
      End If

      'The AddNew() operation has been completed or canceled by
      'the user, so remove the handler.
      RemoveHandler iCutterMaterial.CancelAddNew, AddressOf CancelAddNew
    End Sub

  End Class

End Namespace
