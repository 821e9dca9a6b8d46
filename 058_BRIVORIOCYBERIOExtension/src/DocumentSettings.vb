' Stores per-document machining choices as string custom properties on the active ESPRIT document,
' and opens frmDocumentSettings so they can be edited. The choices are part type, default
' technology group, speeds-and-feeds standard, material class, material condition and a Z feed
' rate factor. Each reference choice is kept as an ID/name pair: a setter removes both properties,
' then writes a braced Guid and the name when given a non-empty Id, and a getter rebuilds a KBMDAL
' object from the pair. The Z feed rate factor is also mirrored into the KBMDAL SpeedFeeds
' settings. All access goes through GetCustomProperty, SetCustomProperty and RemoveCustomProperty
' against the collection captured at construction.
Imports EspritProperties
Public Class DocumentSettings
    Implements IDisposable

#Region "Module Level Vars"

    ''' <summary>
    ''' Keys in the document's custom property collection; lookups ignore case, and each ID/name
    ''' pair is written and removed together by its matching setter.
    ''' </summary>
    Private Const CP_PART_TYPE_NAME As String = "CYBERIO_PartName"
    Private Const CP_PART_TYPE_ID As String = "CYBERIO_PartId"
    Private Const CP_DEFAULT_GROUP_NAME As String = "CYBERIO_TechDefaultName"
    Private Const CP_DEFAULT_GROUP_ID As String = "CYBERIO_TechDefaultId"

    Private Const CP_SF_STANDARD_NAME As String = "CYBERIO_StandardName"
    Private Const CP_SF_STANDARD_ID As String = "CYBERIO_StandardId"

    Private Const CP_SF_MATERIAL_CLASS_NAME As String = "CYBERIO_PartMaterialClassName"
    Private Const CP_SF_MATERIAL_CLASS_ID As String = "CYBERIO_PartMaterialClassId"

    Private Const CP_SF_MATERIAL_CONDITION_NAME As String = "CYBERIO_PartMaterialConditionName"
    Private Const CP_SF_MATERIAL_CONDITION_ID As String = "CYBERIO_PartMaterialConditionId"

    Private Const CP_SF_ZFEEDRATEFACTOR As String = "CYBERIO_ZFeedRateFactor"

    ''' <summary>
    ''' Custom property collection of the document that was active when this instance was built;
    ''' Dispose sets it to Nothing, so the instance is not usable afterward.
    ''' </summary>
    Private m_DocCustomProperties As CustomProperties

#End Region 'Module Level Vars

