' Shared helpers for an add-in that attaches knowledge-base data to ESPRIT features. A document's
' part type id is read from a document custom property and checked against the KBMDAL PartTypes
' table. Without a valid part type, the license check and feature-type lookups stop early. Each
' feature carries a reserved free-form custom property for knowledge-base data; a second reserved
' property inside it holds the feature type id as lowercase GUID text plus list entries captioned
' with type names, and key/value GUIDs sit in properties whose names start with cyberio_key.
' Database lookups fill a KBMDAL collection by id, take its first row and dispose the collection,
' while the remaining helpers map feature types to icons and names, convert COM pictures to .NET
' images and show message boxes titled with the application name.
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Collections
Imports System.IO
Imports BRIVORIO.ProcessManager.IxriRia
Imports System.Collections.Generic
Imports System.Windows.Forms

Partial Friend Class Utilities

    ''' <summary>
    ''' License option number passed to OptionLicensed. CYBERIOOptionValid checks it only after the
    ''' document has a valid part type.
    ''' </summary>
    Public Const CYBERIO_OPTIONBIT As Integer = 13

    ''' <summary>
    ''' Name of the document-level custom property whose value is the part type GUID read by
    ''' DocumentPartTypeID.
    ''' </summary>
    Private Const CP_PART_TYPE_ID As String = "CYBERIO_PartId"

    ''' <summary>
    ''' Reserved free-form slot for each feature's knowledge-base property; GetKnowledgeBaseProperty
    ''' finds or adds it by this enumeration rather than by name.
    ''' </summary>
    Friend Const CYBERIO_Properties As EspritProperties.espReservedCustomPropertyType = EspritProperties.espReservedCustomPropertyType.espCPFreeForm1

    ''' <summary>
    ''' Second reserved slot, looked up inside the knowledge-base property, that holds the feature
    ''' type id and the list of type captions.
    ''' </summary>
    Friend Const CYBERIO_FeatureType As EspritProperties.espReservedCustomPropertyType = EspritProperties.espReservedCustomPropertyType.espCPFreeForm2

    ''' <summary>
    ''' True only when the document names a part type that exists in the database and the license
    ''' option is granted; the database check runs first, so an untagged document never reaches the
    ''' license query.
    ''' </summary>
    Public Shared Function CYBERIOOptionValid() As Boolean
        'option check
        If DocumentPartTypeID.Equals(Guid.Empty) = True Then
            'no part type defined
            Return False
        End If
        Return Commands.AddInApp.espApplication.OptionLicensed(CYBERIO_OPTIONBIT)
    End Function


    ''' <summary>
    ''' Builds a name in the TEMP folder with the given extension, e.g. tmpA1B2.tmp becomes
    ''' tmpA1B2.xml. Path.GetTempFileName creates an empty .tmp file, which is deleted again. Only
    ''' its name is reused here, with the extension swapped.
    ''' </summary>
    Public Shared Function GetUniqueCopyFileName(ByVal Extension As String) As String
        Dim fileName As String
        ' The loop retries until the built name is free, because the name with its swapped
        ' extension may already exist even though the .tmp name was unique.
        Do
            fileName = Path.GetTempFileName
            File.Delete(fileName)
            fileName = Path.GetFileName(fileName)
            fileName = Path.ChangeExtension(fileName, Extension)
            fileName = Environment.GetEnvironmentVariable("TEMP") & "\" & fileName
        Loop While File.Exists(fileName)
        Return fileName
    End Function


    Public Shared Function GetTechXMLFolder() As String
        ' Appends the fixed subfolder techpageGui to the application's technology data path;
        ' nothing here checks that the folder exists.
        Return EspritInfo.GetAppDataPath(EspritInfo.ESPRITDataPaths.TechnologyFolder) & "\techpageGui"
    End Function


    Public Shared Sub NotImplemented()
        ShowInformation("Not Implemented")
    End Sub


    ''' <summary>
    ''' Fills Img and Name through ByRef for a technology type id; if the technology can't be
    ''' created both keep whatever the caller passed, and if only the icon fails, Name is still set.
    ''' </summary>
    Public Shared Sub GetTechMenuInfo(ByVal TechType As Integer, ByRef Img As System.Drawing.Image, ByRef Name As String)
        Dim Tech As ValvaFen.Technology = Nothing
        Dim EspUtility As ValvaFen.TechnologyUtility = New ValvaFen.TechnologyUtilityClass
        Try
            ' Created in inch units only to read its icon and name; a failing create is swallowed
            ' and leaves Tech as Nothing.
            Tech = EspUtility.CreateTechnology(TechType, EspritConstants.espUnitType.espInch)
        Catch ex As Exception
        End Try
        EspUtility = Nothing
        If Tech Is Nothing = False Then
            Try
                Img = Utilities.IcontoImage(Tech.Icon(False, 16))
            Catch ex As Exception

            End Try
            Name = Tech.Name
            Tech = Nothing

        End If
    End Sub

    ''' <summary>
    ''' Chooses a 16-pixel icon by graphic object type: polycurve and chain share the generic
    ''' feature icon, set and group share the group icon, and a type not listed here, or Nothing,
    ''' returns Nothing.
    ''' </summary>
    Public Shared Function GetImage(ByRef GO As Esprit.GraphicObject) As System.Drawing.Image
        Dim EspIMG As New EspritImages.EspImagesClass

        Dim Img As stdole.IPictureDisp = Nothing
        If GO Is Nothing = False Then
            Dim Cat As EspritFeatures.geoFeatureCategory
            Select Case GO.GraphicObjectType

                Case EspritConstants.espGraphicObjectType.espGOFeaturePolyCurve
                    Img = EspIMG.Icon(EspritImages.espIconId.espIMGNewFeature, False, 16)

                Case EspritConstants.espGraphicObjectType.espGOFeatureConicDraft
                    Img = EspIMG.Icon(EspritImages.espIconId.espIMGNewDraftFeature, False, 16)

                Case EspritConstants.espGraphicObjectType.espGOFeatureChain
                    Img = EspIMG.Icon(EspritImages.espIconId.espIMGNewFeature, False, 16)

                Case EspritConstants.espGraphicObjectType.espGOFeaturePTOP
                    Img = EspIMG.Icon(EspritImages.espIconId.espIMGNewPtopFeature, False, 16)

                Case EspritConstants.espGraphicObjectType.espGOFeatureSet, EspritConstants.espGraphicObjectType.espGOFeatureGroup
                    Img = EspIMG.Icon(EspritImages.espIconId.espIMGNewGroup, False, 16)

                Case EspritConstants.espGraphicObjectType.espGOFreeFormFeature
                    Img = EspIMG.Icon(EspritImages.espIconId.espIMGNewFreeForm, False, 16)

                Case EspritConstants.espGraphicObjectType.espGORuledFeature
                    ' Ruled features split by category: the drilling category gets the hole icon,
                    ' every other category the milling cutter icon.
                    Cat = GetFeatureCategory(GO)
                    Select Case Cat
                        Case EspritFeatures.geoFeatureCategory.geoDrillingCategory
                            Img = EspIMG.Icon(EspritImages.espIconId.espIMGNewHoleFeature, False, 16)
                        Case Else
                            Img = EspIMG.Icon(EspritImages.espIconId.espIMGNewMillingCutter, False, 16)

                    End Select
            End Select
        End If
        If Img Is Nothing = False Then
            Return IcontoImage(Img)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Builds one ValueItem per cyberio_key property whose text parses as a non-empty GUID; names
    ''' come from the database, so an id without a value row still appears with only ValueId set,
    ''' and one whose key row is missing lacks KeyId and KeyName.
    ''' </summary>
    Public Shared Function GetFeatureTypeValues(ByRef Feature As Esprit.GraphicObject) As List(Of ValueItem)
        Dim ValueList As New List(Of ValueItem)
        Dim EspCPK As EspritProperties.CustomProperties
        Dim I As Integer
        Dim CP As EspritProperties.CustomProperty
        Dim VID As Guid
        Dim VI As ValueItem
        Dim V As KBMDAL.Collections.PartsFeaturesProcesses.Value
        Dim K As KBMDAL.Collections.PartsFeaturesProcesses.Key

        EspCPK = GetKnowledgeBaseProperty(Feature)

        ' Custom property collections are indexed from 1; an item that throws on access is
        ' skipped.
        For I = 1 To EspCPK.Count
            CP = Nothing
            Try
                CP = EspCPK.Item(I)
            Catch ex As Exception
            End Try
            If CP Is Nothing = False Then
                ' Matches names that start with cyberio_key in any case, e.g. CYBERIO_Key1. Names shorter
                ' than eleven characters never match.
                If LCase(Left(CP.Name, 11)) = "cyberio_key" Then
                    VID = Guid.Empty
                    Try
                        ' Text that is not a GUID leaves VID empty, which drops the property at
                        ' the next check.
                        VID = New Guid(CStr(CP.Value))
                    Catch ex As Exception
                    End Try
                    If VID.Equals(Guid.Empty) = False Then
                        VI = New ValueItem
                        VI.ValueId = VID
                        V = GetCYBERIOValue(VI.ValueId)
                        If V Is Nothing = False Then
                            VI.ValueName = V.Name
                            K = GetCYBERIOKey(V.KeyId)
                            If K Is Nothing = False Then
                                VI.KeyId = V.KeyId
                                VI.KeyName = K.Name
                            End If
                        End If
                        ValueList.Add(VI)
                    End If
                End If
            End If
        Next I

        Return ValueList

    End Function

    ''' <summary>
    ''' Returns the first Key row filled for the id, or Nothing for no match; an empty id skips the
    ''' query entirely, and the collection is disposed before returning.
    ''' </summary>
    Public Shared Function GetCYBERIOKey(ByVal KeyId As Guid) As PartsFeaturesProcesses.Key
        Dim retval As PartsFeaturesProcesses.Key = Nothing
        If KeyId.Equals(Guid.Empty) = False Then
            Dim tkey As PartsFeaturesProcesses.Key = Nothing
            Dim ckeys As New PartsFeaturesProcesses.Keys
            ckeys.Fill(KeyId)
            If ckeys.Count > 0 Then
                tkey = ckeys.Item(0)
            End If
            If tkey Is Nothing = False Then
                retval = tkey
                tkey = Nothing
            End If
            ckeys.Dispose()
            ckeys = Nothing
        End If
        Return retval
    End Function

    ''' <summary>
    ''' Same lookup as GetCYBERIOKey, for values.
    ''' </summary>
    Public Shared Function GetCYBERIOValue(ByVal ValueId As Guid) As PartsFeaturesProcesses.Value
        Dim retval As PartsFeaturesProcesses.Value = Nothing
        If ValueId.Equals(Guid.Empty) = False Then
            Dim tvalue As PartsFeaturesProcesses.Value = Nothing
            Dim cvalues As New PartsFeaturesProcesses.Values
            cvalues.Fill(ValueId)
            If cvalues.Count > 0 Then
                tvalue = cvalues.Item(0)
            End If
            If tvalue Is Nothing = False Then
                retval = tvalue
                tvalue = Nothing
            End If
            cvalues.Dispose()
            cvalues = Nothing
        End If
        Return retval
    End Function


    ''' <summary>
    ''' Finds the feature-type property inside the feature's knowledge-base property, adding it with
    ''' the localized FeatureType caption when absent, so callers get a property object on both
    ''' paths.
    ''' </summary>
    Public Shared Function GetFeatureTypeProperty(ByRef Feature As Esprit.GraphicObject) As EspritProperties.CustomProperty
        Dim EspCPRK As EspritProperties.CustomProperties = GetKnowledgeBaseProperty(Feature)
        Dim retval As EspritProperties.CustomProperty
        retval = Nothing
        Try
            retval = EspCPRK.ItemByEnumeration(Utilities.CYBERIO_FeatureType)
        Catch ex As Exception

        End Try

        If retval Is Nothing = True Then
            retval = EspCPRK.AddByEnumeration(Utilities.CYBERIO_FeatureType)
            retval.Caption = My.Resources.FeatureType
        End If

        EspCPRK = Nothing

        Return retval
    End Function


    ''' <summary>
    ''' Linear search of a 1-based custom property list for the entry whose Value equals Val
    ''' exactly, case included; a null list or value returns Nothing.
    ''' </summary>
    Private Shared Function GetListItem(ByVal List As EspritProperties.CustomPropertyList, ByVal Val As String) As EspritProperties.CustomPropertyListItem
        If Val Is Nothing Then
            Return Nothing
        End If
        If List Is Nothing = True Then
            Return Nothing
        End If
        Dim I As Integer
        Dim LI As EspritProperties.CustomPropertyListItem

        For I = 1 To List.Count
            LI = List.Item(I)
            If Val.Equals(List.Item(I).Value) = True Then
                Return LI
            End If
        Next I

        Return Nothing

    End Function


    ''' <summary>
    ''' If the property's current value already has a list entry, only that entry's caption is
    ''' renamed to the feature type name. Otherwise a new entry is added with the type id as its
    ''' value, and the property is set to the new entry.
    ''' </summary>
    Public Shared Sub UpdateFeatureTypeCustomProperty(ByRef FI As FeatureItem)

        ' Getting the property also creates it on first use, so the later steps work on a feature
        ' that had no type yet.
        Dim CP As EspritProperties.CustomProperty = Utilities.GetFeatureTypeProperty(FI.EspFeature)
        Dim LI As EspritProperties.CustomPropertyListItem
        Dim CL As EspritProperties.CustomPropertyList
        Dim ForeColor As Color

        LI = Nothing

        CL = CP.List
        ' Matches on the property's current value, the selected type id; entries added below store
        ' their value as lowercase GUID text, so the comparison is against that form.
        LI = Utilities.GetListItem(CP.List, CP.Value)

        If LI Is Nothing = False Then
            LI.Caption = FI.CYBERIOFeatureType.Name
            Exit Sub
        End If


        'Not selected yet -> no prob. to create a new background color
        ForeColor = Color.Black
        LI = New EspritProperties.CustomPropertyListItemClass

        With LI
            .BackColor = System.Drawing.ColorTranslator.ToWin32(System.Drawing.Color.White)
            .ForeColor = System.Drawing.ColorTranslator.ToWin32(ForeColor)
            .Caption = FI.CYBERIOFeatureType.Name
            ' Lowercase GUID text is what GetFeatureTypeId later parses back into a Guid and what
            ' GetListItem compares against.
            .Value = LCase(FI.CYBERIOFeatureType.Id.ToString)
        End With
        CL.Add(LI)
        CP.List = CL
        ' Selects the new entry.
        CP.Value = LI.Value
    End Sub

    ''' <summary>
    ''' Returns the database FeatureType for the id stored on the feature, or Nothing when the
    ''' document has no valid part type, the feature has no parseable id, or no row matches; each
    ''' call re-runs DocumentPartTypeID and its database query.
    ''' </summary>
    Public Shared Function GetFeatureType(ByRef Feature As Esprit.GraphicObject) As PartsFeaturesProcesses.FeatureType
        If DocumentPartTypeID.Equals(Guid.Empty) = True Then
            Return Nothing
        End If
        Dim FTypeId As Guid
        FTypeId = GetFeatureTypeId(Feature)
        If FTypeId.Equals(Guid.Empty) Then
            'empty
            Return Nothing
        End If
        Dim retval As PartsFeaturesProcesses.FeatureType = Nothing
        If FTypeId.Equals(Guid.Empty) = False Then
            'return feature type assigned to Feature
            Dim tft As PartsFeaturesProcesses.FeatureType
            Dim ctft As PartsFeaturesProcesses.FeatureTypes
            tft = Nothing
            ctft = New PartsFeaturesProcesses.FeatureTypes
            ctft.Fill(FTypeId)
            If ctft.Count > 0 Then
                tft = ctft.Item(0)
            End If
            If tft Is Nothing = False Then
                retval = tft
            End If
            ctft.Dispose()
            ctft = Nothing
        End If
        Return retval

    End Function

    ''' <summary>
    ''' Parses the feature-type property's text as a GUID; a missing property, blank text or text
    ''' that isn't a GUID all give Guid.Empty, and unlike GetFeatureTypeProperty it never adds the
    ''' feature-type property itself.
    ''' </summary>
    Public Shared Function GetFeatureTypeId(ByRef Feature As Esprit.GraphicObject) As Guid
        Dim CP As EspritProperties.CustomProperty = Nothing
        Dim EspCPRK As EspritProperties.CustomProperties
        Dim retval As Guid = Guid.Empty

        EspCPRK = Utilities.GetKnowledgeBaseProperty(Feature)
        Try
            CP = EspCPRK.ItemByEnumeration(Utilities.CYBERIO_FeatureType)

        Catch ex As Exception
        End Try
        EspCPRK = Nothing
        If CP Is Nothing = False Then
            If CStr(CP.Value) <> "" OrElse CStr(CP.Value) <> String.Empty Then
                Try
                    retval = New Guid(CStr(CP.Value))
                Catch ex As Exception
                    retval = Guid.Empty
                End Try
                CP = Nothing
            End If
        End If
        Return retval

    End Function


    ''' <summary>
    ''' Returns the reserved knowledge-base property of the feature, made when the feature has
    ''' none.
    ''' </summary>
    Public Shared Function GetKnowledgeBaseProperty(ByRef Feature As Esprit.GraphicObject) As EspritProperties.CustomProperty
        ' Feature must not be Nothing, since its CustomProperties is read without a check.
        Dim EspCP As EspritProperties.CustomProperties = Feature.CustomProperties
        Dim retval As EspritProperties.CustomProperty
        retval = Nothing
        Try
            retval = EspCP.ItemByEnumeration(Utilities.CYBERIO_Properties)

        Catch ex As Exception

        End Try
        ' A feature that never had one gets it, as the knowledge-base extension (058) does.
        If retval Is Nothing Then
            retval = EspCP.AddByEnumeration(Utilities.CYBERIO_Properties)
            retval.Caption = My.Resources.KnowledgeBase
        End If

        Return retval
    End Function


    ''' <summary>
    ''' Digitize filter for the eight feature kinds plus solids, so both features and solid bodies
    ''' can be picked.
    ''' </summary>
    Public Shared Function GetDigitizemask() As EspritConstants.espDigitizeType()
        Dim retval As EspritConstants.espDigitizeType() = {EspritConstants.espDigitizeType.espDigFeatureChain, _
                                                           EspritConstants.espDigitizeType.espDigFeaturePolyCurve, _
                                                           EspritConstants.espDigitizeType.espDigFeatureConicDraft, _
                                                           EspritConstants.espDigitizeType.espDigFeaturePTOP, _
                                                           EspritConstants.espDigitizeType.espDigFeatureSet, _
                                                           EspritConstants.espDigitizeType.espDigFreeFormFeature, _
                                                           EspritConstants.espDigitizeType.espDigGroupFeature, _
                                                           EspritConstants.espDigitizeType.espDigRuledFeature, _
                                                           EspritConstants.espDigitizeType.espDigSolid}

        Return retval
    End Function

    ''' <summary>
    ''' Accepts only the eight feature graphic types that GetDigitizemask also lists; solids, other
    ''' graphic types and objects that are not a GraphicObject return False.
    ''' </summary>
    Public Shared Function IsValidFeature(ByVal obj As Object) As Boolean
        Dim g As Esprit.GraphicObject = TryCast(obj, Esprit.GraphicObject)

        If g Is Nothing = False Then
            Select Case g.GraphicObjectType
                Case EspritConstants.espGraphicObjectType.espGOFeaturePolyCurve, _
                     EspritConstants.espGraphicObjectType.espGOFeatureConicDraft, _
                     EspritConstants.espGraphicObjectType.espGOFeatureChain, EspritConstants.espGraphicObjectType.espGOFeaturePTOP, _
                     EspritConstants.espGraphicObjectType.espGOFeatureSet, EspritConstants.espGraphicObjectType.espGOFreeFormFeature, _
                     EspritConstants.espGraphicObjectType.espGOFeatureGroup, _
                     EspritConstants.espGraphicObjectType.espGORuledFeature

                    Return True

                Case Else
                    Return False
            End Select
        Else
            Return False
        End If

    End Function


    ''' <summary>
    ''' Polycurve and group features always get their resource name; the other listed types use
    ''' their own Name and fall back to a resource name when it is blank, and unknown types or
    ''' non-graphic objects give an empty string.
    ''' </summary>
    Public Shared Function GetFeatureName(ByVal obj As Object) As String
        Dim g As Esprit.GraphicObject = TryCast(obj, Esprit.GraphicObject)
        Dim retval As String = ""
        If g Is Nothing = False Then
            Select Case g.GraphicObjectType

                Case EspritConstants.espGraphicObjectType.espGOFeaturePolyCurve
                    retval = My.Resources.ChainFeature

                Case EspritConstants.espGraphicObjectType.espGOFeatureConicDraft
                    ' Implicit narrowing cast from GraphicObject to the concrete feature class,
                    ' relied on only after the case has matched its graphic type.
                    Dim t As Esprit.DraftConicFeature = g
                    retval = t.Name
                    If retval = "" Then
                        retval = My.Resources.DraftConicFeature
                    End If

                Case EspritConstants.espGraphicObjectType.espGOFeatureChain
                    Dim t As Esprit.FeatureChain = g
                    retval = t.Name
                    If retval = "" Then
                        retval = My.Resources.FeatureChain
                    End If

                Case EspritConstants.espGraphicObjectType.espGOFeaturePTOP
                    Dim t As Esprit.FeaturePtop = g
                    retval = t.Name
                    If retval = "" Then
                        retval = My.Resources.FeaturePTOP
                    End If

                Case EspritConstants.espGraphicObjectType.espGOFeatureSet
                    Dim t As Esprit.FeatureSet = g
                    retval = t.Name
                    If retval = "" Then
                        retval = My.Resources.FeatureSet
                    End If

                Case EspritConstants.espGraphicObjectType.espGOFreeFormFeature
                    Dim t As Esprit.FreeFormFeature = g
                    retval = t.Name
                    If retval = "" Then
                        retval = My.Resources.FreeFormFeature
                    End If

                Case EspritConstants.espGraphicObjectType.espGOFeatureGroup
                    retval = My.Resources.GroupFeature

                Case EspritConstants.espGraphicObjectType.espGORuledFeature
                    Dim t As Esprit.RuledFeature = g
                    retval = t.Name
                    If retval = "" Then
                        retval = My.Resources.RuledFeature
                    End If
            End Select
        End If
        Return retval
    End Function


