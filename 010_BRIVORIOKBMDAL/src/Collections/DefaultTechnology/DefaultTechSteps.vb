' Holds one group's default technology steps as a bindable collection of DefaultTechStep items,
' each found by Id and kept unique by cutting cycle type. The fill methods run a SQL query and
' hand the result table to FillFromTable, which builds the items either on the calling thread or
' on a new thread when Asynchronous is set. The database overrides write a step's row and then
' save its technology. Export and import move technology between steps and .prc files, while Copy
' and Paste move step Ids through a tagged clipboard object. m_GroupId, set by the fill methods,
' is the group that pasted steps are assigned to.
Imports System.Data.SqlClient
Imports BRIVORIO.KBMDAL.Database.DataBaseUtilities
Imports BRIVORIO.KBMDAL.Database.DataBaseConstants
Imports System.Threading
Imports System.IO
Imports System.Windows.Forms
Imports BRIVORIO.KBMDAL.TechnologyUtilities
Imports BRIVORIO.KBMDAL.Collections.Constants
Imports BRIVORIO.KBMDAL.Collections.TechnologyModels
Imports BRIVORIO.KBMDAL.SQLProcedures
Imports System.Runtime.InteropServices

Namespace Collections.DefaultTechnology
    Partial Public Class DefaultTechSteps : Inherits DataObjectCollectionBase

#Region "Events"

        ''' <summary>
        ''' Each Before/After pair brackets one operation and is raised with Nothing as the event
        ''' arguments; AfterImportPRC is raised on failure as well as on success.
        ''' </summary>
        Public Event BeforeExportPRC(ByVal Sender As Object, ByVal e As EventArgs)
        Public Event AfterExportPRC(ByVal Sender As Object, ByVal e As EventArgs)

        Public Event BeforeImportPRC(ByVal Sender As Object, ByVal e As EventArgs)
        Public Event AfterImportPRC(ByVal Sender As Object, ByVal e As EventArgs)

        Public Event BeforeAddAll(ByVal Sender As Object, ByVal e As EventArgs)
        Public Event AfterAddAll(ByVal Sender As Object, ByVal e As EventArgs)

        Public Event OnBeginPaste(ByVal Sender As Object, ByVal e As EventArgs)
        Public Event OnEndPaste(ByVal Sender As Object, ByVal e As EventArgs)

#End Region

#Region "New"
        ''' <summary>
        ''' The security flag is only stored here and is used when TechCategories is first created.
        ''' </summary>
        Public Sub New(ByVal CheckCategorySecurity As Boolean)
            MyBase.New(GetType(DefaultTechStep))
            Me.Name = "DefaultTechSteps"
            m_CheckCategorySecurity = CheckCategorySecurity
        End Sub
#End Region

#Region "GetNames"
        ''' <summary>
        ''' Names are returned in collection order; Internal_Paste checks new names against this
        ''' list so a pasted step gets a name not already taken.
        ''' </summary>
        Public Overrides Function GetNames() As List(Of String)

            Dim ret As New List(Of String)

            For Each item As DefaultTechStep In Me
                ret.Add(item.Name)
            Next

            Return ret

        End Function
#End Region

#Region "CanSave"
        ''' <summary>
        ''' Saving is allowed only while the knowledge base engine license feature checks as valid.
        ''' </summary>
        Public Overrides Function CanSave() As Boolean
            If ESPRITLicense.FeatureValid(LicenseUtilities.ESPRITLicense.LicenseFeature.KnowledgeBase_Engine, True) = False Then
                Return False
            Else
                Return True
            End If
        End Function
#End Region

#Region "Properties"
        Private m_CheckCategorySecurity As Boolean
        Private m_TechCategories As TechnologyCategories
        ''' <summary>
        ''' Created on first read with the security flag given to the constructor; assigning a value
        ''' replaces that instance.
        ''' </summary>
        Public Property TechCategories() As TechnologyCategories
            Get
                If m_TechCategories Is Nothing Then
                    m_TechCategories = New TechnologyCategories(m_CheckCategorySecurity)
                End If
                Return m_TechCategories
            End Get
            Set(ByVal value As TechnologyCategories)
                m_TechCategories = value
            End Set
        End Property
