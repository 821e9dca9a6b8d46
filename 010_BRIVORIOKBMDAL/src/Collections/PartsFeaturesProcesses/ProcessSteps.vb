' Loads, orders and stores the steps of a process, and moves their technology objects to and from
' process files. Each Fill method first waits for any earlier fill, clears the list, runs a query
' and passes the result to FillFromTable, which builds the steps on the caller's thread or on a
' new one. Only FillByProcessId records a process id, and ImportPrc needs that id before it will
' run. Add numbers each step's Priority from its position, so row order and append order decide
' the sequence. ExportPrc writes the step name into each technology, and ImportPrc reads it back
' through GetProcessStepName.
Imports ValvaFen

Namespace Collections.PartsFeaturesProcesses
  '***************************************************************************************************
  Public Class ProcessSteps : Inherits DataObjectCollectionBase
    '***************************************************************************************************

    Private m_ProcessId As Guid

#Region "Constructor"

    '-----------------------------------------------------------------------------------------
    Public Sub New()
      '-----------------------------------------------------------------------------------------
      MyBase.New(GetType(ProcessStep))

      Name = "ProcessSteps"

    End Sub


#End Region

#Region "Methodes"

    '-----------------------------------------------------------------------------------------
    Public Overrides Function CanSave() As Boolean
      '-----------------------------------------------------------------------------------------

      Return Globals.ESPRITLicense.FeatureValid(BRIVORIO.KBMDAL.LicenseUtilities.ESPRITLicense.LicenseFeature.KnowledgeBase_Engine, True)

    End Function

    '-----------------------------------------------------------------------------------------
    Public Sub FillByProcessId(ByVal ProcessId As Guid)
      '-----------------------------------------------------------------------------------------

      WaitForFill()
      ' WaitForFill runs before Clear, so rows still arriving from an earlier background fill are
      ' not added after the list is emptied.
      Clear()

      Dim Params(0) As SqlClient.SqlParameter
      Params(0) = New SqlClient.SqlParameter("@ProcessId", ProcessId)
      ' The query result is handed over untyped, and FillFromTable casts it to a DataTable later.
      Dim Table As Object = Database.DataBaseUtilities.ExecuteSql(BRIVORIO.KBMDAL.SQLProcedures.ProcessStep.GetByProcessId, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, Params)
      FillFromTable(Table)

      ' The id is set after FillFromTable returns; on the asynchronous path the steps may still be
      ' loading at that point.
      m_ProcessId = ProcessId

    End Sub

    '-----------------------------------------------------------------------------------------
    Public Overloads Sub Fill(ByVal Id As Guid)
      '-----------------------------------------------------------------------------------------

      WaitForFill()
      Clear()

      Dim Params(0) As SqlClient.SqlParameter
      Params(0) = New SqlClient.SqlParameter("@Id", Id)
      Dim Table As Object = Database.DataBaseUtilities.ExecuteSql(BRIVORIO.KBMDAL.SQLProcedures.ProcessStep.GetById, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, Params)
      FillFromTable(Table)

      ' A fill by step Id belongs to no process, so the id is reset and ImportPrc will refuse to
      ' run on this collection.
      m_ProcessId = Guid.Empty

    End Sub

    '-----------------------------------------------------------------------------------------
    Public Overrides Sub Fill()
      '-----------------------------------------------------------------------------------------

      WaitForFill()
      Clear()

      Dim Table As Object = Database.DataBaseUtilities.ExecuteSql(BRIVORIO.KBMDAL.SQLProcedures.ProcessStep.GetAll, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteQuery, Nothing)
      FillFromTable(Table)

      ' Loading every step also leaves the process id empty, for the same reason.
      m_ProcessId = Guid.Empty

    End Sub

    '-----------------------------------------------------------------------------------------
    Public ReadOnly Property ProcessId() As Guid
      '-----------------------------------------------------------------------------------------
      Get
        ' Non-empty only after FillByProcessId, and only until one of the other Fill methods runs.
        Return m_ProcessId
      End Get
    End Property

    '-----------------------------------------------------------------------------------------
    Public Sub ExportPrc(ByVal StepIds As IList(Of Guid), ByVal Filename As String)
      '-----------------------------------------------------------------------------------------

      Dim TechnologyUtility As TechnologyUtility = New TechnologyUtilityClass
      ' The list is keyed by Priority, so steps come out in process order whatever order StepIds
      ' has; two requested steps with the same Priority make SortedList.Add throw.
      Dim TechList As New SortedList(Of Integer, ProcessStep)


      ' Alle Arbeitsgänge abfühlen ************************************************************
      Dim Steps As New ProcessSteps
      ' A separate collection of all steps is used, so ids from any process can be exported and
      ' this collection's contents stay as they are.
      Steps.Fill()

      For Each Id As Guid In StepIds
        Dim Step1 As ProcessStep = Nothing
        Try
          ' Any exception from the lookup is swallowed and leaves Step1 Nothing, so unknown ids
          ' are skipped without notice.
          Step1 = Steps.Item(Steps.Find("Id", Id))
        Catch ex As Exception
        End Try
        If Not Step1 Is Nothing Then
          'Add the steps in the correct sequence
          TechList.Add(Step1.Priority, Step1)
        End If
      Next
      ' The lookup collection is disposed once the wanted steps have been copied into TechList.
      Steps.Dispose()

      ' Technologieliste in ein Array umfüllen ************************************************
      Dim Technologies(TechList.Count - 1) As Technology
      Dim i As Integer = 0

      For Each CurrentStep As ProcessStep In TechList.Values

        'Store Technology in an array
        Technologies(i) = CType(CurrentStep.GetTechnology(), Technology)
        ' The step name is stored inside the technology so that ImportPrc can recover it through
        ' GetProcessStepName.
        AddProcessStepNameProperty(Technologies(i), CurrentStep.Name)
        i = i + 1
      Next


      'Save the process to a file
      TechnologyUtility.SaveProcess(CType(Technologies, Array), Filename)

    End Sub

    '-----------------------------------------------------------------------------------------
    Private Sub AddProcessStepNameProperty(ByRef Tech As Object, ByVal ProcessStepName As String)
      '-----------------------------------------------------------------------------------------

      Dim T As Technology = CType(Tech, Technology)
      ' The property name is compared trimmed and lower-cased, so an existing property of any
      ' casing is updated rather than added twice.
      Dim Props As EspritProperties.CustomProperties = T.CustomProperties

      For Each Prop As EspritProperties.CustomProperty In Props
        If LCase(Prop.Name.Trim()) = "processstepname" Then
          'Property already present
          Prop.Value = ProcessStepName
          ' The first match is updated and the method stops, so the loop never adds a second
          ' property.
          Exit Sub
        End If
      Next

      'Property needs to be added
      Props.Add("processstepname", "processstepname", EspritConstants.espPropertyType.espPropString, ProcessStepName)
    End Sub

    '-----------------------------------------------------------------------------------------
    Private Function GetProcessStepName(ByRef Tech As Object) As String
      '-----------------------------------------------------------------------------------------

      Dim T As Technology = CType(Tech, Technology)
      ' The name is resolved in three steps: the custom property, then the value stored under code
      ' 613, then the technology's own name.
      Dim Name As String = ""
      Dim Props As EspritProperties.CustomProperties = T.CustomProperties

      For Each Prop As EspritProperties.CustomProperty In Props
        If LCase(Prop.Name.Trim()) = "processstepname" Then
          ' The first property whose trimmed, lower-cased name matches wins, even if its value is
          ' empty, in which case the fallbacks below still apply.
          Name = CStr(Prop.Value)
          Exit For
        End If
      Next


      'No CustomProperty 'processstepname'
      If Name = "" Then
        'Use 613 as ProcessStepName
        If T.HasClCode(613) Then
          Name = CStr(T.Item("613").Value)
        End If


        ' This also covers the case where code 613 exists but holds an empty value.
        If Name = "" Then
          'At least use the technology name as processstepname
          Name = T.Name
        End If
      End If
      Return Name
    End Function

    '-----------------------------------------------------------------------------------------
    Public Sub ImportPrc(ByVal FileName As String)
      '-----------------------------------------------------------------------------------------

      If Me.ProcessId = Guid.Empty Then
        ' Imported steps take this collection's process id, so the collection must have been
        ' filled by FillByProcessId.
        Throw New Exception("Cannot import process file invalid processid. ProcessSteps were not filled by a process")
      End If


      Dim TechnologyUtility As TechnologyUtility = New TechnologyUtilityClass
      Dim Technologies() As ITechnology = TechnologyUtility.OpenProcess(FileName)
      Dim StepName As String
      ' Names are collected once before the loop; each imported step is then made unique against
      ' this list.
      Dim StepNames As List(Of String) = Me.GetNames

      For Each Technology As ITechnology In Technologies
        ' Schritt definieren
        Dim Step1 As ProcessStep = Nothing

        ' Add Step
        Step1 = New ProcessStep(Guid.NewGuid, Replace(Technology.Name, """", ""), Me.ProcessId, Me.Count + 2, CInt(Technology.TechnologyType))
        Dim ProcessStepId As Guid = Guid.NewGuid()

        'Give step a name
        StepName = GetProcessStepName(Technology)
        ' A name read from the file that already exists in the process is turned into a unique
        ' variant, so steps keep distinct names.
        StepName = BRIVORIO.KBMDAL.IxriRia.TextHelper.GetUniqueName(StepNames, StepName)
        Step1.Name = StepName


        ' Parameters scannen
        For Each Param As Parameter In Technology


          ' Request: The Expressions will build dynamicaly.
          If (Param.Source = EspritConstants.espTechItemSourceType.espTechItemSourceExpression OrElse
            Param.Source = EspritConstants.espTechItemSourceType.espTechItemSourceNone) Then
            ' Parameters with no source are switched to expression, so they are evaluated
            ' dynamically like the others.
            Param.Source = EspritConstants.espTechItemSourceType.espTechItemSourceExpression

            ' Nur Expression generiern, wenn Expression noch NICHT vorhanden
            ' Bedingung kann im Nachhinein weg.
            If Param.Expression = "" Then
              Select Case Param.ClCode
                ' Ist es eine Toolverknüpfung
                Case 498, 711, 1707
                  ' Tool links get a GetToolById expression only if the value is neither empty nor
                  ' the marker string compared here; otherwise the expression stays empty.
                  If Not CType(Param.Value, String) = "" And Not CType(Param.Value, String) = "--??????--" Then
                    Param.Expression = "GetToolById(""" + CType(Param.Value, String) + """)"
                  End If

                ' Ist es ein Text oder eine Zahl
                Case 7 'espIPMText
                  ' The text becomes a quoted string literal with inner quotes doubled and line
                  ' breaks joined by vbCrLf; for example He said "hi" followed by CRLF and x
                  ' becomes "He said ""hi""" & vbCrLf & "x".
                  Param.Expression = """" + Replace(Replace(CType(Param.Value, String), """", """"""), vbCrLf, """ & vbCrLf & """) + """"
                Case Else
                  If Not CType(Param.Value, String) = "" Then
                    ' Range-type values are quoted as text, while other values are kept as numeric
                    ' literals.
                    If Param.TechnologyCodeType = EspritConstants.espTechnologyCodeType.espTechCodeTypeRng Then
                      Param.Expression = """" + CType(Param.Value, String) + """"
                    Else
                      ' A decimal comma is turned into a point, so a value of 1,5 becomes the
                      ' expression 1.5.
                      Param.Expression = Replace(CType(Param.Value, String), ",", ".")
                    End If
                  End If
              End Select
            End If
          Else
            ' Parameters from any other source lose their expression and are fixed as manual
            ' values.
            Param.Expression = ""

            Param.Source = EspritConstants.espTechItemSourceType.espTechItemSourceManual

          End If


        Next


        'Write Changes to database
        Me.Add(Step1)
        ' The technology is attached after Add, so the step already has its final Priority and its
        ' parent when SetTechnology runs.
        Step1.SetTechnology(CType(Technology, Technology))

      Next
    End Sub

    '-----------------------------------------------------------------------------------------
    Public Overrides Function GetNames() As List(Of String)
      '-----------------------------------------------------------------------------------------

      Dim StepNames As New List(Of String)
      ' Names are returned in list order, which is Priority order after a fill.
      For Each Step1 As ProcessStep In Me
        StepNames.Add(Step1.Name)
      Next
      Return StepNames
    End Function

    '-----------------------------------------------------------------------------------------
    Public Function TechExists(ByVal espTechnologyType As Integer) As Boolean
      '-----------------------------------------------------------------------------------------

      For Each ProcessStep As ProcessStep In Me
        ' The type is compared with espCuttingCycle, which ImportPrc sets from the technology's
        ' TechnologyType and the database stores as ESPCuttingCycleId.
        If ProcessStep.espCuttingCycle = espTechnologyType Then
          Return True
        End If
      Next
      Return False
    End Function

    '-----------------------------------------------------------------------------------------
    Protected Overrides Sub DatabaseAddItem(ByVal obj As DataObjectBase)
      '-----------------------------------------------------------------------------------------

      'ADD to Database
      Database.DataBaseUtilities.ExecuteSql(BRIVORIO.KBMDAL.SQLProcedures.ProcessStep.Add, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, GetAddParameters(obj))

      ' The row is inserted first, then the step's technology is saved, so a failing insert leaves
      ' the technology unsaved.
      Dim ProcessStep As ProcessStep = CType(obj, ProcessStep)
      ProcessStep.SaveTechnology()

    End Sub

    '-----------------------------------------------------------------------------------------
    Protected Overrides Sub DatabaseDeleteItem(ByVal obj As DataObjectBase)
      '-----------------------------------------------------------------------------------------

      'DELETE from Database
      Database.DataBaseUtilities.ExecuteSql(BRIVORIO.KBMDAL.SQLProcedures.ProcessStep.Delete, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, GetDeleteParameters(obj))

    End Sub

    '-----------------------------------------------------------------------------------------
    Protected Overrides Sub DatabaseUpdateItem(ByVal obj As DataObjectBase)
      '-----------------------------------------------------------------------------------------

      'Update Database
      Database.DataBaseUtilities.ExecuteSql(BRIVORIO.KBMDAL.SQLProcedures.ProcessStep.Update, CommandType.Text, Database.DataBaseUtilities.SQLType.ExecuteNonQuery, GetUpdateParameters(obj))

      ' As with insert, the row is written before the technology.
      Dim ProcessStep As ProcessStep = CType(obj, ProcessStep)
      ProcessStep.SaveTechnology()

    End Sub

    '-----------------------------------------------------------------------------------------
    Protected Overrides Function GetAddParameters(ByVal obj As DataObjectBase) As System.Data.SqlClient.SqlParameter()
      '-----------------------------------------------------------------------------------------

      Dim Params(4) As SqlClient.SqlParameter
      Dim ProcessStep As ProcessStep = CType(obj, ProcessStep)
      Params(0) = New SqlClient.SqlParameter("@Id", ProcessStep.Id)
      Params(1) = New SqlClient.SqlParameter("@Name", ProcessStep.Name)
      Params(2) = New SqlClient.SqlParameter("@ESPCuttingCycleId", ProcessStep.espCuttingCycle)
      Params(3) = New SqlClient.SqlParameter("@Priority", ProcessStep.Priority)
      Params(4) = New SqlClient.SqlParameter("@ProcessId", ProcessStep.ProcessId)
      Return Params

    End Function

    '-----------------------------------------------------------------------------------------
    Protected Overrides Function GetUpdateParameters(ByVal obj As DataObjectBase) As System.Data.SqlClient.SqlParameter()
      '-----------------------------------------------------------------------------------------

      Dim Params(4) As SqlClient.SqlParameter
      Dim ProcessStep As ProcessStep = CType(obj, ProcessStep)
      Params(0) = New SqlClient.SqlParameter("@Id", ProcessStep.Id)
      Params(1) = New SqlClient.SqlParameter("@Name", ProcessStep.Name)
      Params(2) = New SqlClient.SqlParameter("@ESPCuttingCycleId", ProcessStep.espCuttingCycle)
      Params(3) = New SqlClient.SqlParameter("@Priority", ProcessStep.Priority)
      Params(4) = New SqlClient.SqlParameter("@ProcessId", ProcessStep.ProcessId)
      Return Params

    End Function

    '-----------------------------------------------------------------------------------------
    Protected Overrides Function GetDeleteParameters(ByVal obj As DataObjectBase) As System.Data.SqlClient.SqlParameter()
      '-----------------------------------------------------------------------------------------

      Dim ProcessStep As ProcessStep = CType(obj, ProcessStep)
      Dim Params(0) As SqlClient.SqlParameter
      ' Deletion is keyed only by Id.
      Params(0) = New SqlClient.SqlParameter("@Id", ProcessStep.Id)
      Return Params

    End Function

    '-----------------------------------------------------------------------------------------
    Private Sub Internal_FillFromTable()
      '-----------------------------------------------------------------------------------------

      If m_ThreadParamTable Is Nothing Then Exit Sub

      ' Returns with no events if there is no table, so OnBeginFill and OnFillComplete are always
      ' raised as a pair.
      RaiseEvent_OnBeginFill()

      BeginUpdate()

      With CType(m_ThreadParamTable, DataTable)

        ' Columns are found by their prefixed names; a missing column gives -1, and reading the
        ' row at that index throws.
        Dim _Id As Integer = .Columns.IndexOf("_Id")
        Dim _Name As Integer = .Columns.IndexOf("_Name")
        Dim _ProcessId As Integer = .Columns.IndexOf("_ProcessId")
        Dim _ESPCuttingCycleID As Integer = .Columns.IndexOf("_ESPCuttingCycleID")
        Dim _Priority As Integer = .Columns.IndexOf("_Priority")


        For Each Row As DataRow In .Rows

          ' Each row's Priority is passed in, but Add then renumbers it from the row's position,
          ' so query order sets the final sequence.
          Dim NewProcessStep As New ProcessStep(CType(Row(_Id), Guid), CType(Row(_Name), String), CType(Row(_ProcessId), Guid), CType(Row(_Priority), Integer), CType(Row(_ESPCuttingCycleID), Integer))
          Add(NewProcessStep)
          NewProcessStep.BeginEdit()
          ' The step is marked unchanged after Add has changed its Priority and parent, so freshly
          ' loaded steps do not count as pending edits.
          NewProcessStep.State = DataObjectBase.ObjectState.Unchanged
          NewProcessStep.EndEdit()
        Next

        ' The table is disposed after reading; the collection owns it once FillFromTable has
        ' received it.
        .Dispose()

      End With

      EndUpdate()

      RaiseEvent_OnFillComplete()
    End Sub

    '-----------------------------------------------------------------------------------------
    Private Sub FillFromTable(ByVal Table As Object)
      '-----------------------------------------------------------------------------------------

      m_ThreadParamTable = Table

      ' In asynchronous mode the rows are added on a new thread and the Fill methods return at
      ' once, so callers that need the rows must wait for the fill.
      If Asynchronous Then
        Dim Thread As New System.Threading.Thread(AddressOf Internal_FillFromTable)
        m_FillThread = Thread
        Thread.Start()
      Else
        Internal_FillFromTable()
      End If

    End Sub

#End Region

#Region "custom Methods"

    '-----------------------------------------------------------------------------------------
    Public Sub Add(ByVal ProcessStep As ProcessStep)
      '-----------------------------------------------------------------------------------------

      ProcessStep.Priority = Me.Count + 1
      ProcessStep.Parent = Me
      ' Adding goes straight to the inner list, bypassing this collection's own Add overload;
      ' Remove likewise takes the step out of the list without renumbering the Priority of later
      ' steps.
      List.Add(ProcessStep)

    End Sub

    '-----------------------------------------------------------------------------------------
    Public Function Contains(ByVal ProcessStep As ProcessStep) As Boolean
      '-----------------------------------------------------------------------------------------
      Return List.Contains(ProcessStep)
    End Function

    '-----------------------------------------------------------------------------------------
    Public Function IndexOf(ByVal ProcessStep As ProcessStep) As Integer
      '-----------------------------------------------------------------------------------------
      Return List.IndexOf(ProcessStep)
    End Function

    '-----------------------------------------------------------------------------------------
    Default Public Property Item(ByVal index As Integer) As ProcessStep
      '-----------------------------------------------------------------------------------------
      Get
        Return CType(List(index), ProcessStep)
      End Get
      Set(ByVal value As ProcessStep)
        List(index) = value
      End Set
    End Property

    '-----------------------------------------------------------------------------------------
    Default Public Property Item(ByVal Id As Guid) As ProcessStep
      '-----------------------------------------------------------------------------------------
      Get
        ' A missing Id throws with a localized message instead of returning Nothing; the step is
        ' then looked up a second time for the return value.
        Dim ProcessStep As ProcessStep = Find(Id)

        If ProcessStep Is Nothing Then
          Throw New Exception(Globals.Strings("String17"))
        End If

        Return Find(Id)
      End Get
      Set(ByVal value As ProcessStep)
        Try
          ' For an unknown Id, Find gives Nothing, IndexOf gives -1, and the index setter fails;
          ' that error is replaced by the same localized message as the getter.
          Item(IndexOf(Find(Id))) = value
        Catch ex As Exception
          Throw New Exception(Globals.Strings("String17"))
        End Try
      End Set
    End Property

    '-----------------------------------------------------------------------------------------
    Public Overloads Function Find(ByVal ID As Guid) As ProcessStep
      '-----------------------------------------------------------------------------------------

      For Each ProcessStep As ProcessStep In Me
        ' This is a linear search, so each lookup by Id is proportional to the number of steps.
        If ProcessStep.Id.Equals(ID) Then Return ProcessStep
      Next
      Return Nothing

    End Function

    '-----------------------------------------------------------------------------------------
    Public Sub Remove(ByVal ProcessStep As ProcessStep)
      '-----------------------------------------------------------------------------------------
      List.Remove(ProcessStep)
    End Sub

    '-----------------------------------------------------------------------------------------
    Protected Overrides Function BindingListAddNew() As Object
      '-----------------------------------------------------------------------------------------


      Dim ProcessStep As New ProcessStep(True)
      ' The new step goes through Add, so it gets the next Priority and this collection as parent
      ' before the binding list receives it.
      Add(ProcessStep)

      ' The handler stays attached only until the add is cancelled, and CancelAddNew then detaches
      ' it.
      AddHandler ProcessStep.CancelAddNew, AddressOf CancelAddNew

      Return ProcessStep

    End Function

    '-----------------------------------------------------------------------------------------
    Private Sub CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectBase.DataObjectCancelEventArgs)
      '-----------------------------------------------------------------------------------------

      Dim ProcessStep As ProcessStep = CType(Sender, ProcessStep)
      ' The step leaves the list only if the event asks for removal; the handler is detached in
      ' both cases, so a step is not handled twice.
      If e.Remove Then List.Remove(ProcessStep)
      RemoveHandler ProcessStep.CancelAddNew, AddressOf CancelAddNew

    End Sub

#End Region

  End Class

End Namespace
