' Reads and writes values kept in the custom property collections of Esprit documents,
' technologies and graphic objects. Most document values are ID and name pairs stored in reserved
' slots chosen by enumeration. GUIDs are saved as text and parsed back through GUIDFromString, so
' a missing or unparsable value reads as Guid.Empty. A second path works by property name:
' GetCustomProperty scans a collection ignoring case, SetDocCustomProperty updates a match or adds
' a string property, and ZFeedRateFactor builds on both. Document accessors return an empty value
' when the document is Nothing and skip writes in that case.
Imports EMCS = EspritConstants
Imports EMS = EspritSolids
Imports EMG = EspritGeometry
Imports EMT = ValvaFen
Imports EMP = EspritProperties

Public Class CustomPropUtilities

' Custom Property in Document
    Friend Const CP_SF_ZFEEDRATEFACTOR As String = "CYBERIO_ZFeedRateFactor"

#Region "Document"
    ''' <summary>
    ''' Stored as GUID text in the Additional2 slot, paired with the name in Additional1. The getter
    ''' yields Guid.Empty when Doc is Nothing, the slot is empty, or the text is not a valid GUID.
    ''' </summary>
    Public Shared Property cyberioTechDefaultId(ByVal Doc As Esprit.Document) As Guid
        Get
            If Doc Is Nothing Then Return Guid.Empty
            Return GetGUIDProperty(Doc.CustomProperties, EMP.espReservedCustomPropertyType.espRCPTAdditional2)
        End Get
        Set(ByVal value As Guid)
            If Doc Is Nothing Then Exit Property
            SetGUIDProperty(Doc.CustomProperties, EMP.espReservedCustomPropertyType.espRCPTAdditional2, value)
        End Set
    End Property

    ''' <summary>
    ''' Each accessor in an ID and name pair writes its own slot independently, so setting one
    ''' leaves the other unchanged.
    ''' </summary>
    Friend Shared Property cyberioTechDefaultName(ByVal Doc As Esprit.Document) As String
        Get
            If Doc Is Nothing Then Return ""
            Return GetStringProperty(Doc.CustomProperties, EMP.espReservedCustomPropertyType.espRCPTAdditional1)
        End Get
        Set(ByVal value As String)
            If Doc Is Nothing Then Exit Property
            SetStringProperty(Doc.CustomProperties, EMP.espReservedCustomPropertyType.espRCPTAdditional1, value)
        End Set
    End Property

    ''' <summary>
    ''' The part ID lives in the Additional slot and its name in the Comments slot.
    ''' </summary>
    Friend Shared Property cyberioPartId(ByVal Doc As Esprit.Document) As Guid
        Get
            If Doc Is Nothing Then Return Guid.Empty
            Return GetGUIDProperty(Doc.CustomProperties, EMP.espReservedCustomPropertyType.espRCPTAdditional)
        End Get
        Set(ByVal value As Guid)
            If Doc Is Nothing Then Exit Property
            SetGUIDProperty(Doc.CustomProperties, EMP.espReservedCustomPropertyType.espRCPTAdditional, value)
        End Set
    End Property

    Friend Shared Property cyberioPartName(ByVal Doc As Esprit.Document) As String
        Get
            If Doc Is Nothing Then Return ""
            Return GetStringProperty(Doc.CustomProperties, EMP.espReservedCustomPropertyType.espRCPTComments)
        End Get
        Set(ByVal value As String)
            If Doc Is Nothing Then Exit Property
            SetStringProperty(Doc.CustomProperties, EMP.espReservedCustomPropertyType.espRCPTComments, value)
        End Set
    End Property

    ''' <summary>
    ''' The material class ID uses the PartNumber slot and its name uses the PartName slot.
    ''' </summary>
    Friend Shared Property cyberioPartMaterialClassId(ByVal Doc As Esprit.Document) As Guid
        Get
            If Doc Is Nothing Then Return Guid.Empty
            Return GetGUIDProperty(Doc.CustomProperties, EMP.espReservedCustomPropertyType.espRCPTPartNumber)
        End Get
        Set(ByVal value As Guid)
            If Doc Is Nothing Then Exit Property
            SetGUIDProperty(Doc.CustomProperties, EMP.espReservedCustomPropertyType.espRCPTPartNumber, value)
        End Set
    End Property

    Friend Shared Property cyberioPartMaterialClassName(ByVal Doc As Esprit.Document) As String
        Get
            If Doc Is Nothing Then Return ""
            Return GetStringProperty(Doc.CustomProperties, EMP.espReservedCustomPropertyType.espRCPTPartName)
        End Get
        Set(ByVal value As String)
            If Doc Is Nothing Then Exit Property
            SetStringProperty(Doc.CustomProperties, EMP.espReservedCustomPropertyType.espRCPTPartName, value)
        End Set
    End Property

    ''' <summary>
    ''' The material condition ID uses the Additional4 slot and its name uses the Additional3 slot.
    ''' </summary>
    Friend Shared Property cyberioPartMaterialConditionId(ByVal Doc As Esprit.Document) As Guid
        Get
            If Doc Is Nothing Then Return Guid.Empty
            Return GetGUIDProperty(Doc.CustomProperties, EMP.espReservedCustomPropertyType.espRCPTAdditional4)
        End Get
        Set(ByVal value As Guid)
            If Doc Is Nothing Then Exit Property
            SetGUIDProperty(Doc.CustomProperties, EMP.espReservedCustomPropertyType.espRCPTAdditional4, value)
        End Set
    End Property

    Friend Shared Property cyberioPartMaterialConditionName(ByVal Doc As Esprit.Document) As String
        Get
            If Doc Is Nothing Then Return ""
            Return GetStringProperty(Doc.CustomProperties, EMP.espReservedCustomPropertyType.espRCPTAdditional3)
        End Get
        Set(ByVal value As String)
            If Doc Is Nothing Then Exit Property
            SetStringProperty(Doc.CustomProperties, EMP.espReservedCustomPropertyType.espRCPTAdditional3, value)
        End Set
    End Property

    ''' <summary>
    ''' The standard ID uses the OriginNumber slot, and its name uses OriginName, the same slot the
    ''' Feature overload of cyberioStandardName uses on graphic objects.
    ''' </summary>
    Public Shared Property cyberioStandardId(ByVal Doc As Esprit.Document) As Guid
        Get
            If Doc Is Nothing Then Return Guid.Empty
            Return GetGUIDProperty(Doc.CustomProperties, EMP.espReservedCustomPropertyType.espRCPTOriginNumber)
        End Get
        Set(ByVal value As Guid)
            If Doc Is Nothing Then Exit Property
            SetGUIDProperty(Doc.CustomProperties, EMP.espReservedCustomPropertyType.espRCPTOriginNumber, value)
        End Set
    End Property

    Friend Shared Property cyberioStandardName(ByVal Doc As Esprit.Document) As String
        Get
            If Doc Is Nothing Then Return ""
            Return GetStringProperty(Doc.CustomProperties, EMP.espReservedCustomPropertyType.espRCPTOriginName)
        End Get
        Set(ByVal value As String)
            If Doc Is Nothing Then Exit Property
            SetStringProperty(Doc.CustomProperties, EMP.espReservedCustomPropertyType.espRCPTOriginName, value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as a named string property, not a reserved slot. The getter returns -1 when the
    ''' property is absent, including when Doc is Nothing, because GetDocCustomProperty then returns
    ''' Nothing. Otherwise CInt converts the stored text, so "5" gives 5.
    ''' </summary>
    Public Shared Property ZFeedRateFactor(ByVal Doc As Esprit.Document) As Integer
        Get
            Dim RateFactor As Integer = -1
            Dim CP As EMP.CustomProperty = GetDocCustomProperty(CP_SF_ZFEEDRATEFACTOR, Doc)
            If CP IsNot Nothing Then
                RateFactor = CInt(CP.Value)
            End If
            Return RateFactor
        End Get
        Set(ByVal value As Integer)
            ' The integer is saved as text, so writing 5 stores "5". SetDocCustomProperty ignores
            ' the call when Doc is Nothing.
            SetDocCustomProperty(CP_SF_ZFEEDRATEFACTOR, value.ToString, Doc)
        End Set
    End Property

    ''' <summary>
    ''' Delegates to RemoveCustomProperty with the document's own collection.
    ''' </summary>
    Private Sub RemoveDocCustomProperty(ByVal Name As String, ByVal Doc As Esprit.Document)
        If Doc Is Nothing Then Exit Sub
        Dim CPs As EMP.CustomProperties = Doc.CustomProperties
        RemoveCustomProperty(Name, CPs, Doc)
    End Sub

    Private Sub RemoveCustomProperty(ByVal Name As String, ByVal cps As EMP.CustomProperties, ByVal Doc As Esprit.Document)
        If Doc Is Nothing Then Exit Sub
        ' Removal is only attempted when a case-insensitive lookup finds the property, so an
        ' absent name does nothing.
        Dim CP As EMP.CustomProperty = GetDocCustomProperty(Name, Doc)
        If CP IsNot Nothing Then
            cps.Remove(Name)
        End If
    End Sub

    ''' <summary>
    ''' Updates the value of the first property whose name matches ignoring case. If none matches,
    ''' it adds one.
    ''' </summary>
    Friend Shared Sub SetDocCustomProperty(ByVal Name As String, ByVal Value As String, ByVal Doc As Esprit.Document)
        If Doc Is Nothing Then Exit Sub
        Dim CPs As EMP.CustomProperties = Doc.CustomProperties
        Dim CP As EMP.CustomProperty = Nothing
        CP = GetDocCustomProperty(Name, Doc)
        If CP IsNot Nothing Then
            CP.Value = Value
        Else
            ' New entries are always created with the string property type, so numeric settings
            ' are kept as their text form.
            CPs.Add(Name, Name, EMCS.espPropertyType.espPropertyString, Value)
        End If
    End Sub
    Friend Shared Function GetDocCustomProperty(ByVal Name As String, ByVal Doc As Esprit.Document) As EMP.CustomProperty
        If Doc Is Nothing Then Return Nothing
        Dim cps As EMP.CustomProperties = Doc.CustomProperties
        Return GetCustomProperty(Name, cps)
    End Function

    ''' <summary>
    ''' Esprit collections are indexed from 1 to Count. The first property whose lower-cased name
    ''' equals the lower-cased argument is returned, so "cyberio_zfeedratefactor" finds
    ''' "CYBERIO_ZFeedRateFactor". An empty collection or no match gives Nothing.
    ''' </summary>
    Friend Shared Function GetCustomProperty(ByVal Name As String, ByVal cps As EMP.CustomProperties) As EMP.CustomProperty
        For i As Integer = 1 To cps.Count
            Dim CP As EMP.CustomProperty = cps(i)
            If LCase(CP.Name).Equals(LCase(Name)) Then
                Return CP
            End If
            CP = Nothing
        Next
        Return Nothing
    End Function