#End Region

#Region "Fill/Get"
        ''' <summary>
        ''' The group the loaded steps belong to. The group fills set it before the empty check, so
        ''' an empty Guid leaves an empty collection with an empty group; Fill(Id) takes it from the
        ''' loaded step, and Fill() clears it.
        ''' </summary>
        Private m_GroupId As Guid
        Public Sub FillByGroupId_TechType(ByVal DefaultTechGroupId As Guid, ByVal TechType As Integer)
            ' WaitForFill is called before Clear and before the new query, so the old contents are
            ' cleared before the new rows arrive.
            WaitForFill()
            Me.Clear()
            m_GroupId = DefaultTechGroupId
            ' An empty group returns with the collection already cleared and no query run.
            If DefaultTechGroupId = Guid.Empty Then Exit Sub
            Dim Params(1) As SqlParameter
            Params(0) = New SqlParameter("@DefaultTechId", DefaultTechGroupId)
            Params(1) = New SqlParameter("@techType", TechType)

            ' Filters by both group and technology type; the parameter names must match the names
            ' in the SQL text.
            Dim Table As Object = ExecuteSql(SQLProcedures.DefaultTechStep.GetByDefaultTechId_TechType, CommandType.Text, SQLType.ExecuteQuery, Params)
            FillFromTable(Table)
        End Sub

        Public Sub FillByGroupId(ByVal DefaultTechGroupId As Guid)
            WaitForFill()
            Me.Clear()
            m_GroupId = DefaultTechGroupId
            If DefaultTechGroupId = Guid.Empty Then Exit Sub
            Dim Params(0) As SqlParameter
            Params(0) = New SqlParameter("@DefaultTechId", DefaultTechGroupId)

            Dim Table As Object = ExecuteSql(SQLProcedures.DefaultTechStep.GetByDefaultTechId, CommandType.Text, SQLType.ExecuteQuery, Params)
            FillFromTable(Table)
        End Sub

        Public Overloads Sub Fill(ByVal Id As Guid)
            WaitForFill()
            Me.Clear()
            If Id = Guid.Empty Then Exit Sub
            Dim Params(0) As SqlParameter
            Params(0) = New SqlParameter("@Id", Id)

            Dim Table As Object = ExecuteSql(SQLProcedures.DefaultTechStep.GetById, CommandType.Text, SQLType.ExecuteQuery, Params)
            FillFromTable(Table)

            ' The group comes from the first loaded step, so a later Paste puts new steps in the
            ' same group as this step.
            If Me.Count > 0 Then
                Dim s As DefaultTechStep = Me.Item(0)
                m_GroupId = s.DefaultTechId
            End If
        End Sub

        Public Overrides Sub Fill()
            WaitForFill()
            Me.Clear()
            m_GroupId = Guid.Empty
            ' The result spans all groups, so no single group is recorded.
            Dim Table As Object = ExecuteSql(SQLProcedures.DefaultTechStep.GetAll, CommandType.Text, SQLType.ExecuteQuery, Nothing)
            FillFromTable(Table)
        End Sub

#End Region

#Region "Import/Export"
        ''' <summary>
        ''' Exports PRC using provided Ids.
        ''' </summary>
        ''' <param name="StepIds"></param>
        ''' <param name="Filename"></param>
        ''' <remarks></remarks>
        Public Sub ExportPrc(ByVal StepIds As IList(Of Guid), ByVal Filename As String)
            ' A null list, an empty file name or no ids returns before any event is raised.
            If StepIds Is Nothing Then Exit Sub
            If Filename = "" Then Exit Sub
            If StepIds.Count = 0 Then Exit Sub

            RaiseEvent BeforeExportPRC(Me, Nothing)

            ' The array has one slot per requested id, but idx advances only for ids found here;
            ' for example, with 3 ids and 2 found, slots 0 and 1 hold technologies and slot 2
            ' stays Nothing when passed to SaveProcess.
            Dim Technologies(StepIds.Count - 1) As ValvaFen.Technology

            Dim util As ValvaFen.TechnologyUtility = New ValvaFen.TechnologyUtility
            Dim idx As Integer = 0
            For Each Id As Guid In StepIds
                Dim s As DefaultTechStep = Nothing
                Try
                    ' Find returns an index for the Id column. Any exception from the lookup
                    ' leaves s as Nothing, so that id is skipped.
                    s = Me.Item(Me.Find("Id", Id))
                Catch ex As Exception
                    'not found skip
                End Try

                If s IsNot Nothing Then
                    Technologies(idx) = s.GetTechnology
                    idx += 1
                End If
            Next

            ' All collected technologies go into a single process file.
            util.SaveProcess(Technologies, Filename)
            RaiseEvent AfterExportPRC(Me, Nothing)
        End Sub
#End Region

#Region "AddAll"  'Fills default steps with all cutting cycles
        ''' <summary>
        ''' These fields carry the AddAll arguments to Internal_AddAll, because a thread started
        ''' from a parameterless AddressOf cannot receive them.
        ''' </summary>
        Private m_Internal_GroupId As Guid   'used by internal add all
        Private m_Internal_DefaultUnit As Database.DataBaseConstants.espUnit
        Private Sub Internal_AddAll()
            ' With an empty group, nothing is added and no events are raised.
            If m_Internal_GroupId = Guid.Empty Then Exit Sub

            RaiseEvent BeforeAddAll(Me, Nothing)

            Dim Cycles As New espCuttingCycles
            Cycles.Fill()

            For Each Cycle As Constants.espCuttingCycle In Cycles
                ' Every cutting cycle except those in the NC programming category becomes a step
                ' named after the cycle. Add drops cycles already present, so running this again
                ' adds only the missing ones.
                Dim s As Boolean = Cycle.Category <> EspritConstants.espCuttingCategory.espCuttingCategoryNC_PROGRAMMING

                If s = True Then
                    Add(New DefaultTechStep(Cycle.Name, m_Internal_GroupId, Cycle.Id))
                End If
            Next

            RaiseEvent AfterAddAll(Me, Nothing)
        End Sub


        Public Sub AddAll(ByVal GroupId As Guid, ByVal DefaultUnit As Database.DataBaseConstants.espUnit)
            m_Internal_GroupId = GroupId
            m_Internal_DefaultUnit = DefaultUnit
            ' With Asynchronous set, AddAll returns at once, and BeforeAddAll and AfterAddAll are
            ' raised on the new thread rather than the caller's thread.
            If Asynchronous = True Then
                Dim t As New Thread(AddressOf Internal_AddAll)
                t.Start()
            Else
                Internal_AddAll()
            End If
        End Sub

#End Region

#Region "Import PRC"
        ''' <summary>
        ''' A missing file or an empty group returns without raising events.
        ''' </summary>
        Public Sub ImportPrc(ByVal FileName As String, ByVal DefaultTechGroupId As Guid)
            If System.IO.File.Exists(FileName) = False Then Exit Sub
            If DefaultTechGroupId = Guid.Empty Then Exit Sub

            RaiseEvent BeforeImportPRC(Me, Nothing)
            Dim Id As Guid

            Dim util As New ValvaFen.TechnologyUtility
            Dim Technologies() As ValvaFen.ITechnology
            Technologies = util.OpenProcess(FileName)
            Try
                For Each Tech As ValvaFen.ITechnology In Technologies
                    ' Only technology types that have no step here yet are taken; steps for types
                    ' already present are left unchanged.
                    If TechExists(Tech.TechnologyType) = False Then
                        Dim CreateNew As Boolean = False
                        Dim i As DefaultTechStep = Nothing
                        Try
                            ' Item(Guid) throws when no step has that Id. The catch leaves i as
                            ' Nothing, which selects the branch that builds a new step with a
                            ' fresh Id.
                            i = Me.Item(DefaultTechGroupId)
                        Catch ex As Exception
                            'not exists
                        End Try
                        If i IsNot Nothing Then
                            CreateNew = False
                            Id = i.Id
                        Else
                            CreateNew = True
                            i = New DefaultTechStep("", DefaultTechGroupId, Tech.TechnologyType)
                            Id = Guid.NewGuid
                        End If

                        With i
                            .DefaultTechId = DefaultTechGroupId
                            .espCuttingCycle = Tech.TechnologyType
                            .Id = Id
                            ' Caption is used when it can be read; if reading it throws, the
                            ' technology's Name is used instead.
                            Try
                                .Name = Tech.Caption
                            Catch ex As Exception
                                .Name = Tech.Name
                            End Try
                        End With

                        ' Only a newly built step is added. The technology is attached after that,
                        ' for found and new steps alike.
                        If CreateNew = True Then Add(i)

                        i.SetTechnology(Tech)
                    End If
                Next
            Catch ex As Exception
                ' Listeners still get AfterImportPRC before the generic exception is thrown. The
                ' original exception is not passed on.
                RaiseEvent AfterImportPRC(Me, Nothing)
                Throw New Exception("Unknown error importing prc file")
            End Try
            RaiseEvent AfterImportPRC(Me, Nothing)
        End Sub

        ''' <summary>
        ''' Performs a linear scan that compares each step's cutting cycle with the given type; this
        ''' is the same test Add uses through Contains(Integer).
        ''' </summary>
        Public Function TechExists(ByVal espTechnologyType As Integer) As Boolean
            For Each s As DefaultTechStep In Me
                If s.espCuttingCycle = espTechnologyType Then Return True
            Next
            Return False
        End Function
