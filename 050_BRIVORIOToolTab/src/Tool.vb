' Wraps one Esprit tool technology, or an empty turret/station slot, as a bindable row that caches
' its commonly shown values and keeps them in step with the technology's Cl-Codes. The
' constructors and RefreshProperties read a technology into the cached fields, clamp turret and
' station to what the current machine setup offers, and derive display names and a database-link
' image. The property setters write back to the matching Cl-Code. Outside construction, the value
' setters notify the parent Tools collection through TechModified. Edit, RefreshFromDataBase and
' DeleteFromDatabase move data between the technology, the Esprit edit dialog and the tool
' database.
Imports System.Drawing
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.ToolTab.Commands
Imports System.Runtime.InteropServices
Imports ValvaFen

''' <summary>
''' "Bindable" Object to update Itself when Esprit tool is changed.
''' </summary>
''' <remarks></remarks>
Public Class Tool : Inherits BindableObjectBase

    ''' <summary>
    ''' Set while a constructor runs so that setters and RefreshProperties skip TechModified and the
    ''' parent turret/station refresh, and the parent hears nothing about a half-built tool.
    ''' </summary>
    Dim m_InInitialize As Boolean = False

    ''' <summary>
    ''' Constructor For unassigned Tool
    ''' </summary>
    ''' <param name="TurretId"></param>
    ''' <param name="StationId"></param>
    ''' <param name="Parent"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal TurretId As Integer, ByVal StationId As Integer, ByVal Parent As BindableObjectCollectionBase)
        ' Turret is assigned before station because the StationId setter looks up the station name
        ' through TurretId. With no technology, the setters only update the cached ids and names.
        m_InInitialize = True
        Me.Parent = Parent
        m_Technology = Nothing
        Me.TurretId = TurretId
        Me.StationId = StationId
        m_Diameter = 0.0
        m_ToolNumber = 0
        ' An empty slot has no database link, so it gets no status image.
        m_DatabaseImage = Nothing
        m_InInitialize = False
    End Sub

    ''' <summary>
    ''' Constructor knowing the Technology
    ''' </summary>
    ''' <param name="ToolTech"></param>
    ''' <param name="Parent"></param>
    ''' <remarks></remarks>
    Public Sub New(ByRef ToolTech As ValvaFen.Technology, ByVal Parent As BindableObjectCollectionBase)
        m_InInitialize = True
        Me.Parent = Parent
        m_Technology = ToolTech
        ' The held technology is passed as its own source, so the copy loop changes nothing. The
        ' call's effect is to fill the cached fields and clamp turret and station.
        RefreshProperties(m_Technology)
        m_InInitialize = False
    End Sub

    ''' <summary>
    ''' Refresh toolData
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefreshProperties(ByRef ToolTech As ValvaFen.Technology)

        'Refresh ValvaFen
        For Each p As ValvaFen.Parameter In Technology
            ' Copy only existing Cl-Codes
            If ToolTech.HasClCode(p.ClCode) Then
                ' The loop walks the held technology, which must already be set. Cl-Codes found
                ' only in ToolTech are ignored, and those missing from ToolTech keep their current
                ' value.
                p.Value = ToolTech(CStr(p.ClCode)).Value
            End If
        Next

        ' ToolId is read straight from ToolTech, while the cached values below are read from the
        ' held technology after the copy.
        m_ToolId = ToolTech("498").Value
        m_Comment = Technology("7").Value
        m_ToolNumber = Technology("101").Value

        ' Whether length compensation and diameter are read depends on the Cl-Codes ToolTech
        ' carries. When a code is absent, the value falls back to 0.
        If ToolTech.HasClCode(121) Then
            m_ToolLengthComp = Technology("121").Value
        Else
            m_ToolLengthComp = 0
        End If

        ' Cl-Code 437 is preferred over 103, the same order the Diameter setter uses when writing.
        If ToolTech.HasClCode(437) Then
            m_Diameter = Technology("437").Value
        ElseIf ToolTech.HasClCode(103) Then
            m_Diameter = Technology("103").Value
        Else
            m_Diameter = 0.0
        End If

        ' Going through the setters rather than the fields writes the values back to Cl-Codes
        ' 856/857 and recomputes TurretName and StationName.
        TurretId = Technology("856").Value
        StationId = Technology("857").Value

        'If turret Out of range adjust
        If Not TurretExists(TurretId) Then TurretId = 0

        ' Example: an existing turret 2 with station 9 on an 8-station turret keeps turret 2 and
        ' gets station 1. If the turret was reset to 0 above, a failed station check sets the
        ' station to 0.
        If Not StationExist(TurretId, StationId) Then
            If TurretId <= 0 Then
                StationId = 0
            Else
                StationId = 1
            End If
        End If

        ' Turret and station are settled first because, when the machine ties tool numbers to
        ' station numbers, the tool number is overwritten with the current station's number.
        If IsAutoToolNumber(TurretId) Then
            ToolNumber = GetStationNumber()
        End If

        If Not m_InInitialize Then
            TechModified()

            ' Parent must be a Tools collection; any other collection makes this cast throw.
            Dim ParentTools As Tools = CType(Parent, Tools)
            ParentTools.RefreshTurretsStations()
        End If

        ' A bit of dirty code here to realtime update of the status images
        If Not Technology Is Nothing Then
            ' Example of the three states: a stored id found in the database shows the good-link
            ' image, Guid.Empty shows none, and a stored id missing from the database shows the
            ' bad-link image.
            If ValidDatabaseTool Then
                m_DatabaseImage = AddInApp.AppImages.DatabaseLinkGood
            ElseIf DatabaseId.Equals(Guid.Empty) Then
                m_DatabaseImage = Nothing
            Else
                m_DatabaseImage = AddInApp.AppImages.DatabaseLinkBad
            End If
        Else
            m_DatabaseImage = Nothing
        End If
    End Sub

    ''' <summary>
    ''' In lathe mode the flag comes from the turret whose TurretID equals the argument. If none
    ''' matches, the loop ends at Return Nothing, which is False for a Boolean. Other modes use the
    ''' single flag of the mill setup.
    ''' </summary>
    Friend Function IsAutoToolNumber(ByVal TurretId As Integer) As Boolean
        Select Case espApplication.Document.MachiningMode
            Case EspritConstants.espMachiningMode.espLatheMode

                Dim InfoTurret As Esprit.Turret
                For Each InfoTurret In espApplication.Document.LatheMachineSetup.Turrets
                    If InfoTurret.TurretID.Equals(TurretId) Then
                        Return InfoTurret.ToolNumberMatchesStationNumberEnabled
                    End If

                Next
            Case Else
                Return espApplication.Document.MillMachineSetup.ToolNumberMatchesStationNumberEnabled
        End Select

        Return Nothing
    End Function

    ''' <summary>
    ''' Mill setups accept any turret number. Lathe and wire types accept 1 through the turret
    ''' count, so with 2 turrets, 1 and 2 pass while 0 and 3 fail. All other types fail.
    ''' </summary>
    Public Function TurretExists(ByVal TN As Integer) As Boolean

        Select Case espApplication.Document.MachiningType
            Case EspritConstants.espMachiningType.espMill
                Return True
            Case EspritConstants.espMachiningType.espTwoSpindleLathe, EspritConstants.espMachiningType.espWedm
                Dim MaxTurrets As Integer = espApplication.Document.LatheMachineSetup.Turrets.Count
                If TN > MaxTurrets OrElse TN <= 0 Then Return False
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' For mill, SN is checked against the custom turret station count and TN is ignored. For lathe
    ''' and wire, the turret is fetched by TN, and SN must lie in 1 through that turret's station
    ''' count.
    ''' </summary>
    Public Function StationExist(ByVal TN As Integer, ByVal SN As Integer) As Boolean

        Select Case espApplication.Document.MachiningType
            Case EspritConstants.espMachiningType.espMill
                Dim MaxStations As Integer = espApplication.Document.MillMachineSetup.CustomTurretStations().Count
                If SN > MaxStations OrElse SN <= 0 Then Return False
                Return True
            Case EspritConstants.espMachiningType.espTwoSpindleLathe, EspritConstants.espMachiningType.espWedm
                Dim ToolTur As Esprit.Turret = Nothing

                Try
                    ' Any exception from the turret indexer is swallowed, leaving ToolTur as
                    ' Nothing, so the check returns False.
                    ToolTur = espApplication.Document.LatheMachineSetup.Turrets(TN)
                Catch ex As Exception
                End Try

                If ToolTur IsNot Nothing Then
                    Dim MaxStations As Integer = ToolTur.Stations.Count
                    If SN > MaxStations OrElse SN <= 0 Then Return False
                    Return True
                End If
                Return False
            Case Else
                Return False
        End Select
    End Function

    Public Sub TechModified()
        ' The parent event carries the current ToolID. Every value setter calls this unless
        ' m_InInitialize is set.
        CType(Parent, Tools).FireAfterModifyToolEvent(Me, ToolID)
    End Sub

    ''' <summary>
    ''' The ValvaFen holding Tool Values
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Technology() As Technology
        Get
            Return m_Technology
        End Get
        Set(ByVal value As Technology)
            m_Technology = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing marks an empty slot; IsTool, espCuttingCycle and the image logic test for it.
    ''' Assigning Technology only replaces the object, and the cached fields keep their values until
    ''' RefreshProperties runs.
    ''' </summary>
    Dim m_Technology As Technology

    Private ReadOnly Property espApplication() As Esprit.Application
        Get
            Return AddInApp.espApplication
        End Get
    End Property

    ''' <summary>
    ''' ToolID Stored in %MAGIC_DATA
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DatabaseId() As Guid
        Get
            ' With no technology the getter falls through and returns the default Guid, which is
            ' Guid.Empty.
            If Not Technology Is Nothing Then
                Return TechnologyUtilities.Tooling.GetToolDatabaseId(Technology)
            End If
        End Get
        Set(ByVal value As Guid)

            ' Guid.Empty means unlink: the id is removed from the technology instead of being
            ' stored.
            If value.Equals(Guid.Empty) Then
                Utilities.RemoveToolDBId(Technology)
            Else
                TechnologyUtilities.Tooling.SetToolDatabaseId(value, Technology)
            End If

            ' Recomputes the status image with the same three-state rule as RefreshProperties, so
            ' the grid reflects the new link at once.
            If Not Technology Is Nothing Then
                If ValidDatabaseTool Then
                    m_DatabaseImage = AddInApp.AppImages.DatabaseLinkGood
                ElseIf DatabaseId.Equals(Guid.Empty) Then
                    m_DatabaseImage = Nothing
                Else
                    m_DatabaseImage = AddInApp.AppImages.DatabaseLinkBad
                End If
            Else
                m_DatabaseImage = Nothing
            End If

            If Not m_InInitialize Then
                TechModified()
            End If
        End Set
    End Property


    ''' <summary>
    ''' ToolID Stored in Tool Data
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ToolID() As String
        Get
            Return m_ToolId
        End Get
        Set(ByVal value As String)
            m_ToolId = value
            ' The ToolID, Comment and ToolNumber setters write without a null check, so they need
            ' a technology. The turret and station setters guard against Nothing.
            Technology("498").Value = value

            If Not m_InInitialize Then
                TechModified()
            End If
        End Set
    End Property
    Dim m_ToolId As String = Nothing


    ''' <summary>
    ''' Gets Or sets the comment of the tool
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Comment() As String
        Get
            Return m_Comment
        End Get
        Set(ByVal value As String)
            Technology("7").Value = value
            m_Comment = value
            If Not m_InInitialize Then
                TechModified()
            End If
        End Set
    End Property
    Dim m_Comment As String = Nothing


    ''' <summary>
    ''' Tool Number
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ToolNumber() As Integer
        Get
            Return m_ToolNumber
        End Get
        Set(ByVal value As Integer)
            ' The cache and Cl-Code 101 are kept equal. Under auto numbering, RefreshProperties
            ' later overwrites this value with the station number.
            Technology("101").Value = value
            m_ToolNumber = value
            If Not m_InInitialize Then
                TechModified()
            End If
        End Set
    End Property
    Dim m_ToolNumber As Integer

    ''' <summary>
    ''' Gets the technology type of the tool
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property espCuttingCycle() As Integer
        Get
            If Not Technology Is Nothing Then
                Return Technology.TechnologyType
            End If
            ' An empty slot returns -100 instead of reading TechnologyType from Nothing.
            Return -100
        End Get
    End Property

    ''' <summary>
    ''' Length compensation
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ToolLengthComp() As Integer
        Get
            Return m_ToolLengthComp
        End Get
        Set(ByVal value As Integer)
            ' When Cl-Code 121 is absent, the value is dropped and the cache keeps its old value,
            ' yet the parent is still notified.
            If Technology.HasClCode(121) Then
                Technology("121").Value = value
                m_ToolLengthComp = value
            End If
            If Not m_InInitialize Then
                TechModified()
            End If
        End Set
    End Property
    Dim m_ToolLengthComp As Integer


    ''' <summary>
    ''' Diameter of the tool
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Diameter() As Double
        Get
            Return m_Diameter
        End Get
        Set(ByVal value As Double)
            ' The value is written to the first of 437 or 103 that exists. The cache is updated
            ' even when neither exists.
            If Technology.HasClCode(437) Then
                Technology("437").Value = value
            ElseIf Technology.HasClCode(103) Then
                Technology("103").Value = value
            End If
            m_Diameter = value
            If Not m_InInitialize Then
                TechModified()
            End If
        End Set
    End Property
    Dim m_Diameter As Double

    ''' <summary>
    ''' True if tool and not empty
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property IsTool() As Boolean
        Get
            Return Not Technology Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Name of the turret where the tool lives
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property TurretName() As String
        Get
            Return m_TurretName
        End Get
    End Property
    Private m_TurretName As String


    ''' <summary>
    ''' Name of the station where the tool lives
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property StationName() As String
        Get
            Return m_StationName
        End Get
    End Property
    Dim m_StationName As String


    ''' <summary>
    ''' The tool Datbase Image Status
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DatabaseImage() As Image
        Get
            Return m_DatabaseImage
        End Get
    End Property
    Private m_DatabaseImage As Image

    Public Property TurretId() As Integer
        Get
            Return m_turretId
        End Get
        Set(ByVal value As Integer)

            If Not Technology Is Nothing Then
                ' Both lock flags are cleared before the write and remain cleared afterwards.
                Technology("856").Locked = False
                Technology("856").LockValue = False
                Technology("856").Value = value
            End If


            ' m_turretId is assigned before GetTurretName runs, because that function reads
            ' TurretId.
            m_turretId = value
            If value = 0 Then
                m_TurretName = My.Resources.Unassigned
            Else
                m_TurretName = GetTurretName()
            End If

            If Not m_InInitialize Then
                TechModified()
            End If

        End Set
    End Property
    Dim m_turretId As Integer

    ''' <summary>
    ''' Example: a lathe turret with TurretID 2 and Name "Upper" yields "2 - Upper". An unknown
    ''' turret yields "", and non-lathe machining types get the Head resource text.
    ''' </summary>
    Private Function GetTurretName() As String
        Select Case espApplication.Document.MachiningType
            Case EspritConstants.espMachiningType.espTwoSpindleLathe, EspritConstants.espMachiningType.espWedm
                Dim InfoTurret As Esprit.Turret = Nothing
                Dim InfoTurrets As Esprit.Turrets = espApplication.Document.LatheMachineSetup.Turrets

                If TurretExists(TurretId) Then
                    Try
                        InfoTurret = InfoTurrets(TurretId)
                    Catch ex As Exception
                    End Try
                End If

                If InfoTurret IsNot Nothing Then
                    Return InfoTurret.TurretID.ToString + " - " + InfoTurret.Name
                Else
                    Return ""
                End If

            Case Else
                Return My.Resources.Head
        End Select
    End Function


    Public Property StationId() As Integer
        Get
            Return m_StationId
        End Get
        Set(ByVal value As Integer)

            If Not Technology Is Nothing Then
                ' Same unlock-then-write pattern as TurretId, applied to Cl-Code 857.
                Technology("857").LockValue = False
                Technology("857").Locked = False
                Technology("857").Value = value
            End If

            ' m_StationId is assigned before GetStationName runs, because that function reads it.
            m_StationId = value
            If value = 0 Then
                m_StationName = ""
            Else
                m_StationName = GetStationName()
            End If

            If Not m_InInitialize Then
                TechModified()
            End If
        End Set
    End Property
    Dim m_StationId As Integer

    ''' <summary>
    ''' Maps the station index held in m_StationId to that station's Number, returning 0 when no
    ''' station is found. On lathe, a failed TurretExists leaves InfoTurret as Nothing. The Stations
    ''' access then throws inside the Try, and the function returns 0.
    ''' </summary>
    Private Function GetStationNumber() As Integer
        Select Case espApplication.Document.MachiningType

            Case EspritConstants.espMachiningType.espTwoSpindleLathe, EspritConstants.espMachiningType.espWedm
                Dim InfoStation As Esprit.Station
                Dim InfoTurret As Esprit.Turret = Nothing
                Dim InfoTurrets As Esprit.Turrets = espApplication.Document.LatheMachineSetup.Turrets

                If TurretExists(TurretId) Then
                    InfoTurret = InfoTurrets(TurretId)
                End If
                InfoStation = Nothing


                ' Protection for not yet existing stations
                Try
                    InfoStation = InfoTurret.Stations(m_StationId)
                Catch ex As Exception

                End Try

                If InfoStation IsNot Nothing Then
                    Return InfoStation.Number
                Else
                    Return 0
                End If

            Case EspritConstants.espMachiningType.espMill

                Dim InfoStation As Esprit.Station = Nothing
                Dim InfoStations As Esprit.Stations = espApplication.Document.MillMachineSetup.CustomTurretStations


                ' Protection for not yet existing stations
                Try
                    ' Indexes above the station count are skipped, any other failing index is
                    ' caught, and both cases give 0.
                    If m_StationId <= InfoStations.Count Then
                        InfoStation = InfoStations(m_StationId)
                    End If
                Catch ex As Exception

                End Try


                If InfoStation IsNot Nothing Then
                    Return InfoStation.Number
                Else
                    Return 0
                End If

            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Uses the same turret/station lookup as GetStationNumber, but returns the station's Name, or
    ''' "" when none is found.
    ''' </summary>
    Private Function GetStationName() As String
        Select Case espApplication.Document.MachiningType

            Case EspritConstants.espMachiningType.espTwoSpindleLathe, EspritConstants.espMachiningType.espWedm
                Dim InfoStation As Esprit.Station
                Dim InfoTurret As Esprit.Turret = Nothing
                Dim InfoTurrets As Esprit.Turrets = espApplication.Document.LatheMachineSetup.Turrets

                If TurretExists(TurretId) Then
                    InfoTurret = InfoTurrets(TurretId)
                End If
                InfoStation = Nothing


                ' Protection for not yet existing stations
                Try
                    InfoStation = InfoTurret.Stations(m_StationId)
                Catch ex As Exception

                End Try

                If InfoStation IsNot Nothing Then
                    Return InfoStation.Name
                Else
                    Return ""
                End If

            Case EspritConstants.espMachiningType.espMill

                Dim InfoStation As Esprit.Station = Nothing
                Dim InfoStations As Esprit.Stations = espApplication.Document.MillMachineSetup.CustomTurretStations


                ' Protection for not yet existing stations
                Try
                    If m_StationId <= InfoStations.Count Then
                        InfoStation = InfoStations(m_StationId)
                    End If
                Catch ex As Exception

                End Try


                If InfoStation IsNot Nothing Then
                    Return InfoStation.Name
                Else
                    Return ""
                End If

            Case Else
                Return ""
        End Select
    End Function

    Public ReadOnly Property ValidDatabaseTool() As Boolean
        Get
            ' Asks the tool database whether the id stored in the technology exists. With no
            ' technology, the id passed is Guid.Empty.
            Return BRIVORIO.KBMDAL.Collections.CuttingTools.CuttingToolUtilities.ToolExistsinDatabase(Me.DatabaseId)
        End Get
    End Property

    Friend Sub Edit()
        If Technology Is Nothing Then Exit Sub
        Dim Rslt As Integer = -1
        ' The dialog edits a duplicate, so a cancelled or failed dialog leaves the held technology
        ' untouched.
        Dim EditionTest As ValvaFen.Technology = CType(Technology.Duplicate, Technology)
        If IsAutoToolNumber(TurretId) Then
            ' Under auto numbering, the tool number is locked in the dialog because
            ' RefreshProperties derives it from the station.
            EditionTest.Item("101").Locked = True
            EditionTest.Item("101").LockValue = True
        End If

        Try
            ' If EditTool throws, the error is shown and Rslt stays -1, which falls to Case Else,
            ' so nothing is copied.
            Rslt = AddInApp.espApplication.Document.GUI.EditTool(EditionTest)
        Catch ex As Exception
            Utilities.ShowError(ex.Message)
        End Try

        Select Case Rslt
            Case 0 'Esprit.espDialogOK
                ' Only an OK result of 0 copies the edited duplicate back into the held
                ' technology.
                EditionTest.CopyTo(Technology, True)
                If Not m_InInitialize Then
                    TechModified()
                End If
            Case Else ' 1 Esprit.espDialogCancel=User Abort Nothing to do
        End Select
        EditionTest = Nothing
    End Sub

    Friend Sub RefreshFromDataBase()
        ' Turret and station are captured before the database technology is copied over the held
        ' one.
        Dim CutTurID As Integer = TurretId
        Dim CutStaID As Integer = StationId

        If Technology Is Nothing Then Exit Sub

        ' First Try is the ESPRIT Database Link Valid
        Dim toolId As Guid = TechnologyUtilities.Tooling.GetToolDatabaseId(Technology)
        ' A tool with no database link has nothing to refresh from.
        If toolId.Equals(Guid.Empty) Then
            Exit Sub
        End If

        ' Get the Tool From VMDB
        Dim oTools As BRIVORIO.KBMDAL.Collections.CuttingTools.CuttingTools = New BRIVORIO.KBMDAL.Collections.CuttingTools.CuttingTools
        Dim oTool As BRIVORIO.KBMDAL.Collections.CuttingTools.CuttingTool = Nothing
        ' Loads the database rows for this id; only the first row is used.
        oTools.Fill(toolId)
        If oTools.Count > 0 Then
            oTool = oTools.Item(0)
        End If

        ' Set The ValvaFen
        If oTool Is Nothing Then Exit Sub

        Dim oTech As ValvaFen.Technology = CType(oTool.GetTechnology, Technology)
        oTech.CopyTo(Technology, True)
        oTech = Nothing

        ' Reassigning through the setters writes the saved turret and station back into Cl-Codes
        ' 856/857 and recomputes the names, so the tool keeps its place on the machine.
        TurretId = CutTurID
        StationId = CutStaID
    End Sub

    ''' <summary>
    ''' Removes the database record linked to this tool, then clears the link on the tool itself.
    ''' </summary>
    Friend Sub DeleteFromDatabase()
        If Technology Is Nothing Then Exit Sub
        Dim toolId As Guid
        toolId = TechnologyUtilities.Tooling.GetToolDatabaseId(Technology)

        If toolId.Equals(Guid.Empty) Then
            Exit Sub
        End If

        ' Get the Tool From VMDB
        Dim oTools As BRIVORIO.KBMDAL.Collections.CuttingTools.CuttingTools = New BRIVORIO.KBMDAL.Collections.CuttingTools.CuttingTools
        Dim oTool As BRIVORIO.KBMDAL.Collections.CuttingTools.CuttingTool = Nothing
        oTools.Fill(toolId)
        If oTools.Count > 0 Then

            ' Only the first row loaded for the id is removed, and it is saved at once.
            oTools.RemoveAt(0)
            oTools.SaveChanges()
            ' The Guid.Empty path of the setter removes the stored id, recomputes the image and
            ' notifies the parent.
            DatabaseId = Guid.Empty

        End If
    End Sub


End Class

''' <summary>
''' Station/Tool Assignement Managment Class
''' </summary>
''' <remarks></remarks>
Friend Class TurretStationInfo
    ''' <summary>
    ''' Plain turret/station pair with no validation; callers must supply ids that TurretExists and
    ''' StationExist accept if they need valid slots.
    ''' </summary>
    Friend TurretId As Integer
    Friend StationId As Integer

    Friend Sub New(ByVal Turret As Integer, ByVal Station As Integer)
        Me.TurretId = Turret
        Me.StationId = Station
    End Sub
End Class
