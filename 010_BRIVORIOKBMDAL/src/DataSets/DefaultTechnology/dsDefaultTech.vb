' Keeps default technology templates, their steps and each step's parameters, plus cutting-cycle
' and unit lookup tables, and moves them between SQL Server and process files. OpenPrc reads a
' process file through TechnologyUtility and merges each technology into step and parameter rows
' of one template. SavePrc saves pending changes, rereads the chosen steps into a private
' dsDefaultTech, rebuilds technologies from their parameter rows and writes them to a file.
' FillAll loads all five tables, and UpdateAll writes them back parents and children in a fixed
' order. DeleteDefaultTech and CreateCopies change rows only in memory, so a later UpdateAll is
' what persists them. Every table adapter is created lazily over one shared connection, which
' Dispose closes.
Imports System.Windows.Forms
Imports BRIVORIO.KBMDAL.DataSets


Namespace DataSets.DefaultTechnology
Partial Class dsDefaultTech
    Implements BRIVORIO.KBMDAL.DataSets.IDataSet
    
    #Region " Instance declarations "
    ''' <summary>
    ''' Shared by every table adapter this instance creates; it is fetched lazily in sqlConnection
    ''' and closed in Dispose.
    ''' </summary>
    Private m_Connection As System.Data.SqlClient.SqlConnection