#End Region

#Region "DatabaseMethods"

#Region "Database Add/Delete/Update"
        ''' <summary>
        ''' The row is inserted first and the step's technology is saved afterwards;
        ''' DatabaseUpdateItem follows the same order.
        ''' </summary>
        Protected Overrides Sub DatabaseAddItem(ByVal obj As DataObjectBase)
            ExecuteSql(SQLProcedures.DefaultTechStep.Add, CommandType.Text, SQLType.ExecuteNonQuery, GetAddParameters(obj))
            Dim s As DefaultTechStep = DirectCast(obj, DefaultTechStep)
            s.SaveTechnology()
        End Sub

        Protected Overrides Sub DatabaseDeleteItem(ByVal obj As DataObjectBase)
            ExecuteSql(SQLProcedures.DefaultTechStep.Delete, CommandType.Text, SQLType.ExecuteNonQuery, GetDeleteParameters(obj))
        End Sub

        Protected Overrides Sub DatabaseUpdateItem(ByVal obj As DataObjectBase)
            ExecuteSql(SQLProcedures.DefaultTechStep.Update, CommandType.Text, SQLType.ExecuteNonQuery, GetUpdateParameters(obj))
            Dim s As DefaultTechStep = DirectCast(obj, DefaultTechStep)
            s.SaveTechnology()

        End Sub