#Region "Constructor "

    ''' <summary>
    ''' Requires a document to be open: the collection is reached through the Esprit.IDualDocument
    ''' interface of AddInApp.espApplication.Document, and a later change of active document is not
    ''' followed.
    ''' </summary>
    Friend Sub New()

        'get doc custom properties.
        Me.m_DocCustomProperties = CType(CType(AddInApp.espApplication.Document, Esprit.IDualDocument).CustomProperties, CustomProperties)
    End Sub

#End Region 'Constructor 

#Region "Public Functions"

    ''' <summary>
    ''' Shows the settings form modally as a child of the given window handle; the form receives
    ''' this instance, so its edits go through the properties below, and it is disposed once
    ''' ShowDialog returns.
    ''' </summary>
    Friend Sub Edit(Hwnd As Integer)

        Dim facilitiesFrm As New frmDocumentSettings(Me)
        IxriRia.WinApi.SetParent(facilitiesFrm.Handle, Hwnd)
        facilitiesFrm.TopLevel = True

        facilitiesFrm.ShowDialog()

        facilitiesFrm.Dispose()
    End Sub

    ''' <summary>
    ''' Same as Edit(Hwnd) but without setting a parent window.
    ''' </summary>
    Friend Sub Edit()
        Dim facilitiesFrm As New frmDocumentSettings(Me)
        facilitiesFrm.ShowDialog()
        facilitiesFrm.Dispose()
    End Sub
#End Region 'Public Functions

#Region "Properties"

    ''' <summary>
    ''' Each call creates its own Standards collection, reads CutDataId from it and disposes it
    ''' before returning the value.
    ''' </summary>
    Friend ReadOnly Property CutDataId() As Guid
        Get
            Dim id As Guid
            Dim standards As New KBMDAL.Collections.SpeedsFeeds.Standards()
            id = standards.CutDataId
            standards.Dispose()
            Return id
        End Get
    End Property

    Friend ReadOnly Property CutDataEnabled As Boolean
        Get
            Return AddInApp.espApplication.OptionIsValid(14)
        End Get
    End Property

    ''' <summary>
    ''' Result lies in 1..1000. The getter prefers the document property, then the stored SpeedFeeds
    ''' setting, and finally 50, which is then also saved to the settings. Example: document holds
    ''' "0" and settings hold 120, so 120 is returned; if settings also held 0, 50 is returned and
    ''' saved.
    ''' </summary>
    Public Property DocumentZFeedRateFactor As Integer
        Get
            Dim prop As CustomProperty
            Dim kf As New KBMDAL.CYBERIOSettings.SpeedFeeds
            ' -1 is outside the range, so a missing document property always leads to the settings
            ' fallback.
            Dim value As Integer = -1

            prop = GetCustomProperty(CP_SF_ZFEEDRATEFACTOR)
            If prop IsNot Nothing Then value = CInt(prop.Value)

            If value < 1 OrElse value > 1000 Then
                value = kf.ZFeedRateFactor
            End If
            If value < 1 OrElse value > 1000 Then
                value = 50
                kf.ZFeedRateFactor = 50
                kf.Save()
            End If
            Return value
        End Get
        Set(ByVal value As Integer)
            ' Out-of-range input is replaced by 50 rather than clamped: both 2000 and 0 become 50.
            ' The result is written to the document and to the SpeedFeeds settings.
            If value < 1 OrElse value > 1000 Then
                value = 50
            End If
            Dim sf As New KBMDAL.CYBERIOSettings.SpeedFeeds
            SetCustomProperty(CP_SF_ZFEEDRATEFACTOR, value.ToString)
            sf.ZFeedRateFactor = value
            sf.Save()
        End Set
    End Property

    ''' <summary>
    ''' Like the other ID getters, this rebuilds the full object through its property getter and
    ''' returns Guid.Empty when that yields Nothing.
    ''' </summary>
    Friend ReadOnly Property DocumentDefaultTechGroupID() As Guid
        Get
            Dim dtg As KBMDAL.Collections.DefaultTechnology.DefaultTechGroup = DocumentDefaultTechGroup
            If dtg IsNot Nothing Then
                Return dtg.Id
            Else
                Return Guid.Empty
            End If
        End Get
    End Property

    ''' <summary>
    ''' Getter: a stored ID of "-1" means none and returns at once; otherwise both the name and a
    ''' non-empty ID must exist, and the ID text is parsed by New Guid, which accepts the braced
    ''' form the setter writes. Setter: passing Nothing or a group whose Id is Guid.Empty only
    ''' clears both properties.
    ''' </summary>
    Friend Property DocumentDefaultTechGroup() As KBMDAL.Collections.DefaultTechnology.DefaultTechGroup
        Get
            Dim dtgId As CustomProperty = GetCustomProperty(CP_DEFAULT_GROUP_ID)
            If dtgId IsNot Nothing Then
                If CStr(dtgId.Value) = "-1" Then
                    dtgId = Nothing
                    Return Nothing
                End If
            End If
            Dim dtgName As CustomProperty = GetCustomProperty(CP_DEFAULT_GROUP_NAME)
            Dim t As KBMDAL.Collections.DefaultTechnology.DefaultTechGroup = Nothing
            If dtgName IsNot Nothing AndAlso dtgId IsNot Nothing AndAlso CStr(dtgId.Value) <> "" Then
                Dim uid As Guid = New Guid(CStr(dtgId.Value))
                t = New KBMDAL.Collections.DefaultTechnology.DefaultTechGroup(uid, CStr(dtgName.Value))
            End If
            Return t
        End Get
        Set(ByVal value As KBMDAL.Collections.DefaultTechnology.DefaultTechGroup)
            ' Removal errors are swallowed so the new pair can still be written.
            Try
                RemoveCustomProperty(CP_DEFAULT_GROUP_ID)
                RemoveCustomProperty(CP_DEFAULT_GROUP_NAME)
            Catch ex As Exception

            End Try

            If value IsNot Nothing Then
                If Not value.Id.Equals(Guid.Empty) Then
                    SetCustomProperty(CP_DEFAULT_GROUP_ID, "{" & value.Id.ToString & "}")
                    SetCustomProperty(CP_DEFAULT_GROUP_NAME, value.Name)
                End If
            End If

        End Set
    End Property

    Friend ReadOnly Property DocumentStandardID() As Guid
        Get
            Dim standard As KBMDAL.Collections.SpeedsFeeds.Standard = DocumentStandard
            If standard IsNot Nothing Then
                Return standard.Id
            Else
                Return Guid.Empty
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same ID/name storage rules as DocumentDefaultTechGroup; the material class and condition
    ''' getters depend on this value being set.
    ''' </summary>
    Friend Property DocumentStandard() As KBMDAL.Collections.SpeedsFeeds.Standard
        Get
            Dim standardId As CustomProperty = GetCustomProperty(CP_SF_STANDARD_ID)
            If standardId IsNot Nothing Then
                If CStr(standardId.Value) = "-1" Then
                    standardId = Nothing
                    Return Nothing
                End If
            End If
            Dim Name As CustomProperty = GetCustomProperty(CP_SF_STANDARD_NAME)
            Dim returnStandard As KBMDAL.Collections.SpeedsFeeds.Standard = Nothing
            If Name IsNot Nothing AndAlso standardId IsNot Nothing AndAlso CStr(standardId.Value) <> "" Then
                Dim uid As Guid = New Guid(CStr(standardId.Value))
                returnStandard = New KBMDAL.Collections.SpeedsFeeds.Standard(uid, CStr(Name.Value))
            End If
            Return returnStandard
        End Get
        Set(ByVal value As KBMDAL.Collections.SpeedsFeeds.Standard)
            Try
                RemoveCustomProperty(CP_SF_STANDARD_ID)
                RemoveCustomProperty(CP_SF_STANDARD_NAME)
            Catch ex As Exception

            End Try

            If value IsNot Nothing Then
                If Not value.Id.Equals(Guid.Empty) Then
                    SetCustomProperty(CP_SF_STANDARD_ID, "{" & value.Id.ToString & "}")
                    SetCustomProperty(CP_SF_STANDARD_NAME, value.Name)
                End If
            End If

        End Set
    End Property

    ''' <summary>
    ''' Returns a Guid only when condition, class and standard all resolve; the combined lookup goes
    ''' to SpeedFeedUtilities.GetPartMaterialGroupId with class, condition and standard IDs in that
    ''' order. Each of the three getters re-reads the document properties, and the first two read
    ''' DocumentStandard again themselves.
    ''' </summary>
    Friend ReadOnly Property DocumentMaterialGroupID() As Guid
        Get
            Dim materialCondition As KBMDAL.Collections.SpeedsFeeds.MaterialCondition = DocumentMaterialCondition
            Dim materialClass As KBMDAL.Collections.SpeedsFeeds.MaterialClass = DocumentMaterialClass
            Dim standard As KBMDAL.Collections.SpeedsFeeds.Standard = DocumentStandard
            If materialCondition IsNot Nothing AndAlso materialClass IsNot Nothing AndAlso standard IsNot Nothing Then
                Dim u As New KBMDAL.Collections.SpeedsFeeds.SpeedFeedUtilities
                Return u.GetPartMaterialGroupId(materialClass.Id, materialCondition.Id, standard.Id)
            Else
                Return Guid.Empty
            End If
        End Get
    End Property

    Friend ReadOnly Property DocumentMaterialConditionID() As Guid
        Get
            Dim materialCondition As KBMDAL.Collections.SpeedsFeeds.MaterialCondition = DocumentMaterialCondition
            If materialCondition IsNot Nothing Then
                Return materialCondition.Id
            Else
                Return Guid.Empty
            End If
        End Get
    End Property

    ''' <summary>
    ''' Besides its own ID/name pair, this getter needs DocumentStandard to resolve to a non-empty
    ''' Id, so with no standard saved it returns Nothing even when the condition properties exist.
    ''' The object is built with Guid.Empty as its third constructor argument.
    ''' </summary>
    Friend Property DocumentMaterialCondition() As KBMDAL.Collections.SpeedsFeeds.MaterialCondition
        Get
            Dim materialConditionId As CustomProperty = GetCustomProperty(CP_SF_MATERIAL_CONDITION_ID)
            If materialConditionId IsNot Nothing Then
                If CStr(materialConditionId.Value) = "-1" Then
                    materialConditionId = Nothing
                    Return Nothing
                End If
            End If
            Dim Name As CustomProperty = GetCustomProperty(CP_SF_MATERIAL_CONDITION_NAME)
            Dim materialCondition As KBMDAL.Collections.SpeedsFeeds.MaterialCondition = Nothing
            ' DocumentStandard is evaluated twice here, each time re-reading the standard's
            ' properties from the document.
            If Name IsNot Nothing AndAlso materialConditionId IsNot Nothing AndAlso CStr(materialConditionId.Value) <> "" AndAlso DocumentStandard IsNot Nothing Then
                If Not DocumentStandard.Id.Equals(Guid.Empty) Then
                    Dim uid As Guid = New Guid(CStr(materialConditionId.Value))
                    materialCondition = New KBMDAL.Collections.SpeedsFeeds.MaterialCondition(uid, CStr(Name.Value), Guid.Empty)
                End If
            End If
            If materialConditionId IsNot Nothing Then materialConditionId = Nothing
            If Name IsNot Nothing Then Name = Nothing
            Return materialCondition
        End Get
        Set(ByVal value As KBMDAL.Collections.SpeedsFeeds.MaterialCondition)
            Try
                RemoveCustomProperty(CP_SF_MATERIAL_CONDITION_ID)
                RemoveCustomProperty(CP_SF_MATERIAL_CONDITION_NAME)
            Catch ex As Exception

            End Try

            If value IsNot Nothing Then
                If Not value.Id.Equals(Guid.Empty) Then
                    SetCustomProperty(CP_SF_MATERIAL_CONDITION_ID, "{" & value.Id.ToString & "}")
                    SetCustomProperty(CP_SF_MATERIAL_CONDITION_NAME, value.Name)
                End If
            End If

        End Set
    End Property

    Friend ReadOnly Property DocumentMaterialClassID() As Guid
        Get
            Dim materialClass As KBMDAL.Collections.SpeedsFeeds.MaterialClass = DocumentMaterialClass
            If materialClass IsNot Nothing Then
                Return materialClass.Id
            Else
                Return Guid.Empty
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same rules as DocumentMaterialCondition: a class is only returned while a standard with a
    ''' non-empty Id is saved, and it is built with SourceType.Esprit and Guid.Empty.
    ''' </summary>
    Friend Property DocumentMaterialClass() As KBMDAL.Collections.SpeedsFeeds.MaterialClass
        Get
            Dim materialClassId As CustomProperty = GetCustomProperty(CP_SF_MATERIAL_CLASS_ID)
            If materialClassId IsNot Nothing Then
                If CStr(materialClassId.Value) = "-1" Then
                    materialClassId = Nothing
                    Return Nothing
                End If
            End If
            Dim Name As CustomProperty = GetCustomProperty(CP_SF_MATERIAL_CLASS_NAME)
            Dim materialClass As KBMDAL.Collections.SpeedsFeeds.MaterialClass = Nothing
            If Name IsNot Nothing AndAlso materialClassId IsNot Nothing AndAlso CStr(materialClassId.Value) <> "" AndAlso DocumentStandard IsNot Nothing Then
                If Not DocumentStandard.Id.Equals(Guid.Empty) Then
                    Dim uid As Guid = New Guid(CStr(materialClassId.Value))
                    materialClass = New KBMDAL.Collections.SpeedsFeeds.MaterialClass(uid, CStr(Name.Value), KBMDAL.Collections.SpeedsFeeds.MaterialClass.SourceType.Esprit, Guid.Empty)
                End If
            End If
            If materialClassId IsNot Nothing Then materialClassId = Nothing
            If Name IsNot Nothing Then Name = Nothing
            Return materialClass
        End Get
        Set(ByVal value As KBMDAL.Collections.SpeedsFeeds.MaterialClass)
            Try
                RemoveCustomProperty(CP_SF_MATERIAL_CLASS_ID)
                RemoveCustomProperty(CP_SF_MATERIAL_CLASS_NAME)
            Catch ex As Exception

            End Try

            If value IsNot Nothing Then
                If Not value.Id.Equals(Guid.Empty) Then
                    SetCustomProperty(CP_SF_MATERIAL_CLASS_ID, "{" & value.Id.ToString & "}")
                    SetCustomProperty(CP_SF_MATERIAL_CLASS_NAME, value.Name)
                End If
            End If

        End Set
    End Property

    Friend ReadOnly Property DocumentPartTypeID() As Guid
        Get
            Dim partType As KBMDAL.Collections.PartsFeaturesProcesses.PartType = DocumentPartType
            If partType IsNot Nothing Then
                Return partType.Id
            Else
                Return Guid.Empty
            End If
        End Get

    End Property

    ''' <summary>
    ''' Unlike the other getters, an empty ID string is treated like "-1" and returns Nothing early,
    ''' so once a non-Nothing ID reaches the later empty-string test, that test always passes.
    ''' </summary>
    Friend Property DocumentPartType() As KBMDAL.Collections.PartsFeaturesProcesses.PartType
        Get
            Dim partTypeId As CustomProperty = GetCustomProperty(CP_PART_TYPE_ID)
            If partTypeId IsNot Nothing Then
                If CStr(partTypeId.Value) = "-1" OrElse CStr(partTypeId.Value) = "" Then
                    partTypeId = Nothing
                    Return Nothing
                End If
            End If
            Dim partTypeName As CustomProperty = Nothing
            partTypeName = GetCustomProperty(CP_PART_TYPE_NAME)
            Dim t As KBMDAL.Collections.PartsFeaturesProcesses.PartType = Nothing
            If partTypeName IsNot Nothing AndAlso partTypeId IsNot Nothing AndAlso CStr(partTypeId.Value) <> "" Then
                Dim uid As Guid = New Guid(CStr(partTypeId.Value))
                t = New KBMDAL.Collections.PartsFeaturesProcesses.PartType(uid, CStr(partTypeName.Value))
            End If
            Return t
        End Get
        Set(Value As KBMDAL.Collections.PartsFeaturesProcesses.PartType)
            Try
                RemoveCustomProperty(CP_PART_TYPE_ID)
                RemoveCustomProperty(CP_PART_TYPE_NAME)
            Catch ex As Exception

            End Try

            If Value IsNot Nothing Then
                If Not Value.Id.Equals(Guid.Empty) Then
                    SetCustomProperty(CP_PART_TYPE_ID, "{" & Value.Id.ToString & "}")
                    SetCustomProperty(CP_PART_TYPE_NAME, Value.Name)
                End If
            End If
        End Set
    End Property