#Region "KMB DataBase"

    ''' <summary>
    ''' Returns the GUID from the document's part type property only if the PartTypes table has a
    ''' row for it; a missing document or property, text that isn't a GUID, no row, or any database
    ''' error all give Guid.Empty.
    ''' </summary>
    Friend Shared Function DocumentPartTypeID() As Guid
        Dim partid As String = ""
        Try
            Dim l As EspritProperties.CustomProperties = Commands.AddInApp.espApplication.Document.CustomProperties
            Try
                partid = CStr(l.Item(CP_PART_TYPE_ID).Value)
            Catch ex As Exception
                partid = ""
            End Try

        Catch ex As Exception

        End Try


        ' Empty text means the document was never tagged with a part type, so no database query is
        ' made.
        If partid <> "" Then
            Try
                Dim gid As Guid
                gid = New Guid(partid)
                Dim ct As New PartsFeaturesProcesses.PartTypes
                Try
                    ct.Fill(gid)
                    If ct.Count > 0 Then
                        Return gid
                    Else
                        Return Guid.Empty
                    End If
                Finally
                    ' Runs on both return paths, so the collection is disposed whether or not a
                    ' row was found.
                    ct.Dispose()
                End Try
            Catch ex As Exception
                Return Guid.Empty

            End Try
        Else
            'Empty guid-> no PartId 
            Return Guid.Empty
        End If
    End Function

#End Region

    ''' <summary>
    ''' Each message box helper uses the AppName resource as its caption and differs only in buttons
    ''' and icon.
    ''' </summary>
    Friend Shared Sub ShowError(ByVal Message As String)
        MessageBox.Show(Message, My.Resources.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Friend Shared Function ShowYesNoQuestion(ByVal Message As String) As DialogResult
        Return MessageBox.Show(Message, My.Resources.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function

    Friend Shared Function ShowYesNoCancelQuestion(ByVal Message As String) As DialogResult
        Return MessageBox.Show(Message, My.Resources.AppName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
    End Function


    Friend Shared Sub ShowInformation(ByVal Message As String)
        MessageBox.Show(Message, My.Resources.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Friend Shared Sub ShowWarning(ByVal Message As String)
        MessageBox.Show(Message, My.Resources.AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub


    ''' <summary>
    ''' Returns the Key of each Solid in the document's current group; an unreadable group gives an
    ''' empty list.
    ''' </summary>
    Friend Shared Function GetSolidIdsFromGroup() As List(Of Integer)
        Dim G As Esprit.Group = Nothing
        Try
            G = Commands.AddInApp.espApplication.Document.Group
        Catch ex As Exception

        End Try
        Dim SolidList As New List(Of Integer)
        If G Is Nothing = False Then
            Dim I As Integer
            Dim GO As Object
            Dim S As Esprit.Solid
            Dim ID As Integer

            ' Group items are 1-based; items that aren't solids cast to Nothing and are skipped.
            For I = 1 To G.Count
                GO = G.Item(I)
                S = TryCast(GO, Esprit.Solid)
                If S Is Nothing = False Then
                    ID = S.Key
                    SolidList.Add(ID)
                End If
            Next
        End If

        Return SolidList

    End Function


    ''' <summary>
    ''' Wraps the picture's bitmap handle in a Bitmap; a null picture or bad handle returns Nothing.
    ''' </summary>
    Friend Shared Function BMPtoImage(ByVal Ipic As stdole.IPictureDisp) As System.Drawing.Image
        Dim i As System.Drawing.Image
        Try
            Dim p1 As New System.IntPtr(Ipic.Handle)
            Dim bm_2 As System.Drawing.Bitmap = System.Drawing.Image.FromHbitmap(p1)
            i = bm_2
        Catch ex As Exception
            Return Nothing
        End Try
        Return i
    End Function


    ''' <summary>
    ''' Turns the picture's handle into an Icon and then a Bitmap through ToBitmap; any failure,
    ''' including a null picture, returns Nothing.
    ''' </summary>
    Friend Shared Function IcontoImage(ByRef Ipic As stdole.IPictureDisp) As System.Drawing.Image
        Dim i As System.Drawing.Icon
        Try
            Dim p1 As New System.IntPtr(Ipic.Handle)
            i = System.Drawing.Icon.FromHandle(p1)
            Return i.ToBitmap
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Zero returns at once without reading the document; otherwise an inch document divides by
    ''' 25.4, so 50.8 becomes 2, and any other unit returns N unchanged.
    ''' </summary>
    Friend Shared Function CoverttoSysUnit(ByVal N As Double) As Double
        If N = 0 Then Return N
        If Commands.AddInApp.espApplication.Document.SystemUnit = EspritConstants.espUnitType.espInch Then
            Return N / 25.4
        Else
            Return N
        End If

    End Function

    ''' <summary>
    ''' Copies Img into a temporary Bitmap and makes an Icon from its icon handle; the Bitmap is
    ''' disposed when the Using block ends, and a failure returns Nothing.
    ''' </summary>
    Friend Shared Function ImageToIcon(ByRef Img As System.Drawing.Image) As System.Drawing.Icon
        Try
            Using bm As New System.Drawing.Bitmap(Img)
                Dim p1 As System.Drawing.Icon
                p1 = System.Drawing.Icon.FromHandle(bm.GetHicon)
                Return p1
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


End Class

''' <summary>
''' Flag values combine with Or; All is 7, which is OnRow, AboveRow and BelowRow together (1 + 2 +
''' 4).
''' </summary>
<Flags()> _
Friend Enum DropLinePosition As Integer
    None = 0
    OnRow = 1
    AboveRow = 2
    BelowRow = 4
    All = 7
End Enum

''' <summary>
''' A plain choice rather than flags: drop before or after a row, or onto the row itself.
''' </summary>
Friend Enum DropStyle As Integer
    BeforeAfterRow = 0
    OnRow = 1
End Enum
