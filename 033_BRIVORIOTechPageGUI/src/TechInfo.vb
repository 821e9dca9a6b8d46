' Describes the layout of a technology page and saves it to disk: a tree of Groups, SubGroups,
' GuiItems and Parameters, plus tab and caption widths for each language. CreateTechInfo builds
' this tree from a technology made through ValvaFen.TechnologyUtility. It files each parameter
' under its Group and SubGroup and asks Utilities.GetGUIObject for its control. CreateAllTechInfos
' runs that for every qualifying technology type and writes XML files named by GetFileName.
' OpenTechInfo reads one back, and GetGUIInfo flattens a stored file into group, subgroup and CL
' code entries. Groups and AllowedFeatures are created on first read, so callers never get Nothing
' from them.
Imports System.IO
Imports EspritConstants
Imports ValvaFen
Imports System.Windows.Forms

''' <summary>
''' Save and load here go through XmlSerializer, which writes the public read/write properties. Each
''' private field below therefore persists only through its matching property, and the class needs
''' its implicit parameterless constructor.
''' </summary>
<Serializable()> _
Public Class TechInfo

    ''' <summary>
    ''' Starts at 500 and is kept as set; nothing in this class checks the range.
    ''' </summary>
    Private m_Width As Integer = 500
    Private m_FileName As String
    ''' <summary>
    ''' Holds a group name exactly as given; it is not checked against Groups.
    ''' </summary>
    Private m_ActiveGroup As String
    'tab width
    Private M_TabWidthEnglish As Integer = 500
    ''' <summary>
    ''' Each language has its own field and property, all starting at 500, so each width is written
    ''' as a separate XML element.
    ''' </summary>
    Private M_TabWidthChineseSimplified As Integer = 500
    Private M_TabWidthChineseTraditional As Integer = 500
    Private M_TabWidthCzech As Integer = 500
    Private M_TabWidthFrench As Integer = 500
    Private M_TabWidthGerman As Integer = 500
    Private M_TabWidthItalian As Integer = 500
    Private M_TabWidthJapanese As Integer = 500
    Private M_TabWidthKorean As Integer = 500
    Private M_TabWidthPolish As Integer = 500
    Private M_TabWidthPortuguese As Integer = 500
    Private M_TabWidthRussian As Integer = 500
    Private M_TabWidthSpanish As Integer = 500
    Private M_TabWidthSwedish As Integer = 500
    Private M_TabWidthTurkish As Integer = 500

    'caption width
    Private M_CaptionWidthEnglish As Integer = 160
    ''' <summary>
    ''' Caption widths follow the same per-language pattern as the tab widths, all starting at 160.
    ''' </summary>
    Private M_CaptionWidthChineseSimplified As Integer = 160
    Private M_CaptionWidthChineseTraditional As Integer = 160
    Private M_CaptionWidthCzech As Integer = 160
    Private M_CaptionWidthFrench As Integer = 160
    Private M_CaptionWidthGerman As Integer = 160
    Private M_CaptionWidthItalian As Integer = 160
    Private M_CaptionWidthJapanese As Integer = 160
    Private M_CaptionWidthKorean As Integer = 160
    Private M_CaptionWidthPolish As Integer = 160
    Private M_CaptionWidthPortuguese As Integer = 160
    Private M_CaptionWidthRussian As Integer = 160
    Private M_CaptionWidthSpanish As Integer = 160
    Private M_CaptionWidthSwedish As Integer = 160
    Private M_CaptionWidthTurkish As Integer = 160

    ''' <summary>
    ''' Stays Nothing until AllowedFeatures is first read.
    ''' </summary>
    Private m_AllowedFeatures As List(Of FeatureType)
    ''' <summary>
    ''' Stays Nothing until Groups is first read; Clear and CreateTechInfo go through the property,
    ''' so they never see Nothing.
    ''' </summary>
    Private m_Groups As Groups
    Private m_TechnologyPage As Boolean = True
    ''' <summary>
    ''' Set by CreateTechInfo from the created technology; GetHelpTopicID also reads it.
    ''' </summary>
    Private m_techtype As EspritConstants.espTechnologyType
    Private m_Name As String

    ''' <summary>
    ''' The numbers are kept explicit. The shared members match FeatureType, for example
    ''' espDigitizeFeatureChain and espFeatureChain are both 6, and 1001 to 1005 appear in both.
    ''' </summary>
    Public Enum DigitizeType
        espDigitizeUnknown = 0
        espDigitizePoint = 1
        espDigitizeLine = 2
        espDigitizeCircle = 3
        espDigitizeSegment = 4
        espDigitizeArc = 5
        espDigitizeFeatureChain = 6
        espDigitizeFeaturePtop = 7
        espDigitizeOperation = 8
        espDigitizeCurve = 9
        espDigitizeSolidModel = 10
        espDigitizeFeatureSet = 11
        espDigitizeAnnotation = 12
        espDigitizeDimension = 13
        espDigitizeLeader = 14
        espDigitizeHatch = 15
        espDigitizeWorkCoordinate = 16
        espDigitizeSTL_Model = 17
        espDigitizeComGraphicObject = 18
        espDigitizeSurface = 19
        espDigitizeDraftConicFeature = 1001
        espDigitizeRuledFeature = 1002
        espDigitizeFreeFormFeature = 1003
        espDigitizeChainFeature = 1004
        espDigitizeGroupFeature = 1005
        espDigitizeSolidFace = 2002
        espDigitizeSolidLoop = 2004
        espDigitizeSolidEdge = 2005
        espDigitizeSolidVertex = 2010
        espDigitizeOnlySubItem = 3001
        espDigitizeSubItem = 3002
        espDigitizeAlwaysPropagate = 3004
        espDigitizeAllowHotPoints = 3005
    End Enum

    ''' <summary>
    ''' Uses the same numbers as the matching DigitizeType members, so converting between the two by
    ''' value keeps those members aligned.
    ''' </summary>
    Public Enum FeatureType
        espFeatureNone = 0
        espFeatureChain = 6
        espFeaturePtop = 7
        espFeatureSet = 11
        espDraftConicFeature = 1001
        espRuledFeature = 1002
        espFreeFormFeature = 1003
        espChainFeature = 1004
        espGroupFeature = 1005
    End Enum


    Public Property Width() As Integer
        Get
            Return m_Width
        End Get
        Set(value As Integer)
            m_Width = value
        End Set
    End Property

    Public Property FileName() As String
        Get
            Return m_FileName
        End Get
        Set(value As String)
            m_FileName = value
        End Set
    End Property

    ''' <summary>
    ''' Only the group tree is emptied; widths, AllowedFeatures, TechType and Name keep their
    ''' values. Going through the property creates an empty Groups if none exists yet.
    ''' </summary>
    Public Sub Clear()
        Groups.Clear()
    End Sub

    Public Property ActiveGroup() As String
        Get
            Return Me.m_ActiveGroup
        End Get
        Set(value As String)
            m_ActiveGroup = value
        End Set
    End Property

    ''' <summary>
    ''' A missing file raises FileNotFoundException here. DeSerializeObject catches its own XML and
    ''' stream errors and returns Nothing, so an unreadable file gives Nothing rather than an
    ''' exception.
    ''' </summary>
    Public Shared Function OpenTechInfo(ByVal FileName As String) As TechInfo
        If Not File.Exists(FileName) Then
            Throw New FileNotFoundException
        End If

        Try
            Dim ti As TechInfo
            ' DeSerializeObject returns Object; the assignment converts it to TechInfo, and an
            ' object of another type fails at this point.
            ti = Utilities.DeSerializeObject(FileName, GetType(TechInfo), False)
            Return ti
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Writes XML (BinarySerialization False); SerializeObject first creates the target folder if
    ''' it does not exist.
    ''' </summary>
    Public Shared Sub SaveTechInfo(ByVal TI As TechInfo, ByVal FileName As String)
        Try
            Utilities.SerializeObject(TI, FileName, False)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when the file is missing or cannot be read, and an empty array when the file
    ''' holds no parameters. For example, group "Cut" with an item holding codes 100 and 200, plus
    ''' subgroup "Lead" with code 300, yields ("Cut","",100), ("Cut","",200), ("Cut","Lead",300).
    ''' </summary>
    Public Shared Function GetGUIInfo(Folder As String, TechnologyType As espTechnologyType) As GuiInfo()
        Dim FileName As String = GetFileName(Folder, TechnologyType)

        If Not File.Exists(FileName) Then
            Return Nothing
        End If

        Dim TI As TechInfo = Nothing

        ' Any error from OpenTechInfo is swallowed, so callers see only the Nothing result checked
        ' below.
        Try
            TI = OpenTechInfo(FileName)
        Catch ex As Exception
        End Try

        If TI Is Nothing Then
            Return Nothing
        End If

        Dim GuiInfo As New List(Of GuiInfo)

        ' Within each group, its own items come first and then its subgroups' items, following the
        ' order of the stored collections.
        For Each g As Group In TI.Groups
            For Each i As GuiItem In g.GuiItems
                For Each p As Parameter In i.Parameters
                    ' An empty subgroup name marks a parameter placed directly in the group.
                    GuiInfo.Add(New GuiInfo(g.Name, "", p.CLCode))
                Next
            Next

            For Each sg As SubGroup In g.SubGroups
                For Each i As GuiItem In sg.GuiItems
                    For Each p As Parameter In i.Parameters
                        GuiInfo.Add(New GuiInfo(g.Name, sg.Name, p.CLCode))
                    Next
                Next
            Next
        Next

        Return GuiInfo.ToArray
    End Function

    ''' <summary>
    ''' A failure to create the folder is shown in a message box, but the loop still runs. Each save
    ''' then fails on its own and is reported separately.
    ''' </summary>
    Public Shared Sub CreateAllTechInfos(ByVal Folder As String)
        If Not Directory.Exists(Folder) Then
            Try
                Directory.CreateDirectory(Folder)
            Catch ex As Exception
                MessageBox.Show("Cannot create output folder!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        For Each technologyType As espTechnologyType In [Enum].GetValues(GetType(espTechnologyType))
            ' Only types whose numeric value is above 501 get a file; 501 and below are skipped,
            ' as is espNone.
            If technologyType <> espTechnologyType.espNone AndAlso CInt(technologyType) > 501 Then
                ' An exception from CreateTechInfo is not caught here, so it ends the whole loop;
                ' only save errors are reported type by type.
                Dim TI As TechInfo = CreateTechInfo(technologyType)
                If TI IsNot Nothing Then
                    Try
                        Dim sFilename As String = GetFileName(Folder, technologyType)
                        Utilities.SerializeObject(TI, sFilename, False)
                    Catch ex As Exception
                        MessageBox.Show("Error saving file!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If

        Next
    End Sub


    ''' <summary>
    ''' Example: Folder "Out" and a type named X with value 600 give "Out\X_600.xml". The separator
    ''' is always added, so a Folder ending in "\" gets a doubled separator.
    ''' </summary>
    Public Shared Function GetFileName(Folder As String, Techtype As espTechnologyType) As String
        Return Folder & "\" & Techtype.ToString & "_" & CInt(Techtype).ToString & ".xml"
    End Function

    ''' <summary>
    ''' Returns Nothing for espNone or when the library gives back no technology. Throws a plain
    ''' Exception naming the type when creation fails.
    ''' </summary>
    Public Shared Function CreateTechInfo(ByVal techtype As espTechnologyType) As TechInfo
        If techtype = espTechnologyType.espNone Then
            Return Nothing
        End If

        Dim myTechinfo As New TechInfo

        Dim myTech As ValvaFen.Technology = Nothing

        Dim myTechnologyUtility As ValvaFen.TechnologyUtility = New ValvaFen.TechnologyUtilityClass

        Try
            ' The technology is always created in inch units, whatever the caller's setting.
            myTech = CType(myTechnologyUtility.CreateTechnology(techtype, espUnitType.espINCH), ValvaFen.Technology)
        Catch ex As Exception
            Throw New Exception("Cannot create " & techtype.ToString)
        End Try

        If myTech Is Nothing Then
            Return Nothing
        End If

        ' Name and TechType come from the created technology, not from the techtype argument.
        myTechinfo.Name = myTech.Name
        myTechinfo.TechType = myTech.TechnologyType


        Dim bkPlain As New Text.StringBuilder

        bkPlain.AppendLine(myTech.TechnologyType.ToString & "-" & CInt(myTech.TechnologyType).ToString)
        bkPlain.AppendLine()

        Dim iItemGroup As String = Nothing
        Dim newGroupGroup As Group = Nothing
        Dim newGui As GuiItem = Nothing
        Dim iGuiParent As GuiItems = Nothing
        Dim newParameter As Parameter = Nothing


        Dim iParam As ValvaFen.Parameter
        For Each iParam In myTech
            bkPlain.AppendLine(iParam.Caption & " (" & iParam.ClCode & ")")

            ' Parameters with no group all share one group named "Unknown".
            iItemGroup = iParam.Group
            If iItemGroup = "" Then
                iItemGroup = "Unknown"
            End If

            ' Looks the group up by name. Nothing means this is the first parameter of that group,
            ' so a Group is made once and reused by later parameters with the same name.
            newGroupGroup = myTechinfo.Groups.Item(iItemGroup)
            If newGroupGroup Is Nothing Then
                newGroupGroup = New Group
                newGroupGroup.Name = iItemGroup
                ' Marks the group as generated from the technology rather than added by a user.
                newGroupGroup.IsCustomGroup = False
                myTechinfo.Groups.Add(newGroupGroup)
            End If

            Dim newSuibGroup As SubGroup = Nothing

            ' With no subgroup, the control goes straight into the group's own GuiItems.
            If iParam.SubGroup = "" Then
                iGuiParent = newGroupGroup.GuiItems
            Else
                newSuibGroup = newGroupGroup.SubGroups(iParam.SubGroup)
                Dim iSubgroup As String = iParam.SubGroup
                If iSubgroup = "" Then
                    iSubgroup = "Unknown"
                End If
                ' Subgroups are looked up only inside the current group. The same subgroup name
                ' under two groups therefore gives two separate SubGroup objects.
                If newSuibGroup Is Nothing Then
                    newSuibGroup = New SubGroup
                    newSuibGroup.Name = iSubgroup
                    newGroupGroup.SubGroups.Add(newSuibGroup)
                End If
                iGuiParent = newSuibGroup.GuiItems
            End If


            ' Each parameter gets a control of its own, chosen by GetGUIObject from its CL code or
            ' data type and named after the parameter; one that GetGUIObject gives none (1356) is
            ' left off the page.
            newGui = Utilities.GetGUIObject(iParam)
            If newGui Is Nothing Then Continue For
            newGui.Name = iParam.Name
            iGuiParent.Add(newGui)
            ' The Parameters lookup is keyed by the CL code as a string. A Parameter is added only
            ' when the control has none for that code, so each control holds one entry for its own
            ' parameter.
            newParameter = newGui.Parameters(CStr(iParam.ClCode))
            If newParameter Is Nothing Then
                newParameter = New Parameter
                newParameter.CLCode = iParam.ClCode
                newParameter.Name = iParam.Name
                newGui.Parameters.Add(newParameter)
            End If

        Next

        ' Drops the reference to the library technology before returning.
        myTech = Nothing

        Return myTechinfo

    End Function

#Region "TabWidth Language Dependent"


    ''' <summary>
    ''' Every width property below passes the value straight through, with no checks; these
    ''' properties are the only route by which the widths reach the XML file.
    ''' </summary>
    Public Property TabWidthEnglish() As Integer
        Get
            Return M_TabWidthEnglish
        End Get
        Set
            M_TabWidthEnglish = Value
        End Set
    End Property

    Public Property TabWidthChineseSimplified() As Integer
        Get
            Return M_TabWidthChineseSimplified
        End Get
        Set
            M_TabWidthChineseSimplified = Value
        End Set
    End Property

    Public Property TabWidthChineseTraditional() As Integer
        Get
            Return M_TabWidthChineseTraditional
        End Get
        Set
            M_TabWidthChineseTraditional = Value
        End Set
    End Property

    Public Property TabWidthCzech() As Integer
        Get
            Return M_TabWidthCzech
        End Get
        Set
            M_TabWidthCzech = Value
        End Set
    End Property

    Public Property TabWidthFrench() As Integer
        Get
            Return M_TabWidthFrench
        End Get
        Set
            M_TabWidthFrench = Value
        End Set
    End Property

    Public Property TabWidthGerman() As Integer
        Get
            Return M_TabWidthGerman
        End Get
        Set
            M_TabWidthGerman = Value
        End Set
    End Property

    Public Property TabWidthItalian() As Integer
        Get
            Return M_TabWidthItalian
        End Get
        Set
            M_TabWidthItalian = Value
        End Set
    End Property

    Public Property TabWidthJapanese() As Integer
        Get
            Return M_TabWidthJapanese
        End Get
        Set
            M_TabWidthJapanese = Value
        End Set
    End Property

    Public Property TabWidthKorean() As Integer
        Get
            Return M_TabWidthKorean
        End Get
        Set
            M_TabWidthKorean = Value
        End Set
    End Property

    Public Property TabWidthPolish() As Integer
        Get
            Return M_TabWidthPolish
        End Get
        Set
            M_TabWidthPolish = Value
        End Set
    End Property

    Public Property TabWidthPortuguese() As Integer
        Get
            Return M_TabWidthPortuguese
        End Get
        Set
            M_TabWidthPortuguese = Value
        End Set
    End Property

    Public Property TabWidthRussian() As Integer
        Get
            Return M_TabWidthRussian
        End Get
        Set
            M_TabWidthRussian = Value
        End Set
    End Property

    Public Property TabWidthSpanish() As Integer
        Get
            Return M_TabWidthSpanish
        End Get
        Set
            M_TabWidthSpanish = Value
        End Set
    End Property

    Public Property TabWidthSwedish() As Integer
        Get
            Return M_TabWidthSwedish
        End Get
        Set
            M_TabWidthSwedish = Value
        End Set
    End Property

    Public Property TabWidthTurkish() As Integer
        Get
            Return M_TabWidthTurkish
        End Get
        Set
            M_TabWidthTurkish = Value
        End Set
    End Property

#End Region

#Region "CaptionWidth Language Dependent"


    ''' <summary>
    ''' Caption width properties work like the tab width ones: no checks, and they exist so each
    ''' width is serialized.
    ''' </summary>
    Public Property CaptionWidthEnglish() As Integer
        Get
            Return M_CaptionWidthEnglish
        End Get
        Set
            M_CaptionWidthEnglish = Value
        End Set
    End Property

    Public Property CaptionWidthChineseSimplified() As Integer
        Get
            Return M_CaptionWidthChineseSimplified
        End Get
        Set
            M_CaptionWidthChineseSimplified = Value
        End Set
    End Property

    Public Property CaptionWidthChineseTraditional() As Integer
        Get
            Return M_CaptionWidthChineseTraditional
        End Get
        Set
            M_CaptionWidthChineseTraditional = Value
        End Set
    End Property

    Public Property CaptionWidthCzech() As Integer
        Get
            Return M_CaptionWidthCzech
        End Get
        Set
            M_CaptionWidthCzech = Value
        End Set
    End Property

    Public Property CaptionWidthFrench() As Integer
        Get
            Return M_CaptionWidthFrench
        End Get
        Set
            M_CaptionWidthFrench = Value
        End Set
    End Property

    Public Property CaptionWidthGerman() As Integer
        Get
            Return M_CaptionWidthGerman
        End Get
        Set
            M_CaptionWidthGerman = Value
        End Set
    End Property

    Public Property CaptionWidthItalian() As Integer
        Get
            Return M_CaptionWidthItalian
        End Get
        Set
            M_CaptionWidthItalian = Value
        End Set
    End Property

    Public Property CaptionWidthJapanese() As Integer
        Get
            Return M_CaptionWidthJapanese
        End Get
        Set
            M_CaptionWidthJapanese = Value
        End Set
    End Property

    Public Property CaptionWidthKorean() As Integer
        Get
            Return M_CaptionWidthKorean
        End Get
        Set
            M_CaptionWidthKorean = Value
        End Set
    End Property

    Public Property CaptionWidthPolish() As Integer
        Get
            Return M_CaptionWidthPolish
        End Get
        Set
            M_CaptionWidthPolish = Value
        End Set
    End Property

    Public Property CaptionWidthPortuguese() As Integer
        Get
            Return M_CaptionWidthPortuguese
        End Get
        Set
            M_CaptionWidthPortuguese = Value
        End Set
    End Property

    Public Property CaptionWidthRussian() As Integer
        Get
            Return M_CaptionWidthRussian
        End Get
        Set
            M_CaptionWidthRussian = Value
        End Set
    End Property

    Public Property CaptionWidthSpanish() As Integer
        Get
            Return M_CaptionWidthSpanish
        End Get
        Set
            M_CaptionWidthSpanish = Value
        End Set
    End Property

    Public Property CaptionWidthSwedish() As Integer
        Get
            Return M_CaptionWidthSwedish
        End Get
        Set
            M_CaptionWidthSwedish = Value
        End Set
    End Property

    Public Property CaptionWidthTurkish() As Integer
        Get
            Return M_CaptionWidthTurkish
        End Get
        Set
            M_CaptionWidthTurkish = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Setting Nothing is allowed; the next read then replaces it with a new empty list.
    ''' </summary>
    Public Property AllowedFeatures() As List(Of FeatureType)
        Get
            If m_AllowedFeatures Is Nothing Then
                m_AllowedFeatures = New List(Of FeatureType)
            End If
            Return m_AllowedFeatures
        End Get
        Set(value As List(Of FeatureType))
            m_AllowedFeatures = value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from property grids; XmlSerializer still writes it, so the tree is saved with the
    ''' rest.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Property Groups() As Groups
        Get
            If m_Groups Is Nothing Then
                m_Groups = New Groups
            End If
            Return m_Groups
        End Get
        Set(value As Groups)
            m_Groups = value
        End Set
    End Property

    ''' <summary>
    ''' Starts as True, including for objects made by CreateTechInfo.
    ''' </summary>
    Public Property TechnologyPage As Boolean
        Get
            Return m_TechnologyPage
        End Get
        Set(value As Boolean)
            m_TechnologyPage = value
        End Set
    End Property

    ''' <summary>
    ''' The help topic number is the numeric value of TechType, converted implicitly. An object
    ''' whose TechType was never set returns the field's default value.
    ''' </summary>
    Public Function GetHelpTopicID() As Integer
        Return TechType
    End Function

    ''' <summary>
    ''' Set by CreateTechInfo and restored from XML; it also drives GetHelpTopicID.
    ''' </summary>
    Public Property TechType As EspritConstants.espTechnologyType
        Get
            Return m_techtype
        End Get
        Set(value As EspritConstants.espTechnologyType)
            m_techtype = value
        End Set
    End Property

    ''' <summary>
    ''' Filled from the technology's own name in CreateTechInfo.
    ''' </summary>
    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(value As String)
            m_Name = value
        End Set
    End Property

End Class
