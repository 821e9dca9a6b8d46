Imports BRIVORIO.KBMDAL

Partial Public Class FeatureItem
    Inherits DataObjectBase
    Implements IDisposable

    ''' <summary>
    ''' Cached process name; while it is empty the Process getter resolves it again from the
    ''' selected ProcessItem on every read.
    ''' </summary>
    Private m_Process As String = String.Empty
    Private m_SortIndex As Integer
    ''' <summary>
    ''' Only cleared in this code, after a successful save; both save methods return False without
    ''' writing while it is False.
    ''' </summary>
    Private m_Dirty As Boolean
    Private m_Image As Image = Nothing
    ''' <summary>
    ''' Last database status icon chosen by DBImage; it is kept between reads rather than reset.
    ''' </summary>
    Private m_DBImage As Image = Nothing
    Private m_EspFeature As Esprit.GraphicObject
    Private m_Name As String
    Private m_espFeatureType As Integer
    ''' <summary>
    ''' Never Nothing once InitializeProperties has run, because a default with an empty Guid is
    ''' created when no feature type is found; that empty Id is what FromCYBERIO and the save path
    ''' treat as not yet stored.
    ''' </summary>
    Private m_CYBERIOFeatureType As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType
    ''' <summary>
    ''' Filled by InitializeProperties and read through ValueItems, which recreates an empty list if
    ''' this is Nothing.
    ''' </summary>
    Private m_ValueItems As List(Of ValueItem)
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ''' <summary>
    ''' Validation runs first, so an invalid object throws before Parent or the feature are stored;
    ''' InitializeProperties then builds all remaining state from the feature.
    ''' </summary>
    Public Sub New(ByRef EspFeature As Esprit.GraphicObject, ByRef Parent As FeaturesItems)
        If Not IsValidFeature(EspFeature) Then
            Throw New System.Exception("Invalid Graphic Object Type!")
        End If
        Me.Parent = Parent
        m_EspFeature = EspFeature

        InitializeProperties()

    End Sub

    Public Property Process() As String
        Get
            Try
                ' While no name is cached the selected ProcessItem's name is copied in; with no
                ' selection, or if the lookup throws, the result is an empty string and the next
                ' read tries again.
                If m_Process.Equals(String.Empty) Then
                    If Not Me.ProcessItems.SelectedProcessItem Is Nothing Then
                        m_Process = Me.ProcessItems.SelectedProcessItem.Name
                    Else

                        m_Process = ""
                    End If
                End If
            Catch ex As Exception
                m_Process = ""
            End Try

            Return m_Process
        End Get
        Set(ByVal value As String)
            ' The parent list is notified only on a real change, and a failure while notifying is
            ' ignored so the new value is still kept.
            If Not value = m_Process Then
                m_Process = value
                Try
                    Parent.FireListChangedEvent(Me)
                Catch ex As Exception
                End Try
            End If
        End Set
    End Property
    ''' <summary>
    ''' Reloads name, type, feature type, values and processes from the graphic object between
    ''' BeginEdit and EndEdit; the item image is not reloaded because InitializeProperties keeps it
    ''' once set.
    ''' </summary>
    Public Sub RefreshProperties()
        'Begin editing - This is likely not necessary at this time, but 
        'This may change in the future as properties may be edited.  
        'And even non editable properties may be helped from timestamp
        'conflicts by using this model.
        BeginEdit()
        InitializeProperties()
        EndEdit()
    End Sub
    Public Property SortIndex() As Integer
        Get
            Return m_SortIndex
        End Get
        Set(ByVal value As Integer)
            m_SortIndex = value
        End Set
    End Property
    Public Property Dirty() As Boolean
        Get
            Return m_Dirty
        End Get
        Set(ByVal value As Boolean)
            m_Dirty = value
        End Set
    End Property
    ''' <summary>
    ''' Looks up the current user's permission for the part-feature application and accepts only All
    ''' or ReadUpdateInsertDelete; ReadUpdate and every other level give False.
    ''' </summary>
    Public Function ValidCYBERIOInsertPermission() As Boolean
        Dim strUsername As String = BRIVORIO.KBMDAL.Database.SecurityUtilities.GetUsername()
        Dim uPerm As BRIVORIO.KBMDAL.Database.SecurityUtilities.UserPermission
        uPerm = BRIVORIO.KBMDAL.Database.SecurityUtilities.GetUserPermission(strUsername, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.PartFeatureKBManager)
        Select Case uPerm
            Case BRIVORIO.KBMDAL.Database.SecurityUtilities.UserPermission.All, BRIVORIO.KBMDAL.Database.SecurityUtilities.UserPermission.ReadUpdateInsertDelete, BRIVORIO.KBMDAL.Database.SecurityUtilities.UserPermission.All
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Same lookup as the insert check, but ReadUpdate also passes, so a user can change stored
    ''' feature types without being allowed to add new ones.
    ''' </summary>
    Public Function ValidCYBERIOUpdatePermission() As Boolean
        Dim strUsername As String = BRIVORIO.KBMDAL.Database.SecurityUtilities.GetUsername()
        Dim uPerm As BRIVORIO.KBMDAL.Database.SecurityUtilities.UserPermission
        uPerm = BRIVORIO.KBMDAL.Database.SecurityUtilities.GetUserPermission(strUsername, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.PartFeatureKBManager)
        Select Case uPerm
            Case BRIVORIO.KBMDAL.Database.SecurityUtilities.UserPermission.All, BRIVORIO.KBMDAL.Database.SecurityUtilities.UserPermission.ReadUpdateInsertDelete, BRIVORIO.KBMDAL.Database.SecurityUtilities.UserPermission.All, BRIVORIO.KBMDAL.Database.SecurityUtilities.UserPermission.ReadUpdate
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' True only when the document has a part type and the feature type's Id is found in the
    ''' database; an empty Id or a missing row gives False.
    ''' </summary>
    Public Function CanSaveToCYBERIO() As Boolean
        If DocumentPartTypeID.Equals(Guid.Empty) Then
            Return False
        End If
        If FromCYBERIO() Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns False when the part type check fails or nothing is dirty, but throws when permission
    ''' is refused or the database save fails, so callers see False for nothing written and an
    ''' exception for a refused or failed write.
    ''' </summary>
    Public Function SaveFeatureTypeToCYBERIO() As Boolean
        If Not CanSaveToCYBERIO() Then
            Return False
        End If

        If FromCYBERIO() Then
            If Not ValidCYBERIOUpdatePermission() Then
                Throw New Exception(My.Resources.Resources.UpdateError & " - " & My.Resources.Resources.CYBERIOInvalidPermission & "(" & Me.Name & ")")
            End If
        Else
            If Not ValidCYBERIOInsertPermission() Then
                Throw New Exception(My.Resources.Resources.InsertError & " - " & My.Resources.Resources.CYBERIOInvalidPermission & "(" & Me.Name & ")")
            End If
        End If

        ' Permission is checked before Dirty, so a user without rights gets an exception even when
        ' there is nothing to save.
        If Not Dirty Then
            Return False
        End If
        Dim Success As Boolean = False
        Dim DoSave As Boolean = False
        Dim CYBERIOFeatureType As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType = Nothing
        Dim oFeatureTypes As New BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureTypes
        ' A non-empty Id means update: the stored row is loaded fresh and Name, Description,
        ' RecognitionRule and Unit are copied from the cached object onto it, then saved through
        ' the same collection.
        If Not Me.CYBERIOFeatureType.Id.Equals(Guid.Empty) Then
            oFeatureTypes.Fill(Me.CYBERIOFeatureType.Id)
            If oFeatureTypes.Count > 0 Then
                CYBERIOFeatureType = oFeatureTypes(0)
            End If
            ' If no row comes back for the Id, DoSave stays False and the method returns False
            ' without inserting anything.
            If Not CYBERIOFeatureType Is Nothing Then
                CYBERIOFeatureType.BeginEdit()
                CYBERIOFeatureType.Name = Me.CYBERIOFeatureType.Name
                CYBERIOFeatureType.Description = Me.CYBERIOFeatureType.Description
                CYBERIOFeatureType.RecognitionRule = Me.CYBERIOFeatureType.RecognitionRule
                CYBERIOFeatureType.Unit = Me.CYBERIOFeatureType.Unit
                CYBERIOFeatureType.EndEdit()
                DoSave = True
            End If
        Else
            ' An empty Id means insert: the collection is first filled with existing types for
            ' this part type, graphic object type and unit, then the cached object is added to it.
            Dim ptID As Guid = DocumentPartTypeID()
            If Not ptID.Equals(Guid.Empty) Then
                oFeatureTypes.FillByPartType_espFeatureType_Unit(ptID, Me.espFeatureType, Me.CYBERIOFeatureType.Unit)
                ' The new Guid is written onto the cached object itself, so after a successful
                ' save FromCYBERIO finds it and later saves take the update branch.
                Me.CYBERIOFeatureType.Id = System.Guid.NewGuid
                oFeatureTypes.Add(Me.CYBERIOFeatureType)
                DoSave = True
            End If
        End If
        If DoSave Then
            Try
                ' Dirty is cleared only after SaveChanges returns, so a save that throws
                ' leaves the item dirty and it can be saved again.
                oFeatureTypes.SaveChanges()
                Dirty = False
                Success = True
            Catch ex As Exception
                ' Any save failure is rethrown as a plain Exception carrying the save-error text
                ' and the original message, so callers cannot catch the original exception type.
                oFeatureTypes.Dispose()
                Throw New Exception(My.Resources.Resources.DBSaveError & vbNewLine & vbNewLine & ex.Message)
            End Try
            ' The custom property is updated only after SaveChanges returned; it is skipped when
            ' nothing was saved or the save threw.
            UpdateFeatureTypeCustomProperty(Me)
        End If
        oFeatureTypes.Dispose()
        oFeatureTypes = Nothing
        Return Success
    End Function
    ''' <summary>
    ''' Fills a throwaway collection by the feature type's Id and reports whether any row came back;
    ''' an empty Id short-circuits to False with no query, otherwise every call runs a database
    ''' query.
    ''' </summary>
    Public Function FromCYBERIO() As Boolean
        If Me.CYBERIOFeatureType.Id.Equals(Guid.Empty) Then
            Return False
        End If
        Dim retval As Boolean = False
        Dim CYBERIOFeatureType As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType = Nothing
        Dim oFeatureTypes As New BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureTypes
        oFeatureTypes.Fill(Me.CYBERIOFeatureType.Id)
        If oFeatureTypes.Count > 0 Then
            retval = True
        End If
        oFeatureTypes.Dispose()
        Return retval
    End Function
    ''' <summary>
    ''' Loaded once from the graphic object in InitializeProperties and disposed by Dispose.
    ''' </summary>
    Public ReadOnly Property Image() As Image
        Get
            Return m_Image
        End Get
    End Property
    Public ReadOnly Property DBImage() As Image
        Get
            ' Each read queries the database through FromCYBERIO. When the feature type is not
            ' found, the last image set is returned, or Nothing if none was set.
            If FromCYBERIO() Then
                ' On a stored feature type, Dirty selects the edited icon, so unsaved changes show
                ' in the icon.
                If Dirty Then
                    m_DBImage = Commands.AddInApp.TechImages.DataBaseEdit
                Else
                    m_DBImage = Commands.AddInApp.TechImages.Database
                End If
            End If
            Return m_DBImage
        End Get
    End Property

    ''' <summary>
    ''' Order matters: name and graphic object type come first because the default feature type is
    ''' built from m_espFeatureType, and the value items must be loaded before the process query,
    ''' which uses the feature type's Id and GetValueIds.
    ''' </summary>
    Private Sub InitializeProperties()
        m_Name = GetFeatureName(m_EspFeature)
        m_espFeatureType = m_EspFeature.GraphicObjectType

        m_CYBERIOFeatureType = GetFeatureType(EspFeature)
        If m_CYBERIOFeatureType Is Nothing Then
            'If nothing was found, then create a new default FeatureType to be used!
            m_CYBERIOFeatureType = New BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType(System.Guid.Empty, "", CInt(Commands.AddInApp.espApplication.Document.SystemUnit), Me.m_espFeatureType)
        End If

        ' Only the first call loads an image; later refreshes keep it.
        If m_Image Is Nothing Then
            m_Image = GetImage(m_EspFeature)
        End If

        m_ValueItems = GetFeatureTypeValues(EspFeature)

        Dim oProcesses As New BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Processes
        Dim oCYBERIOSettings As New KBMDAL.CYBERIOSettings.ProcessManager
        ' Processes are matched on feature type Id, value Ids and the document's system unit, with
        ' MaxProcesses and ProcessListReturnStyle taken from the process manager settings.
        oProcesses.FillBy_FeatureType_Values_Unit(oCYBERIOSettings.MaxProcesses, oCYBERIOSettings.ProcessListReturnStyle, Me.CYBERIOFeatureType.Id, Me.GetValueIds, CInt(Commands.AddInApp.espApplication.Document.SystemUnit))
        For Each oProcess As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Process In oProcesses
            ' Each process becomes a ProcessItem added to this feature's ProcessItems before its
            ' steps are loaded, and each step item gets that ProcessItem as Parent.
            Dim PI As New ProcessItem(oProcess)
            PI.Parent = Me.ProcessItems
            PI.CYBERIOProcess = oProcess
            Me.ProcessItems.Add(PI)
            Dim oProcessSteps As New BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessSteps
            oProcessSteps.FillByProcessId(PI.CYBERIOProcess.Id)
            ' A failure anywhere in the step loop is swallowed, leaving this ProcessItem with the
            ' steps added before the failure, and loading continues with the next process.
            Try
                For Each oProcessStep As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep In oProcessSteps
                    Dim tech As ValvaFen.Technology = oProcessStep.GetTechnology

                    Dim TechHandler As TechEditor.DefaultTechHandler = Nothing
                    Try
                        ' A tech handler is created only to apply defaults to the step's
                        ' technology, with ProcessManagerEdit set and the current document
                        ' attached; the Finally block disposes it whether SetDefaults succeeded or
                        ' not.
                        TechHandler = New TechEditor.DefaultTechHandler(tech, False)
                        TechHandler.ProcessManagerEdit = True 'So the TechHandler doesn't prompt for default settings save.
                        TechHandler.espDocument = Commands.AddInApp.espApplication.Document
                        TechHandler.SetDefaults(False, False)
                    Catch ex As System.IO.FileNotFoundException
                        ' A missing file is reported in the output window with the
                        ' obsolete-technology text; any other error is ignored, and in both cases
                        ' the step is still added.
                        Commands.AddInApp.espApplication.OutputWindow.Text(ex.Message & vbNewLine & vbNewLine & My.Resources.Resources.CauseObsoleteTechnology)
                    Catch ex As Exception
                        'This may fail if the tech isn't in the database.
                    Finally
                        If Not TechHandler Is Nothing Then
                            TechHandler.Dispose()
                            TechHandler = Nothing
                        End If
                    End Try
                    ' The step item is created first, then the technology, with whatever defaults
                    ' were applied, is stored back on the step and its Feature is set to this
                    ' item's graphic object.
                    Dim PSI As New ProcessStepItem(oProcessStep)
                    oProcessStep.SetTechnology(tech)
                    PSI.Parent = PI
                    PSI.Technology.Feature = Me.EspFeature
                    PI.ProcessStepItems.Add(PSI)
                Next
            Catch ex As Exception
            End Try
            oProcessSteps.Dispose()

        Next
        oProcesses.Dispose()

    End Sub

    ''' <summary>
    ''' Created on first read with this FeatureItem as Parent, which is the link
    ''' ProcessItem.GetParentFeatureItem follows back up.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property ProcessItems() As ProcessItems
        Get
            If m_ProcessItems Is Nothing Then
                m_ProcessItems = New ProcessItems()
                m_ProcessItems.Parent = Me
            End If
            Return m_ProcessItems
        End Get
    End Property
    Friend ReadOnly Property EspFeature() As Esprit.GraphicObject
        Get
            Return m_EspFeature
        End Get
    End Property
    Public ReadOnly Property Name() As String
        Get
            Return m_Name
        End Get
    End Property
    ''' <summary>
    ''' Converts the graphic object's Key with CInt, so a key that cannot be converted to Integer
    ''' throws here.
    ''' </summary>
    Public ReadOnly Property Number() As Integer
        Get
            Return CInt(EspFeature.Key)
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> _
    Friend ReadOnly Property espFeatureType() As Integer
        Get
            Return m_espFeatureType
        End Get
    End Property
    ''' <summary>
    ''' Changes only the cached feature type's name and does not mark the item Dirty;
    ''' SaveFeatureTypeToCYBERIO copies Name onto the stored row when it runs.
    ''' </summary>
    Public Property FeatureTypeName() As String
        Get
            Return Me.CYBERIOFeatureType.Name
        End Get
        Set(ByVal value As String)
            Me.CYBERIOFeatureType.Name = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    Friend Property CYBERIOFeatureType() As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType
        Get
            Return m_CYBERIOFeatureType
        End Get
        Set(ByVal value As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType)
            m_CYBERIOFeatureType = value
        End Set
    End Property
    ''' <summary>
    ''' Never returns Nothing, even after Dispose cleared the field, because an empty list is
    ''' created on demand.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Friend ReadOnly Property ValueItems() As List(Of ValueItem)
        Get
            If m_ValueItems Is Nothing Then
                m_ValueItems = New List(Of ValueItem)
            End If
            Return m_ValueItems
        End Get
    End Property
    ''' <summary>
    ''' Returns a new list of ValueId values in ValueItems order, empty when there are no value
    ''' items; the process queries use it.
    ''' </summary>
    Public Function GetValueIds() As List(Of Guid)
        Dim retval As New List(Of Guid)
        For Each vItem As ValueItem In Me.ValueItems
            retval.Add(vItem.ValueId)
        Next
        Return retval
    End Function

#Region "IDisposable Support"
    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Cleanup runs once and does the same work whatever the disposing flag says; database
        ' objects and technologies are released by dropping references, and the item image is the
        ' only object actually disposed.
        If Not Me.disposedValue Then
            ' Reading ProcessItems creates an empty collection when none exists, so the loop needs
            ' no null check on an item that never loaded processes.
            For Each oProcessItem As ProcessItem In Me.ProcessItems
                For Each oProcessStepItem As ProcessStepItem In oProcessItem.ProcessStepItems
                    If Not oProcessStepItem.Technology Is Nothing Then
                        oProcessStepItem.Technology = Nothing
                    End If
                    If Not oProcessStepItem.CYBERIOProcessStep Is Nothing Then
                        oProcessStepItem.CYBERIOProcessStep = Nothing
                    End If
                Next
                If Not oProcessItem.CYBERIOProcess Is Nothing Then
                    oProcessItem.CYBERIOProcess = Nothing
                End If
            Next

            ' m_DBImage holds icons from Commands.AddInApp.TechImages and is not disposed here.
            If Not m_Image Is Nothing Then
                m_Image.Dispose()
                m_Image = Nothing
            End If
            If Not m_ValueItems Is Nothing Then
                For Each vItem As ValueItem In m_ValueItems
                    vItem = Nothing
                Next
                m_ValueItems = Nothing
            End If
            If Not Me.m_EspFeature Is Nothing Then
                Me.m_EspFeature = Nothing
            End If
            Me.disposedValue = True
        End If
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
''' <summary>
''' Progress payload holding a total count and the current position, both writable after
''' construction.
''' </summary>
Public Class ProcessingEventArgs
    Inherits EventArgs
    Private m_Total As Integer
    Private m_Current As Integer
    Public Sub New(ByVal Total As Integer, ByVal Current As Integer)
        m_Total = Total
        m_Current = Current
    End Sub
    Public Property Total() As Integer
        Get
            Return m_Total
        End Get
        Set(ByVal Value As Integer)
            m_Total = Value
        End Set
    End Property
    Public Property Current() As Integer
        Get
            Return m_Current
        End Get
        Set(ByVal Value As Integer)
            m_Current = Value
        End Set
    End Property
End Class
''' <summary>
''' Serializable holder for clipboard copies of processes; its list is created on first read of
''' cbProcessItems.
''' </summary>
<Serializable()> _
Public Class PMClipboardDataObject
    Private m_cbProcessItems As List(Of cbProcessitem)

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Each ProcessItem is converted here, which writes one .prc file per process; an exception
    ''' from any item makes the whole constructor fail.
    ''' </summary>
    Public Sub New(ByVal ProcItems As List(Of ProcessItem))
        For Each oPI As ProcessItem In ProcItems
            Me.cbProcessItems.Add(New cbProcessitem(oPI))
        Next
    End Sub
    Public Property cbProcessItems() As List(Of cbProcessitem)
        Get
            If m_cbProcessItems Is Nothing Then
                m_cbProcessItems = New List(Of cbProcessitem)
            End If
            Return m_cbProcessItems
        End Get
        Set(ByVal value As List(Of cbProcessitem))
            m_cbProcessItems = value
        End Set
    End Property
End Class
''' <summary>
''' Keeps only strings, namely name, description, recognition rule and the .prc file path, so a
''' copied process can be serialized without its database objects or technologies.
''' </summary>
<Serializable()> _
Public Class cbProcessitem
    Private m_Name As String
    Private m_Description As String
    Private m_Rule As String
    Private m_PRCFile As String

    Public Sub New()

    End Sub
    ''' <summary>
    ''' CYBERIOProcess must be set and every step must have a technology, or this throws. The .prc
    ''' file is written when the item is built, not when it is pasted.
    ''' </summary>
    Public Sub New(ByRef PI As ProcessItem)

        m_Name = PI.Name
        m_Rule = PI.CYBERIOProcess.RecognitionRule
        m_Description = PI.CYBERIOProcess.Description

        Dim techs As New List(Of ValvaFen.Technology)
        For Each oPSI As ProcessStepItem In PI.ProcessStepItems
            techs.Add(oPSI.Technology.Duplicate) 'This will add an identical copy of the Technology.
        Next

        ' PRCFile is assigned only after SaveProcess returns, so a failed write leaves it unset.
        Dim strPRCFile As String = Utilities.GetUniqueCopyFileName("prc")

        Dim oUtil As New ValvaFen.TechnologyUtility
        oUtil.SaveProcess(techs.ToArray, strPRCFile)

        m_PRCFile = strPRCFile
    End Sub

    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)
            m_Name = value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal value As String)
            m_Description = value
        End Set
    End Property
    Public Property Rule() As String
        Get
            Return m_Rule
        End Get
        Set(ByVal value As String)
            m_Rule = value
        End Set
    End Property
    Public Property PRCFile() As String
        Get
            Return m_PRCFile
        End Get
        Set(ByVal value As String)
            m_PRCFile = value
        End Set
    End Property
End Class


Partial Public Class ProcessItem
    Inherits DataObjectBase
    Private m_ProcessStepItems As List(Of ProcessStepItem)
    ''' <summary>
    ''' The database process this item edits; Name and Id read and write straight through to it.
    ''' </summary>
    Private m_CYBERIOProcess As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Process
    Private m_Dirty As Boolean = False
    ''' <summary>
    ''' The given process becomes CYBERIOProcess; the step list starts empty and is filled by the
    ''' caller.
    ''' </summary>
    Public Sub New(ByVal Proc As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Process)
        CYBERIOProcess = Proc
    End Sub
    Public ReadOnly Property ProcessStepItems() As List(Of ProcessStepItem)
        Get
            If m_ProcessStepItems Is Nothing Then
                m_ProcessStepItems = New List(Of ProcessStepItem)
            End If
            Return m_ProcessStepItems
        End Get
    End Property
    Public Property CYBERIOProcess() As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Process
        Get
            Return m_CYBERIOProcess
        End Get
        Set(ByVal value As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Process)
            m_CYBERIOProcess = value
        End Set
    End Property
    ''' <summary>
    ''' An empty Id gives False with no query; otherwise a throwaway collection is filled by the
    ''' process Id and any row means the process is already stored.
    ''' </summary>
    Public Function FromCYBERIO() As Boolean
        Dim retval As Boolean = False
        If Id.Equals(Guid.Empty) Then
            Return False
        End If

        Dim oProcesses As New BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Processes
        oProcesses.Fill(CYBERIOProcess.Id)
        If oProcesses.Count > 0 Then
            retval = True
        End If
        oProcesses.Dispose()
        oProcesses = Nothing
        Return retval
    End Function
    Public Property Dirty() As Boolean
        Get
            Return m_Dirty
        End Get
        Set(ByVal value As Boolean)
            m_Dirty = value
        End Set
    End Property
    ''' <summary>
    ''' Name and Id go straight to CYBERIOProcess, so they throw while it is Nothing.
    ''' </summary>
    Public Property Name() As String
        Get
            Return CYBERIOProcess.Name
        End Get
        Set(ByVal value As String)
            CYBERIOProcess.Name = value
        End Set
    End Property
    Public Property Id() As Guid
        Get
            Return CYBERIOProcess.Id
        End Get
        Set(ByVal value As Guid)
            CYBERIOProcess.Id = value
        End Set
    End Property
    ''' <summary>
    ''' Same rule as FeatureItem's insert check but against the process application, so feature and
    ''' process rights are granted separately.
    ''' </summary>
    Public Function ValidCYBERIOInsertPermission() As Boolean
        Dim strUsername As String = BRIVORIO.KBMDAL.Database.SecurityUtilities.GetUsername()
        Dim uPerm As BRIVORIO.KBMDAL.Database.SecurityUtilities.UserPermission
        uPerm = BRIVORIO.KBMDAL.Database.SecurityUtilities.GetUserPermission(strUsername, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager)
        Select Case uPerm
            Case BRIVORIO.KBMDAL.Database.SecurityUtilities.UserPermission.All, BRIVORIO.KBMDAL.Database.SecurityUtilities.UserPermission.ReadUpdateInsertDelete, BRIVORIO.KBMDAL.Database.SecurityUtilities.UserPermission.All
                Return True
            Case Else
                Return False
        End Select
    End Function
    Public Function ValidCYBERIOUpdatePermission() As Boolean
        Dim strUsername As String = BRIVORIO.KBMDAL.Database.SecurityUtilities.GetUsername()
        Dim uPerm As BRIVORIO.KBMDAL.Database.SecurityUtilities.UserPermission
        uPerm = BRIVORIO.KBMDAL.Database.SecurityUtilities.GetUserPermission(strUsername, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager)
        Select Case uPerm
            Case BRIVORIO.KBMDAL.Database.SecurityUtilities.UserPermission.All, BRIVORIO.KBMDAL.Database.SecurityUtilities.UserPermission.ReadUpdateInsertDelete, BRIVORIO.KBMDAL.Database.SecurityUtilities.UserPermission.All, BRIVORIO.KBMDAL.Database.SecurityUtilities.UserPermission.ReadUpdate
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Parent is cast to ProcessItems and its Parent returned; this throws when Parent is not a
    ''' ProcessItems or is Nothing.
    ''' </summary>
    Friend Function GetParentFeatureItem() As FeatureItem
        Return CType(Parent, ProcessItems).Parent
    End Function
    ''' <summary>
    ''' Unlike FeatureItem's check this needs only a part type, so a process that is not yet stored
    ''' can still be inserted.
    ''' </summary>
    Public Function CanSaveToCYBERIO() As Boolean
        If DocumentPartTypeID.Equals(Guid.Empty) Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Same order as SaveFeatureTypeToCYBERIO: part type, then update or insert permission, then
    ''' Dirty, then the write; FromCYBERIO is queried again below to choose the branch.
    ''' </summary>
    Public Function SaveToCYBERIO() As Boolean

        If Not CanSaveToCYBERIO() Then Return False

        If FromCYBERIO() Then
            'This is an update
            If Not ValidCYBERIOUpdatePermission() Then
                Throw New exception(My.Resources.Resources.UpdateError & " - " & My.Resources.Resources.CYBERIOInvalidPermission & "(" & Me.Name & ")")
            End If
        Else
            If Not ValidCYBERIOInsertPermission() Then
                Throw New exception(My.Resources.Resources.InsertError & " - " & My.Resources.Resources.CYBERIOInvalidPermission & "(" & Me.Name & ")")
            End If
        End If

        If Not Dirty Then
            Return False
        End If
        Dim Success As Boolean = False
        Dim DoSave As Boolean = False
        Dim CYBERIOProcess As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Process = Nothing
        Dim oProcesses As New BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Processes
        ' Update: the stored row is reloaded and Name, Description, RecognitionRule and Unit are
        ' copied from this item's process object; a missing row leaves DoSave False.
        If FromCYBERIO() Then
            'this needs to be updated.
            oProcesses.Fill(Me.CYBERIOProcess.Id)
            If oProcesses.Count > 0 Then
                CYBERIOProcess = oProcesses(0)
            End If
            If Not CYBERIOProcess Is Nothing Then
                With CYBERIOProcess
                    .BeginEdit()

                    .Name = Me.CYBERIOProcess.Name
                    .Description = Me.CYBERIOProcess.Description
                    .RecognitionRule = Me.CYBERIOProcess.RecognitionRule
                    .Unit = Me.CYBERIOProcess.Unit

                    .EndEdit()
                    DoSave = True
                End With
            End If
        Else
            Dim oCYBERIOSettings As New KBMDAL.CYBERIOSettings.ProcessManager
            Dim lst As New List(Of Guid)
            Dim oFI As FeatureItem = Me.GetParentFeatureItem
            ' When the parent feature type is not stored, DoSave stays False and the method
            ' returns False without raising an error.
            If oFI.FromCYBERIO Then
                'oFI must be saved first so that it's I.D.s are available.
                For Each vI As ValueItem In oFI.ValueItems
                    lst.Add(vI.ValueId)
                Next
                ' The collection is filled with up to 500 matching processes for the feature type,
                ' value Ids and this process's unit before the new row is added; the 500 is fixed
                ' here instead of coming from MaxProcesses.
                oProcesses.FillBy_FeatureType_Values_Unit(500, oCYBERIOSettings.ProcessListReturnStyle, oFI.CYBERIOFeatureType.Id, lst, Me.CYBERIOProcess.Unit)
                ' The new Guid goes onto this item's own process object, so after a successful
                ' save FromCYBERIO finds it and later saves update instead of insert; every insert
                ' also sets FeatureCaseExactMatch.
                Me.CYBERIOProcess.Id = System.Guid.NewGuid
                Me.CYBERIOProcess.FeatureCaseExactMatch = True
                oProcesses.Add(Me.CYBERIOProcess)
                DoSave = True
                lst = Nothing
            End If
        End If

        If DoSave Then
            Try
                oProcesses.SaveChanges()
                ' Dirty is cleared only once SaveChanges has returned, so a failed save leaves the
                ' process dirty.
                Dirty = False
                Success = True
            Catch ex As Exception
                oProcesses.Dispose()
                ' The failure is rethrown as a plain Exception holding the save-error text and the
                ' original message.
                Throw New Exception(My.Resources.Resources.DBSaveError & vbNewLine & vbNewLine & ex.Message)
            End Try
        End If
        oProcesses.Dispose()
        oProcesses = Nothing
        Return Success
    End Function
End Class