#End Region

#Region "Database Parameters"
        ''' <summary>
        ''' The add and update parameter sets are identical. The names must match those in the SQL
        ''' text.
        ''' </summary>
        Protected Overrides Function GetAddParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim s As DefaultTechStep = DirectCast(obj, DefaultTechStep)

            Dim p(3) As SqlParameter
            p(0) = New SqlParameter("@Id", s.Id)
            p(1) = New SqlParameter("@Name", s.Name)
            p(2) = New SqlParameter("@ESPCuttingCycleId", s.espCuttingCycle)
            p(3) = New SqlParameter("@DefaultTechId", s.DefaultTechId)
            Return p
        End Function

        Protected Overrides Function GetUpdateParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim s As DefaultTechStep = DirectCast(obj, DefaultTechStep)

            Dim p(3) As SqlParameter
            p(0) = New SqlParameter("@Id", s.Id)
            p(1) = New SqlParameter("@Name", s.Name)
            p(2) = New SqlParameter("@ESPCuttingCycleId", s.espCuttingCycle)
            p(3) = New SqlParameter("@DefaultTechId", s.DefaultTechId)
            Return p
        End Function

        Protected Overrides Function GetDeleteParameters(ByVal obj As DataObjectBase) As SqlParameter()
            Dim s As DefaultTechStep = DirectCast(obj, DefaultTechStep)

            Dim p(0) As SqlParameter
            p(0) = New SqlParameter("@Id", s.Id)
            Return p
        End Function
