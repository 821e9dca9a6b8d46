Imports ValvaFen

''' <summary>
''' Wraps a CYBERIO process step together with its owning ProcessItem, its edit state and
''' permission-checked saving.
''' </summary>
Public Class ProcessStepItem
    Private m_TechFromFile As Boolean = False
    Friend Property TechFromFile() As Boolean
        Get
            Return m_TechFromFile
        End Get
        Set(ByVal value As Boolean)
            m_TechFromFile = value
        End Set
    End Property

    Private m_CYBERIOProcessStep As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep
    Public Property CYBERIOProcessStep() As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep
        Get
            Return m_CYBERIOProcessStep
        End Get
        Set(ByVal value As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep)
            m_CYBERIOProcessStep = value
        End Set
    End Property

    Public Sub New(ByVal CYBERIOProcStep As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep)
        m_CYBERIOProcessStep = CYBERIOProcStep
    End Sub

    Public ReadOnly Property Id() As Guid
        Get
            Return m_CYBERIOProcessStep.Id
        End Get
    End Property

    ''' <summary>
    ''' Queries the database on every call. An empty Id returns False without any query.
    ''' </summary>
    Friend Function FromCYBERIO() As Boolean
        Dim IsCYBERIO As Boolean = False
        ' If the Id (primary key) is empty, this feature can not be from the CYBERIO because
        ' every feauture in the CYBERIO has an Id (or rather, should have an Id)
        If Id = Guid.Empty Then
            Return False
        End If

        Dim procSteps As New KBMDAL.Collections.PartsFeaturesProcesses.ProcessSteps
        procSteps.Fill(CYBERIOProcessStep.Id)
        If procSteps.Count > 0 Then IsCYBERIO = True
        procSteps.Dispose()
        procSteps = Nothing

        Return IsCYBERIO
    End Function
#Region "Feature Item Stuff"
    Private m_Parent As ProcessItem
    Public Property Parent() As ProcessItem
        Get
            Return m_Parent
        End Get
        Set(ByVal value As ProcessItem)
            m_Parent = value
        End Set
    End Property

    Private m_Dirty As Boolean = False
    Public Property Dirty() As Boolean
        Get
            Return m_Dirty
        End Get
        Set(ByVal value As Boolean)
            m_Dirty = value
        End Set
    End Property
#End Region

    Public ReadOnly Property ToolId() As String
        Get
            ' Returns an empty string when the technology has no 498 code.
            If Technology.HasClCode(498) Then
                Return CStr(Technology.Item("498").Value)
            End If
            Return ""
        End Get
    End Property
#Region "ValvaFen"
    Public Property Name() As String
        Get
            Return m_CYBERIOProcessStep.Name
        End Get
        Set(ByVal value As String)
            m_CYBERIOProcessStep.Name = value
        End Set
    End Property

    Private m_RulesProcessed As Boolean = False
    ''' <summary>
    ''' Flag that determines if the rules were processed for this process or not.
    ''' This flag is used when executing the version tool from the parts shell.
    ''' </summary>
    Public Property RulesProcessed() As Boolean
        Get
            Return m_RulesProcessed
        End Get
        Set(ByVal value As Boolean)
            m_RulesProcessed = value
        End Set
    End Property

    Private m_Technology As Technology
    Public Property Technology() As Technology
        Get
            ' The step is read again on every access, so the field only holds the last result.
            ' When no feature is set, the parent's feature item supplies one, so Parent must be
            ' set before this is read.
            m_Technology = m_CYBERIOProcessStep.GetTechnology()
            If m_Technology.Feature Is Nothing Then
                Dim FeatItem As FeatureItem = Parent.GetParentFeatureItem
                m_Technology.Feature = FeatItem.EspFeature
            End If
            Return m_Technology
        End Get
        Set(ByVal value As Technology)
            m_Technology = value
            ' Writes straight through to the CYBERIO step, so the field alone is never the stored
            ' value.
            CYBERIOProcessStep.SetTechnology(m_Technology)
        End Set
    End Property

#End Region

#Region "CYBERIO Stuff"
    Public Function ValidCYBERIOInsertPermission() As Boolean
        ' User name for all the following functions
        Dim Username As String = KBMDAL.Database.SecurityUtilities.GetUsername

        ' Part permission
        Dim PartPermission As KBMDAL.Database.SecurityUtilities.UserPermission
        PartPermission = KBMDAL.Database.SecurityUtilities.GetUserPermission( _
                           Username, _
                           KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager)

        ' Only let users with write permission or higher save processes.
        Select Case PartPermission
            ' Updater is not in this list, so an Updater may change steps already in the CYBERIO but
            ' may not add new ones.
            Case KBMDAL.Database.SecurityUtilities.UserPermission.All, _
            KBMDAL.Database.SecurityUtilities.UserPermission.ReadUpdateInsertDelete, _
            KBMDAL.Database.SecurityUtilities.UserPermission.ReadUpdateInsertDelete
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Function ValidCYBERIOUpdatePermission() As Boolean
        ' User name for all the following functions
        Dim Username As String = KBMDAL.Database.SecurityUtilities.GetUsername

        ' Part permission
        Dim PartPermission As KBMDAL.Database.SecurityUtilities.UserPermission
        PartPermission = KBMDAL.Database.SecurityUtilities.GetUserPermission( _
                           Username, _
                           KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager)

        ' Only let users with write permission or higher save processes.
        Select Case PartPermission
            Case KBMDAL.Database.SecurityUtilities.UserPermission.All, _
            KBMDAL.Database.SecurityUtilities.UserPermission.ReadUpdateInsertDelete, _
            KBMDAL.Database.SecurityUtilities.UserPermission.ReadUpdateInsertDelete, _
            KBMDAL.Database.SecurityUtilities.UserPermission.ReadUpdate
                Return True
            Case Else
                Return False
        End Select
    End Function

    Public Function CanSaveToCYBERIO() As Boolean
        ' Only checks that the document has a part type. Permissions are checked in SaveToCYBERIO.
        If Utilities.DocumentPartTypeID = Guid.Empty Then
            Return False
        End If
        Return True
    End Function

    Public Function SaveToCYBERIO() As Boolean
        Dim ProcessStepEdited As Boolean = False

        ' A permission failure throws before any collection is filled, and the step name is
        ' included in the message. FromCYBERIO runs again below, which is a second database query.
        If FromCYBERIO() Then
            If Not ValidCYBERIOUpdatePermission() Then
                ' If we are not adding the process ...
                ' If we don't have permission, print out an error message and cancel the function.
                Throw New Exception(My.Resources.UpdateError & " - " & My.Resources.CYBERIOInvalidPermission & "(" & Name & ")")
            End If
        Else
            If Not ValidCYBERIOInsertPermission() Then
                ' If we have to insert this process ...
                ' If we don't have permission, print out an error message and cancel the function.
                Throw New Exception(My.Resources.InsertError & " - " & My.Resources.CYBERIOInvalidPermission & "(" & Name & ")")
            End If
        End If

        Dim Success As Boolean = False
        Dim ModifiedCYBERIOStep As KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep = Nothing

        Dim ProcSteps As New KBMDAL.Collections.PartsFeaturesProcesses.ProcessSteps

        If FromCYBERIO() Then
            ' This process is already in the database.
            ProcSteps.Fill(CYBERIOProcessStep.Id)
            ' If the row has gone since the check above, nothing is edited and the method returns
            ' False without an error.
            If ProcSteps.Count > 0 Then
                ModifiedCYBERIOStep = ProcSteps(0)
            End If
            If ModifiedCYBERIOStep IsNot Nothing Then
                With ModifiedCYBERIOStep
                    .BeginEdit()

                    .Name = CYBERIOProcessStep.Name
                    .Priority = CYBERIOProcessStep.Priority
                    ' Reading Technology here can attach the parent feature before the technology
                    ' is copied.
                    .SetTechnology(Technology)

                    .EndEdit()
                    ProcessStepEdited = True
                End With
            End If
        Else
            ' This process is NOT in the CYBERIO.
            ' Create a new process and add it to the database.
            Dim CYBERIOProc As New KBMDAL.CYBERIOSettings.ProcessManager

            Dim idsDoubleCheck As New List(Of Guid)

            Dim ParentProcess As ProcessItem
            ParentProcess = Parent
            ' The parent process's existing steps are loaded, and ProcessId is set before Add, so
            ' the new step is saved under that process.
            ProcSteps.FillByProcessId(ParentProcess.Id)

            CYBERIOProcessStep.ProcessId = ParentProcess.Id
            ProcSteps.Add(CYBERIOProcessStep)
            ProcessStepEdited = True
        End If

        If ProcessStepEdited Then
            Try
                ProcSteps.SaveChanges()
                ' Dirty is cleared only after a successful save. A failure throws again with the
                ' database message appended.
                Dirty = False
                Success = True
            Catch ex As Exception
                ProcSteps.Dispose()
                Throw New Exception(My.Resources.DBSaveError & vbNewLine & vbNewLine & ex.Message)
            End Try
        End If

        ProcSteps.Dispose()
        ProcSteps = Nothing

        Return Success
    End Function

#End Region

End Class