#End Region

#Region "Private Functions"

    ''' <summary>
    ''' Looks the name up case-insensitively first, so removing an absent property does nothing.
    ''' </summary>
    Private Sub RemoveCustomProperty(ByVal Name As String)
        Dim cp As CustomProperty
        cp = Me.GetCustomProperty(Name)
        If Not cp Is Nothing Then
            m_DocCustomProperties.Remove(Name)
        End If
    End Sub
    ''' <summary>
    ''' Updates an existing property in place; otherwise adds a new string-typed property, passing
    ''' Name as both of the first two Add arguments.
    ''' </summary>
    Private Sub SetCustomProperty(ByVal Name As String, ByVal Value As String)
        Dim cp As CustomProperty
        cp = Me.GetCustomProperty(Name)
        If Not cp Is Nothing Then
            cp.Value = Value
        Else
            m_DocCustomProperties.Add(Name, Name, EspritConstants.espPropertyType.espPropertyTypeString, Value)
        End If
    End Sub
    ''' <summary>
    ''' The match ignores case, so "cyberio_partid" finds "CYBERIO_PartId". The collection is 1-based, and
    ''' the first match wins when names differ only in case.
    ''' </summary>
    Friend Function GetCustomProperty(ByVal Name As String) As CustomProperty
        Dim cp As CustomProperty
        Dim i As Integer
        For i = 1 To m_DocCustomProperties.Count
            cp = m_DocCustomProperties(i)
            If LCase(cp.Name).Equals(LCase(Name)) Then
                Return cp
            End If
            cp = Nothing
        Next i
        Return Nothing
    End Function

#End Region 'Private Functions

#Region "IDisposable Support"
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        m_DocCustomProperties = Nothing
        Me.disposedValue = True
    End Sub


#End Region

    ''' <summary>
    ''' Cleans up.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose

        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub


End Class