#End Region


    #Region " Custom functions "

    ''' <summary>
    ''' Merges a process file into template DefaultTechId. Each technology reuses the step row for
    ''' this template and technology type or becomes a new step, and each parameter reuses the row
    ''' for its CL code and step or becomes a new row. Existing rows are overwritten in place, so
    ''' importing the same file twice updates rows instead of adding copies. Nothing is sent to the
    ''' database here.
    ''' </summary>
    Public Sub OpenPrc(ByVal DefaultTechId As Guid, ByVal Filename As String)

        Dim Technologyutility As New ValvaFen.TechnologyUtility
        'open the process
        Dim techs() As ValvaFen.ITechnology
        Dim NewStep As Boolean
        ' OpenProcess runs outside the Try, so a failure to read the file reaches the caller
        ' instead of the message box below.
        techs = Technologyutility.OpenProcess(Filename)

        Dim DefaultTechStepRow As tblDefaultTechStepRow
        Dim DefaultTechStepParametersRow As tblDefaultTechStepParameterRow
        Dim StepId As Guid

        Try
            For Each tech In techs

                NewStep = False
                'first look for this type already in the table
                DefaultTechStepRow = tblDefaultTechStep.Find(DefaultTechId, tech.TechnologyType)
                If Not DefaultTechStepRow Is Nothing Then
                    NewStep = False
                    ' Keeping the existing step Id is what lets the parameter lookup below find
                    ' the rows already stored for this step.
                    StepId = DefaultTechStepRow.Id
                Else
                    NewStep = True
                    DefaultTechStepRow = tblDefaultTechStep.NewtblDefaultTechStepRow
                    StepId = Guid.NewGuid
                End If

                ' Fields are set on new and existing rows alike; for an existing row the name is
                ' replaced by the file's caption, and Id is reassigned its own value.
                With DefaultTechStepRow
                    .DefaultTechId = DefaultTechId
                    .ESPCuttingCycleId = tech.TechnologyType
                    .Id = StepId
                    .Name = tech.Caption
                End With

                ' The row is added only after all its fields are set; an existing row is already
                ' in the table and needs no Add.
                If NewStep = True Then
                    tblDefaultTechStep.Rows.Add(DefaultTechStepRow)

                End If

                ' NewStep is reused from here on as the flag for a new parameter row, so after
                ' this loop it no longer describes the step.
                For Each p As ValvaFen.Parameter In tech
                    ' This Try swallows every error, so one bad parameter is skipped without
                    ' stopping the rest of the technology or the import.
                    Try
                        'now look for this parameter by Code
                        DefaultTechStepParametersRow = tblDefaultTechStepParameter.FindByCLFileCodeDefaultTechStepID(p.ClCode, StepId)

                        If Not DefaultTechStepParametersRow Is Nothing Then
                            NewStep = False
                        Else
                            DefaultTechStepParametersRow = tblDefaultTechStepParameter.NewtblDefaultTechStepParameterRow
                            NewStep = True
                        End If

                        ' The string indexer lets ADO.NET convert each parameter property to the
                        ' column's type; a value that cannot be converted throws and the parameter
                        ' is dropped by the Catch below.
                        DefaultTechStepParametersRow("Value") = p.Value
                        DefaultTechStepParametersRow("Expression") = p.Expression
                        DefaultTechStepParametersRow("Hidden") = p.Hidden
                        DefaultTechStepParametersRow("Locked") = p.Locked
                        DefaultTechStepParametersRow("Caption") = p.Caption
                        DefaultTechStepParametersRow("CLFileCode") = p.ClCode
                        DefaultTechStepParametersRow("DefaultTechStepId") = StepId

                        If NewStep Then
                            tblDefaultTechStepParameter.Rows.Add(DefaultTechStepParametersRow)
                        End If
                    Catch gridparamex As Exception
                    End Try
                Next
            Next

        Catch ex As Exception
            ' Only errors outside the per-parameter Try reach here, such as a failing step lookup
            ' or a rejected step Add; rows added before the failure remain in the dataset.
            MessageBox.Show("Error importing prc file." & vbNewLine & vbNewLine & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Exports the given steps as a process file in the given unit. Pending changes are saved first
    ''' because steps and parameters are reread from the database into a separate dsDefaultTech, so
    ''' unsaved edits would otherwise be absent from the file.
    ''' </summary>
    Public Sub SavePrc(ByVal DefaultId As Guid, ByVal StepIds As System.Collections.Generic.IList(Of System.Guid), ByVal Unit As BRIVORIO.KBMDAL.Database.DataBaseConstants.espUnit, ByVal Filename As String)

        ' Changes are accepted after the update and the first failing row stops it with an
        ' exception.
        UpdateAll(True, False)
        Dim ds As New dsDefaultTech
        ' The lookup tables are filled through this instance's adapters, which share its
        ' connection; the fills below use ds's own adapters.
        tblESPCuttingCycleTableAdapter.Fill(ds.tblESPCuttingCycle)
        tblESPUnitTableAdapter.Fill(ds.tblESPUnit)

        ' With ClearBeforeFill off each Fill appends, so filling once per StepId accumulates all
        ' requested steps instead of keeping only the last one.
        ds.tblDefaultTechTableAdapter.ClearBeforeFill = False
        ds.tblDefaultTechStepTableAdapter.ClearBeforeFill = False
        ds.tblDefaultTechStepParameterTableAdapter.ClearBeforeFill = False

        ds.tblDefaultTechTableAdapter.Fill(ds.tblDefaultTech, DefaultId)

        For Each StepId In StepIds
            ds.tblDefaultTechStepTableAdapter.Fill(ds.tblDefaultTechStep, StepId)
        Next

        Dim ii As Integer
        ' Sized from StepIds while ii advances once per loaded step row; three ids that each load
        ' one row fill slots 0 to 2, in the order of ds.tblDefaultTechStep rows.
        Dim techs(0 To StepIds.Count - 1) As ValvaFen.Technology
        Dim TechUtility As New ValvaFen.TechnologyUtility
        ii = 0
        For Each DefaultTechStepRow As dsDefaultTech.tblDefaultTechStepRow In ds.tblDefaultTechStep.Rows
            ds.tblDefaultTechStepParameterTableAdapter.Fill(ds.tblDefaultTechStepParameter, DefaultTechStepRow.Id)
            ' CreateTechnology builds a technology of the step's cutting-cycle type in the
            ' requested unit; the stored parameter values are then copied onto its items by CL
            ' code.
            Dim tech As ValvaFen.ITechnology = TechUtility.CreateTechnology(DefaultTechStepRow.ESPCuttingCycleId, Unit)
            For Each DefaultTechStepParameter As dsDefaultTech.tblDefaultTechStepParameterRow In ds.tblDefaultTechStepParameter.Rows
                Dim CLCode As String = DefaultTechStepParameter("CLFileCode")
                With tech
                    ' A CL code the new technology lacks, or a value it rejects, throws and is
                    ' ignored, so that item keeps the technology's own default.
                    Try
                        .Item(CLCode).Value = DefaultTechStepParameter("Value")
                        .Item(CLCode).Expression = DefaultTechStepParameter("Expression")
                        .Item(CLCode).Hidden = DefaultTechStepParameter("Hidden")
                        .Item(CLCode).Locked = DefaultTechStepParameter("Locked")
                        .Item(CLCode).Caption = DefaultTechStepParameter("Caption")
                        ' Each copied item is marked as sourced from a CL file.
                        .Item(CLCode).Source = EspritConstants.espTechItemSourceType.espSourceCLFile
                    Catch PEX As Exception
                    End Try
                End With
            Next
            techs(ii) = tech
            ii = ii + 1
            ' The parameter Fill above appends, so clearing here keeps each step's technology from
            ' receiving the previous step's parameters.
            ds.tblDefaultTechStepParameter.Rows.Clear()
        Next


        Try

            TechUtility.SaveProcess(techs, Filename)


        Catch ex As Exception
            ' The error is shown to the user and not rethrown, so the caller cannot tell whether
            ' the file was written.
            MessageBox.Show("Error saving prc file." & vbNewLine & vbNewLine & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            TechUtility = Nothing
            ds.Dispose()
        End Try
        TechUtility = Nothing
        ds.Dispose()
    End Sub

    ''' <summary>
    ''' Only marks rows deleted in this dataset; the database changes at the next UpdateAll. Ids
    ''' with no matching row are skipped.
    ''' </summary>
    Public Sub DeleteDefaultTech(ByVal DefaultTechIds As System.Collections.Generic.List(Of System.Guid))
        For Each DefaultTechId As Guid In DefaultTechIds
            Dim row As DataRow = Nothing
            Try
                ' Find uses the table's primary key; any exception it raises leaves row as
                ' Nothing, so that id is skipped.
                row = tblDefaultTech.Rows.Find(DefaultTechId)
            Catch ex As Exception
            End Try
            If Not row Is Nothing Then
                ' Delete also marks the template's steps and their parameters as deleted in this
                ' dataset, through the cascading constraints.
                row.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loaded rows are accepted, so they start Unchanged and a following UpdateAll sends nothing
    ''' for them.
    ''' </summary>
    Public Sub FillAll()
        FillAll(True)
    End Sub

    ''' <summary>
    ''' Clear empties every table first, so the load replaces rather than merges. With
    ''' AcceptChangesDuringFill False the loaded rows stay Added, and a later UpdateAll would try to
    ''' insert them again. Lookups load first, then templates, steps and parameters, parents before
    ''' children.
    ''' </summary>
    Public Sub FillAll(ByVal AcceptChangesDuringFill As Boolean) Implements IDataSet.FillAll
        Clear()
        Try
            With Me.tblESPCuttingCycleTableAdapter
                .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill

                .Fill(Me.tblESPCuttingCycle)
            End With


            With Me.tblESPUnitTableAdapter
                .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill

                .Fill(Me.tblESPUnit)
            End With
            With Me.tblDefaultTechTableAdapter
                .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
                .Fill(Me.tblDefaultTech)
            End With

            With Me.tblDefaultTechStepTableAdapter
                .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill

                .Fill(Me.tblDefaultTechStep)
            End With

            With Me.tblDefaultTechStepParameterTableAdapter
                .Adapter.AcceptChangesDuringFill = AcceptChangesDuringFill
                .Fill(Me.tblDefaultTechStepParameter)
            End With
        Catch ex As Exception
            ' Rethrow keeps the original stack trace; tables filled before the failure keep the
            ' rows they received.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Templates are written before steps, and steps before parameters, so new child rows reference
    ''' ids that were already sent. Deleted parameters and steps go first, because a template's or
    ''' step's delete also removes its children in the database.
    ''' </summary>
    Public Sub UpdateAll(ByVal AcceptChangesDuringUpdate As Boolean, ByVal ContinueUpdateOnError As Boolean) Implements IDataSet.UpdateAll

        ' With ContinueUpdateOnError False the first failing row throws and the adapters after it
        ' send nothing; with True a failing row gets a RowError and the rest continue.
        Try
            With Me.tblDefaultTechStepParameterTableAdapter
                .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
                .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
                ' Select with empty filter and sort returns just the rows in the given state, so
                ' the same table is sent twice, deleted rows here and added or modified rows
                ' further down.
                .Update(Me.tblDefaultTechStepParameter.Select("", "", DataViewRowState.Deleted))
            End With
            With Me.tblDefaultTechStepTableAdapter
                .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
                .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
                .Update(Me.tblDefaultTechStep.Select("", "", DataViewRowState.Deleted))
            End With
            With Me.tblDefaultTechTableAdapter
                .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
                .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
                .Update(Me.tblDefaultTech)
            End With
            With Me.tblDefaultTechStepTableAdapter
                .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
                .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
                ' Added Or ModifiedCurrent covers inserts and updates; Unchanged rows are sent by
                ' none of these calls.
                .Update(Me.tblDefaultTechStep.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent))
            End With
            With Me.tblDefaultTechStepParameterTableAdapter
                .Adapter.ContinueUpdateOnError = ContinueUpdateOnError
                .Adapter.AcceptChangesDuringUpdate = AcceptChangesDuringUpdate
                .Update(Me.tblDefaultTechStepParameter.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent))
            End With
        Catch ex As Exception
            'Cannot update
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies each given template, with its steps and parameters, into this dataset under new ids;
    ''' the copies reach the database only at the next UpdateAll. Saving first and reading the
    ''' originals into a separate ds means copies reflect the stored state, which then includes the
    ''' edits just saved.
    ''' </summary>
    Public Sub CreateCopies(ByVal DefaultTechIds As System.Collections.Generic.List(Of System.Guid))
        UpdateAll(True, False)

        Dim ds As New dsDefaultTech
        With ds.tblESPCuttingCycleTableAdapter
            .Fill(ds.tblESPCuttingCycle)
        End With
        With ds.tblESPUnitTableAdapter
            .Fill(ds.tblESPUnit)
        End With
        With ds.tblDefaultTechTableAdapter
            ' All templates are loaded unfiltered into ds so that each requested id can be found
            ' by key below.
            .Fill(ds.tblDefaultTech)
        End With
        For Each Defaulttechid As Guid In DefaultTechIds
            Dim DefaulttechRow As tblDefaultTechRow = Nothing
            Try
                DefaulttechRow = Nothing
                DefaulttechRow = ds.tblDefaultTech.Rows.Find(Defaulttechid)
            Catch ex As Exception
            End Try
            If Not DefaulttechRow Is Nothing Then
                ' New rows go into this instance's tables, not into ds, so they outlive the
                ' ds.Dispose at the end.
                Dim NewDefaulttechRow = tblDefaultTech.NewtblDefaultTechRow
                With NewDefaulttechRow
                    .Id = Guid.NewGuid()
                    .Description = DefaulttechRow.Description
                    .Unit = DefaulttechRow.Unit
                    ' GetUniqueName checks this instance's tblDefaultTech, which already holds
                    ' copies added earlier in this call; copying template X twice gives "Copy (1)
                    ' of X" and "Copy (2) of X".
                    .Name = GetUniqueName(DefaulttechRow.Name)

                End With
                tblDefaultTech.Rows.Add(NewDefaulttechRow)
                'copy all steps and parameters
                ds.tblDefaultTechStepParameter.Rows.Clear()
                ds.tblDefaultTechStep.Rows.Clear()
                ' Clearing both tables before this fill means only the current template's steps
                ' are iterated.
                ds.tblDefaultTechStepTableAdapter.FillByDefaultTechId(ds.tblDefaultTechStep, Defaulttechid)
                Dim NewDefaulttechStepRow As dsDefaultTech.tblDefaultTechStepRow
                For Each defaulttechstepRow As dsDefaultTech.tblDefaultTechStepRow In ds.tblDefaultTechStep.Rows
                    NewDefaulttechStepRow = tblDefaultTechStep.NewtblDefaultTechStepRow()
                    With NewDefaulttechStepRow
                        .Id = Guid.NewGuid()
                        .DefaultTechId = NewDefaulttechRow.Id
                        .ESPCuttingCycleId = defaulttechstepRow.ESPCuttingCycleId
                        .Name = defaulttechstepRow.Name
                    End With
                    tblDefaultTechStep.Rows.Add(NewDefaulttechStepRow)
                    'Copy all parameters
                    ds.tblDefaultTechStepParameterTableAdapter.Fill(ds.tblDefaultTechStepParameter, defaulttechstepRow.Id)

                    For Each defaultechstepparameterrow As dsDefaultTech.tblDefaultTechStepParameterRow In ds.tblDefaultTechStepParameter.Rows
                        Dim NewDefaultechstepparameterrow As dsDefaultTech.tblDefaultTechStepParameterRow = tblDefaultTechStepParameter.NewtblDefaultTechStepParameterRow

                        With NewDefaultechstepparameterrow
                            .CLFileCode = defaultechstepparameterrow.CLFileCode
                            ' Parameters keep all their values; only the parent link changes, to
                            ' the new step's Id.
                            .DefaultTechStepID = NewDefaulttechStepRow.Id
                            .Value = defaultechstepparameterrow.Value
                            .Hidden = defaultechstepparameterrow.Hidden
                            .Locked = defaultechstepparameterrow.Locked
                            .Expression = defaultechstepparameterrow.Expression
                            .Caption = defaultechstepparameterrow.Caption
                        End With
                        Try
                            ' An Add that throws, such as on a constraint, is swallowed and that
                            ' parameter is left uncopied.
                            tblDefaultTechStepParameter.Rows.Add(NewDefaultechstepparameterrow)
                        Catch ex As Exception
                        End Try
                    Next
                Next
            End If
        Next
        ds.Dispose()
    End Sub

    ''' <summary>
    ''' Tries "Copy (1) of Name", then 2, 3 and so on, returning the first candidate that matches no
    ''' template Name case-insensitively; with "Copy (1) of Drill" and "copy (2) of drill" present,
    ''' "Drill" yields "Copy (3) of Drill". The loop has no upper bound.
    ''' </summary>
    Private Function GetUniqueName(ByVal Name As String) As String
        Dim ii As Integer = 1
        Do
            Dim CopyName As String = "Copy (" & ii.ToString & ") of " & Name
            For Each DefaulttechRow As dsDefaultTech.tblDefaultTechRow In tblDefaultTech.Rows
                Try
                    If LCase(CopyName) = LCase(DefaulttechRow("Name")) Then
                        ' Emptying CopyName marks a clash, so the check below fails and the next
                        ' number is tried.
                        CopyName = ""
                        Exit For
                    End If
                Catch ex As Exception
                    CopyName = ""
                End Try
            Next
            If CopyName <> "" Then
                Return CopyName
            End If
            ii = ii + 1
        Loop
    End Function


    #End Region

    #Region " Initialization "
    ' Use SQL Connection
    Private ReadOnly Property sqlConnection() As SqlClient.SqlConnection
        Get
            ' The connection comes from Database.DataConnection once and is cached, so every
            ' adapter of this instance uses the same one.
            If m_Connection Is Nothing Then
                m_Connection = Database.DataConnection.SQLConnection
            End If
            Return m_Connection
        End Get
    End Property

#End Region

    #Region " TableAdapters "

    Private m_tblESPCuttingCycleTableAdapter As tblESPCuttingCycleTableAdapter
    ''' <summary>
    ''' Each adapter property builds its adapter on first access over the shared connection and
    ''' returns that same instance afterwards; the other adapter properties follow this pattern.
    ''' </summary>
    Public ReadOnly Property tblESPCuttingCycleTableAdapter() As tblESPCuttingCycleTableAdapter
        Get
            If m_tblESPCuttingCycleTableAdapter Is Nothing Then
                m_tblESPCuttingCycleTableAdapter = New tblESPCuttingCycleTableAdapter(sqlConnection)
            End If
            Return m_tblESPCuttingCycleTableAdapter
        End Get
    End Property

    Private m_tblESPUnitTableAdapter As tblESPUnitTableAdapter
    Public ReadOnly Property tblESPUnitTableAdapter() As tblESPUnitTableAdapter
        Get
            If m_tblESPUnitTableAdapter Is Nothing Then
                m_tblESPUnitTableAdapter = New tblESPUnitTableAdapter(sqlConnection)
            End If
            Return m_tblESPUnitTableAdapter
        End Get
    End Property

    Private m_tblDefaultTechStepParameterTableAdapter As tblDefaultTechStepParameterTableAdapter
    Public ReadOnly Property tblDefaultTechStepParameterTableAdapter() As tblDefaultTechStepParameterTableAdapter
        Get
            If m_tblDefaultTechStepParameterTableAdapter Is Nothing Then
                m_tblDefaultTechStepParameterTableAdapter = New tblDefaultTechStepParameterTableAdapter(sqlConnection)
            End If
            Return m_tblDefaultTechStepParameterTableAdapter
        End Get
    End Property

    Private m_tblDefaultTechStepTableAdapter As tblDefaultTechStepTableAdapter
    Public ReadOnly Property tblDefaultTechStepTableAdapter() As tblDefaultTechStepTableAdapter
        Get
            If m_tblDefaultTechStepTableAdapter Is Nothing Then
                m_tblDefaultTechStepTableAdapter = New tblDefaultTechStepTableAdapter(sqlConnection)
            End If
            Return m_tblDefaultTechStepTableAdapter
        End Get
    End Property

    Private m_tblDefaultTechTableAdapter As tblDefaultTechTableAdapter
    Public ReadOnly Property tblDefaultTechTableAdapter() As tblDefaultTechTableAdapter
        Get
            If m_tblDefaultTechTableAdapter Is Nothing Then
                m_tblDefaultTechTableAdapter = New tblDefaultTechTableAdapter(sqlConnection)
            End If
            Return m_tblDefaultTechTableAdapter
        End Get
    End Property


    ''' <summary>
    ''' Closes and disposes the shared connection before the base dispose; any exception, including
    ''' the one raised when no connection was ever fetched, is swallowed.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            m_Connection.Close()
            m_Connection.Dispose()
        Catch ex As Exception
        End Try
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
End Namespace