#End Region

#Region "FillFromTable"
        'Handles Asynchronous/Synchronous
        Private Sub Internal_FillFromTable()
            ' The table arrives through m_ThreadParamTable because the thread entry point takes no
            ' arguments. A Nothing table exits before any fill event is raised.
            If m_ThreadParamTable Is Nothing Then Exit Sub

            RaiseEvent_OnBeginFill()

            BeginUpdate()

            Dim Table As DataTable = m_ThreadParamTable
            Dim iId, iGroupId, iTechType, iName As Integer
            ' Column positions are looked up once by name. A missing column gives -1, and reading
            ' Row.Item(-1) then throws.
            iId = Table.Columns.IndexOf("_Id")
            iName = Table.Columns.IndexOf("_Name")
            iGroupId = Table.Columns.IndexOf("_DefaultTechId")
            iTechType = Table.Columns.IndexOf("_ESPCuttingCycleID")
            Dim s As DefaultTechStep
            For Each Row As DataRow In Table.Rows

                s = New DefaultTechStep(Row.Item(iId),
                                        Row.Item(iName),
                                        Row.Item(iGroupId),
                                        Row.Item(iTechType))

                ' Add skips a row whose cutting cycle is already present, so a second row of the
                ' same type does not enter the list.
                Add(s)
                With s
                    .BeginEdit()
                    ' Each loaded step is forced to Unchanged, so rows that came from the database
                    ' are not treated as new edits on the next save.
                    .State = DataObjectBase.ObjectState.Unchanged
                    .EndEdit()
                End With
            Next
            ' The table is disposed once its rows are copied, so callers must not use it after
            ' passing it in.
            Table.Dispose()

            EndUpdate()

            RaiseEvent_OnFillComplete()

        End Sub
        Private Sub FillFromTable(ByVal Table As Object)
            ' When Asynchronous is set, the fill thread is kept in m_FillThread and the method
            ' returns before the items exist.
            m_ThreadParamTable = Table

            If Asynchronous = True Then
                Dim t As New Thread(AddressOf Internal_FillFromTable)
                m_FillThread = t
                t.Start()
            Else
                Internal_FillFromTable()
            End If

        End Sub
#End Region

#End Region