#End Region

#Region "Technology"
    ''' <summary>
    ''' Returns the path in the technology's "CustomDefaultsFile" property only if a file exists
    ''' there at call time. A missing property or a nonexistent path gives an empty string.
    ''' </summary>
    Public Shared Function GetTechCustomFile(ByRef Tech As EMT.Technology) As String
        Dim cps As EMP.CustomProperties = Tech.CustomProperties
        Dim CP As EMP.CustomProperty = Nothing
        CP = GetCustomProperty("CustomDefaultsFile", cps)
        Dim CustomFile As String = ""
        If CP IsNot Nothing Then
            Dim Str As String = CStr(CP.Value)
            If System.IO.File.Exists(Str) = True Then
                CustomFile = Str
            End If
        End If
        Return CustomFile
    End Function
#End Region

#Region "Feature"
    ''' <summary>
    ''' Reads and writes the OriginName slot in the graphic object's own collection, not the
    ''' document's.
    ''' </summary>
    Friend Shared Property cyberioStandardName(ByVal Feature As Esprit.GraphicObject) As String
        Get
            Return GetStringProperty(Feature.CustomProperties, EMP.espReservedCustomPropertyType.espRCPTOriginName)
        End Get
        Set(ByVal value As String)
            SetStringProperty(Feature.CustomProperties, EMP.espReservedCustomPropertyType.espRCPTOriginName, value)
        End Set
    End Property
