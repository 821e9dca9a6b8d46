' Loads and saves part material classes, each holding an Id, a Name, a DataSource of type
' MaterialClass.SourceType and a StandardId. Four Fill variants filter by StandardId, three of
' them also by a process, material or condition Id; they, the Id-only Fill and the unfiltered Fill
' all call WaitForFill, clear the list, run one query through DataBaseUtilities.ExecuteSql and
' pass the table to FillFromTable. FillFromTable stores the table in the shared field
' m_ThreadParamTable and runs Internal_FillFromTable inline or on a new thread, depending on
' Asynchronous. The Database*Item overrides pair SQL text from SQLProcedures.PartMaterialClass
' with the matching Get*Parameters builder, and the typed Add, Insert and BindingListAddNew set
' each item's Parent to this collection.
Imports BRIVORIO.KBMDAL.SQLProcedures.PartMaterialClass
Imports System.Transactions
Imports System.Data.SqlClient

Namespace Collections.SpeedsFeeds

  Public Class MaterialClasses
    Inherits Collections.DataObjectCollectionBase

    Sub New()
      MyBase.New(GetType(MaterialClass))
      Name = "MaterialClasses"
    End Sub

    ''' <summary>
    ''' Names come back in list order with duplicates kept; an empty collection gives an empty list.
    ''' </summary>
    Public Overrides Function GetNames() As System.Collections.Generic.List(Of String)
      Dim Names As New List(Of String)
      For Each Material As MaterialClass In Me
        Names.Add(Material.Name)
      Next
      Return Names
    End Function

    ''' <summary>
    ''' Saving is always permitted; nothing about the collection or its items is checked.
    ''' </summary>
    Public Overrides Function CanSave() As Boolean
      Return True
    End Function

    ''' <summary>
    ''' Replaces the contents with the classes that the GetByProcessId query returns for one process
    ''' within one standard.
    ''' </summary>
    Public Overloads Sub FillByProcess_Standard(ByVal ProcessId As Guid, ByVal StandardId As Guid)

      WaitForFill()
      Clear()

      Dim Parameters(1) As SqlClient.SqlParameter
      ' SqlClient binds text-command parameters by name, so their order in the array does not
      ' matter to the SQL text.
      Parameters(0) = New SqlParameter("@ProcessId", ProcessId)
      Parameters(1) = New SqlParameter("@StandardId", StandardId)
      Dim Table = Database.DataBaseUtilities.ExecuteSql(GetByProcessId(), System.Data.CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, Parameters)

      FillFromTable(Table)

    End Sub

    ''' <summary>
    ''' Same shape as FillByProcess_Standard, but filtered by material through GetByMaterial.
    ''' </summary>
    Public Overloads Sub FillByMaterial_Standard(ByVal MaterialId As Guid, ByVal StandardId As Guid)

      WaitForFill()
      Clear()

      Dim Parameters(1) As SqlClient.SqlParameter
      Parameters(0) = New SqlParameter("@MaterialId", MaterialId)
      Parameters(1) = New SqlParameter("@StandardId", StandardId)
      Dim Table = Database.DataBaseUtilities.ExecuteSql(GetByMaterial(), System.Data.CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, Parameters)

      FillFromTable(Table)

    End Sub

    ''' <summary>
    ''' Filters by condition through GetByConditionId, again within a single standard.
    ''' </summary>
    Public Overloads Sub FillbyCondition_Standard(ByVal ConditionId As Guid, ByVal StandardId As Guid)

      WaitForFill()
      Clear()

      Dim Parameters(1) As SqlClient.SqlParameter
      Parameters(0) = New SqlParameter("@ConditionId", ConditionId)
      Parameters(1) = New SqlParameter("@StandardId", StandardId)
      Dim Table = Database.DataBaseUtilities.ExecuteSql(GetByConditionId(), System.Data.CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, Parameters)

      FillFromTable(Table)

    End Sub

    Public Overloads Sub FillByStandard(ByVal StandardId As Guid)

      WaitForFill()
      Clear()

      Dim Parameters(0) As SqlClient.SqlParameter
      Parameters(0) = New SqlParameter("@StandardId", StandardId)
      Dim Table = Database.DataBaseUtilities.ExecuteSql(GetAllByStandard(), System.Data.CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, Parameters)

      FillFromTable(Table)

    End Sub

    Public Overloads Sub Fill(ByVal PartMaterialClassId As Guid)

      WaitForFill()
      Clear()

      Dim Parameters(0) As SqlClient.SqlParameter
      Parameters(0) = New SqlParameter("@PartMaterialClassId", PartMaterialClassId)
      Dim Table = Database.DataBaseUtilities.ExecuteSql(GetById(), System.Data.CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, Parameters)

      FillFromTable(Table)

    End Sub

    Public Overrides Sub Fill()
      WaitForFill()
      Clear()

      ' GetAll takes no parameters, so Nothing is passed in their place.
      Dim Table = Database.DataBaseUtilities.ExecuteSql(GetAll(), System.Data.CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, Nothing)

      FillFromTable(Table)

    End Sub

    ''' <summary>
    ''' Inserts one class with the four parameters that GetAddParameters builds.
    ''' </summary>
    Protected Overrides Sub DatabaseAddItem(ByVal obj As DataObjectBase)
      KBMDAL.Database.DataBaseUtilities.ExecuteSql(BRIVORIO.KBMDAL.SQLProcedures.PartMaterialClass.Add(), System.Data.CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, GetAddParameters(obj))
    End Sub

    Protected Overrides Sub DatabaseDeleteItem(ByVal obj As DataObjectBase)
      KBMDAL.Database.DataBaseUtilities.ExecuteSql(BRIVORIO.KBMDAL.SQLProcedures.PartMaterialClass.Delete(), System.Data.CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, GetDeleteParameters(obj))
    End Sub

    Protected Overrides Sub DatabaseUpdateItem(ByVal obj As DataObjectBase)
      KBMDAL.Database.DataBaseUtilities.ExecuteSql(BRIVORIO.KBMDAL.SQLProcedures.PartMaterialClass.Update(), System.Data.CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, GetUpdateParameters(obj))
    End Sub

    ''' <summary>
    ''' Builds one parameter per stored field; GetUpdateParameters builds the identical set, so both
    ''' must change together with their SQL texts.
    ''' </summary>
    Protected Overrides Function GetAddParameters(ByVal obj As Collections.DataObjectBase) As System.Data.SqlClient.SqlParameter()
      Dim Material As MaterialClass = DirectCast(obj, MaterialClass)

      Dim Parameters(3) As SqlClient.SqlParameter

      Parameters(0) = New SqlParameter("@Id", Material.Id)
      Parameters(1) = New SqlParameter("@Name", Material.Name)
      Parameters(2) = New SqlParameter("@DataSource", Material.DataSource)
      Parameters(3) = New SqlParameter("@StandardId", Material.StandardId)

      Return Parameters
    End Function

    Protected Overrides Function GetUpdateParameters(ByVal obj As Collections.DataObjectBase) As System.Data.SqlClient.SqlParameter()
      Dim Material As MaterialClass = DirectCast(obj, MaterialClass)

      Dim Parameters(3) As SqlClient.SqlParameter

      Parameters(0) = New SqlParameter("@Id", Material.Id)
      Parameters(1) = New SqlParameter("@Name", Material.Name)
      Parameters(2) = New SqlParameter("@DataSource", Material.DataSource)
      Parameters(3) = New SqlParameter("@StandardId", Material.StandardId)

      Return Parameters
    End Function

    Protected Overrides Function GetDeleteParameters(ByVal obj As Collections.DataObjectBase) As System.Data.SqlClient.SqlParameter()
      Dim Material As MaterialClass = DirectCast(obj, MaterialClass)

      Dim Parameters(0) As SqlClient.SqlParameter

      Parameters(0) = New SqlParameter("@PartMaterialClassId", Material.Id)

      Return Parameters
    End Function

    Private Sub Internal_FillFromTable()
      ' A missing table ends the method before OnBeginFill is raised, so no fill events fire.
      If m_ThreadParamTable Is Nothing Then Exit Sub
      RaiseEvent_OnBeginFill()
      BeginUpdate()
      Dim Table As DataTable = CType(m_ThreadParamTable, DataTable)
      ' Columns are located by name, so their order in the result does not matter; the constructor
      ' below takes DataSource before StandardId, unlike the lookup order here.
      Dim iID As Integer = Table.Columns.IndexOf("_Id")
      Dim iName As Integer = Table.Columns.IndexOf("_Name")
      Dim iStandardId As Integer = Table.Columns.IndexOf("_StandardId")
      Dim iDataSource As Integer = Table.Columns.IndexOf("_DataSource")

      For Each row As System.Data.DataRow In Table.Rows
        ' Each cell is cast directly: DataSource is converted to the SourceType enum, and a DBNull
        ' in any of the four columns throws.
        Dim iMaterialClass As New MaterialClass(
                                      CType(row(iID), Guid),
                                      CType(row(iName), String),
                                      CType(row(iDataSource), MaterialClass.SourceType),
                                      CType(row(iStandardId), Guid))
        Add(iMaterialClass)
        ' Forcing State to Unchanged inside an edit makes loaded rows start out as matching the
        ' database rather than as newly added items.
        iMaterialClass.BeginEdit()
        iMaterialClass.State = DataObjectBase.ObjectState.Unchanged
        iMaterialClass.EndEdit()
      Next
      ' The table is disposed only after every row is read, so the caller's table cannot be used
      ' afterwards.
      Table.Dispose()
      EndUpdate()
      ' In asynchronous mode this event fires on the worker thread.
      RaiseEvent_OnFillComplete()
    End Sub

    Private Sub FillFromTable(ByVal Table As Object)
      ' The thread entry point takes no argument, so the table travels to it through
      ' m_ThreadParamTable.
      m_ThreadParamTable = Table
      If Asynchronous = True Then
        Dim thdFill As New Threading.Thread(AddressOf Internal_FillFromTable)
        ' Here the thread starts before m_FillThread records it, so code reading that field right
        ' after Start may still see the previous value.
        thdFill.Start()
        m_FillThread = thdFill
      Else
        Internal_FillFromTable()
      End If
    End Sub

    Public Overloads Sub Add(ByVal MaterialClass As MaterialClass)
      ' Parent is assigned before the item enters the list, as in Insert.
      MaterialClass.Parent = Me
      List.Add(MaterialClass)
    End Sub

    Public Overloads Function Contains(ByVal MaterialClass As MaterialClass) As Boolean
      Return List.Contains(MaterialClass)
    End Function

    Public Overloads Function IndexOf(ByVal MaterialClass As MaterialClass) As Integer
      Return List.IndexOf(MaterialClass)
    End Function

    Public Overloads Sub Insert(ByVal index As Integer, ByVal MaterialClass As MaterialClass)
      MaterialClass.Parent = Me
      List.Insert(index, MaterialClass)
    End Sub

    Default Public Overloads Property Item(ByVal index As Integer) As MaterialClass
      Get
        Return CType(List.Item(index), MaterialClass)
      End Get
      Set(ByVal value As MaterialClass)
        ' This setter stores value without setting its Parent, unlike Add and Insert.
        List.Item(index) = value
      End Set
    End Property

    Default Public Overloads Property Item(ByVal Id As Guid) As MaterialClass
      Get
        ' Find is a linear scan, and a hit runs it a second time for the returned value.
        Dim P As MaterialClass = Find(Id)
        If P Is Nothing Then
          ' An unknown Id raises a plain Exception carrying Globals.Strings("String17") rather
          ' than returning Nothing.
          Throw New Exception(Globals.Strings("String17"))
        Else
          Return Me.Find(Id)
        End If
      End Get
      Set(ByVal value As MaterialClass)
        ' An absent Id makes Find return Nothing and IndexOf return -1, so the indexed assignment
        ' fails; that or any other exception here is rethrown as the String17 exception, losing
        ' the original.
        Try
          Me(IndexOf(Find(Id))) = value
        Catch ex As Exception
          Throw New Exception(Globals.Strings("String17"))
        End Try
      End Set
    End Property

    ''' <summary>
    ''' Checks items in list order and returns the first with an equal Id, or Nothing if none
    ''' matches.
    ''' </summary>
    Public Function Find(ByVal ID As Guid) As MaterialClass
      For Each iMaterialClass As MaterialClass In Me
        If iMaterialClass.Id.Equals(ID) Then
          Return iMaterialClass
        End If
      Next
      Return Nothing
    End Function

    Public Overloads Sub Remove(ByVal MaterialClass As MaterialClass)
      ' The removed item's Parent is left as it was.
      List.Remove(MaterialClass)
    End Sub

    Protected Overrides Function BindingListAddNew() As Object

      'Add a new object to the collection and assume
      'that it is an item that the user will edit and accept.
      Dim iMaterialClass As New MaterialClass(True)
      ' Going through the typed Add sets Parent before the binding list gets the item.
      Add(iMaterialClass)

      'Add an event handler for this new object in 
      'case the user cancels out.
      AddHandler iMaterialClass.CancelAddNew, AddressOf CancelAddNew

      'Return a reference to this finished and edited object.
      Return iMaterialClass
    End Function

    Private Sub CancelAddNew(ByVal Sender As Object, ByVal e As KBMDAL.Collections.DataObjectBase.DataObjectCancelEventArgs)

      'When user cancels an AddNew operation, make sure
      'the temporary object is removed from the list.
      Dim iMaterialClass As MaterialClass = CType(Sender, MaterialClass)

      'If user cancels the AddNew(), then the object is still
      'in the edit state and has to be removed from the collection.
      If e.Remove Then
        List.Remove(iMaterialClass)
      End If

      'The AddNew() operation has been completed or canceled by
      'the user, so remove the handler.
      RemoveHandler iMaterialClass.CancelAddNew, AddressOf CancelAddNew
    End Sub

  End Class

End Namespace