#Region "Copy/Paste"

        ''' <summary>
        ''' Copy into in memory clipboard
        ''' </summary>
        ''' <param name="ids"></param>
        ''' <remarks></remarks>
        Public Sub Copy(ByVal ids As List(Of Guid))
            ' A null or empty list leaves the clipboard unchanged.
            If ids Is Nothing Then Exit Sub
            If ids.Count = 0 Then Exit Sub

            'Need to wrap the ids in a CustomClipboardObject so we know what
            'this set of Ids represents that is in the clipboard
            Dim custom As New CustomClipboardObject
            ' The type tag lets GetCustomClipboardObject reject clipboard contents that came from
            ' other kinds of objects.
            custom.CustomObjectType = CustomClipboardObject.ObjectType.DefaultSteps
            custom.Ids = ids

            ClipboardHelper.SetCustomClipboardObject(custom)

        End Sub
        Friend Sub Internal_Paste()
            ' Nothing here means the clipboard holds no DefaultSteps object, or one with no ids;
            ' in that case no events are raised.
            Dim custom As CustomClipboardObject = GetCustomClipboardObject()
            If custom Is Nothing Then Exit Sub

            RaiseEvent OnBeginPaste(Me, Nothing)

            'Get guids out of clipboard
            For Each id As Guid In custom.Ids
                'retrieve the from for the guid
                Dim temp As New DefaultTechSteps(False)
                ' Each id is loaded into a separate collection with category security off, so a
                ' step from another group can be read without disturbing this collection.
                temp.Fill(id)
                If temp.Count > 0 Then
                    Dim original As DefaultTechStep = temp(0)
                    'get a unique name
                    Dim NewName As String = ClipboardHelper.GetUniqueName(Me.GetNames, original.Name)
                    ' The copy gets a new Id and this collection's current group, and keeps the
                    ' original's cutting cycle and technology.
                    Dim newitem As New DefaultTechStep(Guid.NewGuid, NewName, m_GroupId, original.espCuttingCycle)
                    newitem.SetTechnology(original.GetTechnology)
                    ' A copy whose cutting cycle already exists here is dropped; for example,
                    ' pasting a step back into its own group adds nothing.
                    If Me.TechExists(newitem.espCuttingCycle) = False Then
                        Me.Add(newitem)
                    End If
                End If
            Next
            ' Pasted steps are saved at once, before OnEndPaste is raised.
            Me.Internal_SaveChanges()
            RaiseEvent OnEndPaste(Me, Nothing)
        End Sub

        ''' <summary>
        ''' Internal_Paste runs on the calling thread whether or not Asynchronous is set.
        ''' </summary>
        Public Sub Paste()
            If Asynchronous = True Then
                Internal_Paste()
            Else
                Internal_Paste()
            End If
        End Sub

        Public ReadOnly Property CanPaste() As Boolean
            Get
                ' True only when the clipboard holds a DefaultSteps object with at least one id.
                Return Not (GetCustomClipboardObject() Is Nothing)
            End Get
        End Property

        Private Function GetCustomClipboardObject() As CustomClipboardObject
            Dim clip As Object = ClipboardHelper.GetCustomClipBoardObject(GetType(CustomClipboardObject))
            If clip IsNot Nothing Then
                Dim custom As CustomClipboardObject = DirectCast(clip, CustomClipboardObject)
                'if we have something other than DefaultSteps in the clipboard
                'then no paste
                If custom.CustomObjectType <> CustomClipboardObject.ObjectType.DefaultSteps Then
                    Return Nothing
                Else
                    'We have defaultSteps
                    If custom.Ids.Count > 0 Then
                        Return custom
                    Else
                        Return Nothing
                    End If
                End If
            End If
            Return Nothing
        End Function

#End Region