#End Region

    ''' <summary>
    ''' A missing slot yields the default "", which GUIDFromString turns into Guid.Empty.
    ''' </summary>
    Friend Shared Function GetGUIDProperty(ByVal CP As EMP.CustomProperties, ByVal PropId As EMP.espReservedCustomPropertyType) As Guid
        Dim sGuid As String = CStr(CP.ValueByEnumerationDefault(PropId, ""))
        Return GUIDFromString(sGuid)
    End Function
    ''' <summary>
    ''' Guid.ToString writes the hyphenated 32-digit form, which the Guid constructor in
    ''' GUIDFromString parses back to the same value.
    ''' </summary>
    Friend Shared Sub SetGUIDProperty(ByVal CP As EMP.CustomProperties, ByVal PropId As EMP.espReservedCustomPropertyType, ByVal Value As Guid)
        CP.AssignByEnumeration(PropId, Value.ToString)
    End Sub

    ''' <summary>
    ''' A missing slot returns the default empty string rather than Nothing.
    ''' </summary>
    Friend Shared Function GetStringProperty(ByVal CP As EMP.CustomProperties, ByVal PropId As EMP.espReservedCustomPropertyType) As String
        Return CStr(CP.ValueByEnumerationDefault(PropId, ""))
    End Function
    Friend Shared Sub SetStringProperty(ByVal CP As EMP.CustomProperties, ByVal PropId As EMP.espReservedCustomPropertyType, ByVal Value As String)
        CP.AssignByEnumeration(PropId, Value)
    End Sub

    ''' <summary>
    ''' Does the same as the collection overload but starts from a document and returns Guid.Empty
    ''' when Doc is Nothing.
    ''' </summary>
    Friend Shared Function GetGUIDProperty(ByVal PropId As EMP.espReservedCustomPropertyType, ByVal Doc As Esprit.Document) As Guid
        If Doc Is Nothing Then Return Guid.Empty
        Dim CP As EMP.CustomProperties = Doc.CustomProperties
        Dim sGuid As String = CStr(CP.ValueByEnumerationDefault(PropId, ""))
        Return GUIDFromString(sGuid)
    End Function
    ''' <summary>
    ''' Mirrors SetGUIDProperty on the document's collection and does nothing when Doc is Nothing.
    ''' </summary>
    Friend Shared Sub SetDocumentGUIDProperty(ByVal PropId As EMP.espReservedCustomPropertyType, ByVal Value As Guid, ByVal Doc As Esprit.Document)
        If Doc Is Nothing Then Exit Sub
        Dim CP As EMP.CustomProperties = Doc.CustomProperties
        CP.AssignByEnumeration(PropId, Value.ToString)
    End Sub

    Friend Shared Function GUIDFromString(ByVal sGuid As String) As Guid
        ' In Visual Basic, comparing a string with = treats Nothing and "" as equal, so both
        ' return Guid.Empty here.
        If sGuid = vbNullString Then Return Guid.Empty
        Dim Guid_ As Guid
        ' Malformed text makes the constructor throw, and the exception is turned into Guid.Empty.
        ' Callers therefore cannot tell an absent value from an invalid one.
        Try
            Guid_ = New Guid(sGuid)
        Catch ex As Exception
            Return Guid.Empty
        End Try
        Return Guid_
    End Function

End Class