#Region "Save Tech to Folder"
        Public Sub SaveTechToFolder(ByVal Folder As String)

            If Folder = "" Then Exit Sub
            If Directory.Exists(Folder) = False Then Exit Sub
            Dim Filename As String
            For Each s As DefaultTechStep In Me

                Dim Technology As ValvaFen.Technology = s.GetTechnology

                ' The name is the type's text, an underscore, its integer value and .prc in the
                ' given folder. Add keeps cutting cycles unique, so each step gets its own file
                ' name.
                Filename = Folder & "\" & Technology.TechnologyType.ToString & "_" & CInt(Technology.TechnologyType).ToString & ".prc"
                Try
                    Technology.Save(Filename)
                Catch ex As Exception
                    ' The first failure shows a message and stops the loop; files already written
                    ' stay in place.
                    MessageBox.Show("Error saving file!" & vbCrLf & vbCrLf & Filename & vbCrLf & vbCrLf & ex.Message, My.Resources.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
            Next
        End Sub

#End Region

#Region "Add/Contains/IndexOf/Insert/Remove"
        Public Sub Add(ByVal DefaultTechStep As DefaultTechStep)
            ' Parent is set even when the step is then skipped as a duplicate cutting cycle.
            DefaultTechStep.Parent = Me
            If Me.Contains(DefaultTechStep.espCuttingCycle) = False Then
                List.Add(DefaultTechStep)
            End If
        End Sub

        Public Function Contains(ByVal DefaultTechStep As DefaultTechStep) As Boolean
            Return (List.Contains(DefaultTechStep))
        End Function
        Public Function Contains(ByVal TechType As Integer) As Boolean
            For Each t As DefaultTechStep In Me
                If t.espCuttingCycle.Equals(TechType) Then
                    Return True
                End If
            Next
            Return False
        End Function

        Public Function IndexOf(ByVal DefaultTechStep As DefaultTechStep) As Integer
            Return (List.IndexOf(DefaultTechStep))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal DefaultTechStep As DefaultTechStep)
            DefaultTechStep.Parent = Me
            If Me.Contains(DefaultTechStep.espCuttingCycle) = False Then
                List.Insert(index, DefaultTechStep)
            End If
        End Sub

        Default Public Shadows Property Item(ByVal index As Integer) As DefaultTechStep
            Get
                Return CType(List(index), DefaultTechStep)
            End Get
            Set(ByVal Value As DefaultTechStep)
                List(index) = Value
            End Set
        End Property

        Default Public Shadows Property Item(ByVal Id As Guid) As DefaultTechStep
            Get
                ' A missing Id throws a localized message instead of returning Nothing, so callers
                ' that probe for an Id catch the exception.
                Dim i As DefaultTechStep = Find(Id)
                If i Is Nothing Then
                    Throw New System.Exception(Globals.Strings("String17"))
                Else
                    Return Find(Id)
                End If
            End Get
            Set(ByVal Value As DefaultTechStep)
                Try
                    ' The setter replaces the existing item at its position. A missing Id makes
                    ' the inner indexer throw, and that error is rethrown with the same message.
                    Item(IndexOf(Find(Id))) = Value
                Catch ex As Exception
                    Throw New System.Exception(Globals.Strings("String17"))
                End Try
            End Set
        End Property

        Public Overloads Function Find(ByVal ID As Guid) As DefaultTechStep
            For Each DefaultTechStep As DefaultTechStep In Me
                If DefaultTechStep.Id.Equals(ID) Then
                    Return DefaultTechStep
                End If
            Next
            Return Nothing
        End Function


        Public Sub Remove(ByVal DefaultTechStep As DefaultTechStep)
            List.Remove(DefaultTechStep)
        End Sub
#End Region

#Region "AddNew"
        ''' <summary>
        ''' Adds a new DefaultTechStep object
        ''' </summary>
        Protected Overrides Function BindingListAddNew() As Object
            ' The new step goes through Add, so a step whose cutting cycle already exists is
            ' returned without being placed in the list.
            Dim NewDefaultTechStep As New DefaultTechStep(True)
            Me.Add(NewDefaultTechStep)
            AddHandler NewDefaultTechStep.CancelAddNew, AddressOf CancelAddNew
            Return NewDefaultTechStep
        End Function

        ''' <summary>
        ''' Removes a canceled DefaultTechStep object
        ''' </summary>
        Private Sub CancelAddNew( _
            ByVal Sender As Object, ByVal e As DataObjectBase.DataObjectCancelEventArgs)
            Dim obj As DefaultTechStep = DirectCast(Sender, DefaultTechStep)

            ' The cancel arguments decide whether the step is dropped. The handler is detached in
            ' both cases, so this step never calls back again.
            If e.Remove Then
                ' remove item
                Me.List.Remove(obj)
            End If

            ' remove this handler
            RemoveHandler obj.CancelAddNew, AddressOf CancelAddNew

        End Sub
#End Region

    End Class

End Namespace
