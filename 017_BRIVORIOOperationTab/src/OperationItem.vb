''' <summary>
''' OperationItem is the class used for rows in the Operation tab grid
''' Each OperationItem coorresponds to an Espirt Operation OR Tool.
''' It is a record that represents some properties of the Esprit Operation or Tool,
''' but it is not the actual operation or tool
''' </summary>
''' <remarks></remarks>
Partial Friend Class OperationItem
    Inherits DataObjectBase

    ''' <summary>
    ''' Tool-change rows use this string followed by the tool id as their Key. This keeps them apart
    ''' from operation rows, whose Key is the operation's own key.
    ''' </summary>
    Public Const TOOL_PREFIX As String = "{7B8D307A-1EF5-4871-B48B-AAA48CF077C2}"

    'Default row images
    Private m_SuppressedImage As Image
    ''' <summary>
    ''' These are the images the IsSimulating setter chooses from. The simulation and suppressed
    ''' images are shared from the parent list, while the two tech images come from this item's own
    ''' technology icon.
    ''' </summary>
    Private m_SimulationImage As Image
    Private m_TechImage As Image
    Private m_TechImageDirty As Image
    'The row image
    Private m_Image As Image


    'Required to identify row as hidden or suppressed or dirty
    Private m_Suppressed As Boolean
    ''' <summary>
    ''' These are copied from the operation on each refresh. IsSuppressed and IsDirty decide which
    ''' image the IsSimulating setter picks when simulation is off.
    ''' </summary>
    Private m_Visible As Boolean
    Private m_Dirty As Boolean
    Private m_IsSimulating As Boolean


    'Variables used when sorting the grid
    Private m_CustomSort1 As Integer
    Private m_CustomSort2 As Integer
    Private m_CustomSort3 As Integer
    Private m_CustomSort4 As Integer

    'Common row fields
    Private m_Name As String
    Private m_ToolStyle As String
    Private m_Key As String
    Private m_StockAutomation As String
    Private m_OpNumber As Integer
    Private m_WCNumber As Integer
    Private m_WCName As String
    Private m_Layer As String
    Private m_ToolComment As String
    Private m_ToolId As String
    Private m_ToolNumber As Integer
    Private m_Comment As String
    Private m_FeatureNumber As Integer
    Private m_FeatureName As String
    Private m_CycleType As String
    Private m_Angle1 As Double
    Private m_Angle2 As Double
    Private m_IsTool As Boolean
    ''' <summary>
    ''' Both refresh methods fill this from FormatCycleTime(CycleTime), so it always matches the
    ''' numeric cycle time in hh:mm:ss form.
    ''' </summary>
    Private m_sCycleTime As String
    Private m_CycleTime As Double
    Private m_TechnologyType As Integer

    Public Sub New(ByVal Op As Esprit.Operation, ByVal Parent As OperationItems)

        'assign the switcher's row images to the operation item.
        m_SimulationImage = Parent.SimulationImage
        m_SuppressedImage = Parent.SuppressedImage

        'Set the operation's parent
        Me.Parent = Parent

        'Declare the mill tech and tool tech
        Dim ToolTech As ValvaFen.Technology = Nothing
        Dim OpTech As ValvaFen.Technology = Nothing

        'Initialize default strings
        Dim PreviousToolId As String = ""
        Dim ToolId As String = ""

        'Get some machine/document settings
        Dim doc As Esprit.Document = Commands.AddInApp.espApplication.Document
        Dim MachineType As EspritConstants.espMachiningType = doc.MachiningType

        Try
            OpTech = CType(Op.Technology, ValvaFen.Technology)
        Catch ex As Exception
            ' The cast failure is rethrown with a resource message and the operation key. Only the
            ' original exception's message text is carried over.
            Throw New Exception(My.Resources.OpTechError & " " & Op.Key & vbCrLf & vbCrLf & ex.Message)
        End Try

        'No 'Tool id' in Wire EDM. Therefore the cl code will not exist, and we want to add a tool change item into the ops list.
        If MachineType <> EspritConstants.espMachiningType.espWire Then

            ' The CL code that holds the tool id is chosen from the operation's flags. If code
            ' 1396 is present and true, it stays 498. If 1396 is false and 3179 is present, 3179
            ' true gives 711 and false gives 1707. If 1396 is false and 3179 is absent, or if 1396
            ' is absent, the default 498 is kept.
            Dim ToolIDClCode As Integer = 498

            If OpTech.HasClCode(1396) Then
                If CBool(OpTech.ParameterByClCode("1396").Value) Then
                    ToolIDClCode = 498
                ElseIf OpTech.HasClCode(3179) Then
                    If CBool(OpTech.ParameterByClCode("3179").Value) Then
                        ToolIDClCode = 711
                    Else
                        ToolIDClCode = 1707
                    End If
                End If
            End If

            Dim UsesToolAssignment As Boolean = True

            ' Only technology types 230 and 169 read CL code 6502 as a boolean to decide whether a
            ' tool id is taken. All other types take it unconditionally.
            If OpTech.TechnologyType = 230 OrElse OpTech.TechnologyType = 169 Then
                UsesToolAssignment = CBool(OpTech.ParameterByClCode("6502").Value)
            End If

            ' ToolTech is looked up only when the chosen CL code exists, tool assignment applies
            ' and the id is non-empty. An empty id or a failed lookup leaves ToolTech as Nothing,
            ' which means no tool fields are filled and no tool-change row is added.
            If OpTech.HasClCode(ToolIDClCode) Then
                If UsesToolAssignment Then
                    ToolId = CStr(OpTech.ParameterByClCode(ToolIDClCode.ToString).Value)
                    If ToolId <> "" Then
                        Try
                            ToolTech = CType(doc.Tools(ToolId), ValvaFen.Technology)
                        Catch ex As Exception
                            'tool not found
                        End Try
                    End If
                End If
            End If

        End If

        Try
            ' If getting the icon fails, both tech images stay Nothing. The first later assignment
            ' to Image then becomes the fallback tech image.
            m_TechImage = Utilities.IcontoImage(OpTech.Icon(False, 16))
            m_TechImageDirty = Utilities.IcontoImage(OpTech.Icon(True, 16))
        Catch ex As Exception
            'This probably errored because of aligning components, plane matrix, etc... It is a method of WCS, the technology object is just displaying improperly for the icon.

        End Try

        RefreshOpProperties(Op, OpTech, ToolTech)

        'Add the tool change row into the operation item list if we found different tool.
        If Commands.AddInApp.Settings.ShowToolChanges Then
            If MachineType <> EspritConstants.espMachiningType.espWire Then
                ' A tool-change row is inserted only when the option is on, the machine is not
                ' wire, the id differs from the one GetLastToolId returns, and the tool was found.
                ' It is appended to the parent's InternalList inside this constructor, so it
                ' enters the list ahead of anything the caller adds afterwards, this item
                ' included.
                PreviousToolId = CType(Me.Parent, OperationItems).GetLastToolId()
                If PreviousToolId <> ToolId Then
                    If Not ToolTech Is Nothing Then
                        Dim ToolChangeItem As New OperationItem(ToolTech, CType(Me.Parent, OperationItems))
                        CType(Me.Parent, OperationItems).InternalList.Add(ToolChangeItem)
                        ToolTech = Nothing
                    End If
                End If
            End If
        End If

        If Not doc Is Nothing Then
            doc = Nothing
        End If
        If Not Op Is Nothing Then
            Op = Nothing
        End If
        If Not OpTech Is Nothing Then
            OpTech = Nothing
        End If

        If Not ToolTech Is Nothing Then
            ToolTech = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Builds a tool-change row from a tool technology. No shared images are copied here, so the
    ''' row shows only the tool's own icon.
    ''' </summary>
    Public Sub New(ByVal ToolTech As ValvaFen.Technology, ByVal Parent As OperationItems)

        ' This is set first because the IsSimulating assignment inside RefreshToolProperties
        ' raises the parent's list-changed event.
        Me.Parent = Parent
        RefreshToolProperties(ToolTech)

        ToolTech = Nothing

    End Sub

    Public Function GetTechnology() As ValvaFen.Technology

        Return Nothing

    End Function

    Public Sub RefreshToolProperties(ByRef ToolTech As ValvaFen.Technology)

        With Me

            ' The key is TOOL_PREFIX followed by the tool id from CL code 498.
            .Key = TOOL_PREFIX & CStr(ToolTech.ParameterByClCode("498").Value)

            'Get the image
            .Image = Utilities.IcontoImage(ToolTech.Icon(False, 16))

            'General properties for the row caption etc.
            .ToolStyle = ToolTech.Name

            .TechnologyType = ToolTech.TechnologyType
            .CycleType = ToolTech.Name

            .ToolId = CStr(ToolTech.ParameterByClCode("498").Value)
            .Name = CStr(ToolTech.ParameterByClCode("498").Value)
            ' The tool number is read by the parameter name "ToolNumber" and not by a numeric
            ' code. CInt throws if the value is not numeric.
            .ToolNumber = CInt(ToolTech.ParameterByClCode("ToolNumber").Value)
            .ToolComment = CStr(ToolTech.ParameterByClCode("7").Value)

            'Show this tool change always because we want to show tool changes to determine estimates.
            .IsSuppressed = False
            .IsVisible = True

            'mark as tool change
            .IsTool = True
            ' Tool rows put their tool number into the OpNumber column.
            .OpNumber = .ToolNumber
            ' Suppressed is False and IsDirty is never set on a tool row, so this selects
            ' m_TechImage. It also raises the parent's list-changed event.
            .IsSimulating = False

            'Grab the time from the machine manager
            .CycleTime = Commands.AddInApp.espApplication.Document.MillMachineSetup.ToolChangeTimeInSeconds
            .sCycleTime = FormatCycleTime(.CycleTime)

        End With

        ToolTech = Nothing

    End Sub

    ''' <summary>
    ''' Refreshes an existing row from its operation alone. Unlike the constructor, this overload
    ''' always reads the tool id from CL code 498 and does not consult codes 1396, 3179 or 6502. It
    ''' never adds a tool-change row.
    ''' </summary>
    Friend Sub RefreshOpProperties(ByRef Op As Esprit.Operation)

        'Get the tech
        Dim doc As Esprit.Document = Commands.AddInApp.espApplication.Document
        Dim MachineType As EspritConstants.espMachiningType = doc.MachiningType
        Dim PreviousToolId As String = ""
        Dim ToolId As String = ""
        Dim OpTech As ValvaFen.Technology = Nothing
        Dim ToolTech As ValvaFen.Technology = Nothing

        OpTech = CType(Op.Technology, ValvaFen.Technology)

        If MachineType <> EspritConstants.espMachiningType.espWire Then
            If OpTech.HasClCode(498) Then
                ToolId = CStr(OpTech.ParameterByClCode("498").Value)
                If ToolId <> "" Then
                    Try
                        'get the tool's data from whatever library it is in
                        ToolTech = CType(doc.Tools(ToolId), ValvaFen.Technology)
                    Catch ex As Exception
                        'tool not found
                    End Try
                End If
            End If
        End If

        ' A missing or unknown tool leaves ToolTech as Nothing, so only the operation fields are
        ' refreshed.
        RefreshOpProperties(Op, OpTech, ToolTech)

        'clean up
        If Not ToolTech Is Nothing Then ToolTech = Nothing
        If Not OpTech Is Nothing Then OpTech = Nothing
        doc = Nothing

    End Sub

    ''' <summary>
    ''' Copies the operation's and tool's data into this row between BeginEdit and EndEdit. ToolTech
    ''' may be Nothing, but OpTech and Op must not be.
    ''' </summary>
    Public Sub RefreshOpProperties(ByRef Op As Esprit.Operation, ByRef OpTech As ValvaFen.Technology, ByRef ToolTech As ValvaFen.Technology)

        BeginEdit()

        With Me

            ' When no tool is given, ToolId, ToolNumber, ToolStyle and ToolComment keep whatever
            ' they held before.
            If Not ToolTech Is Nothing Then
                .ToolId = CStr(ToolTech.ParameterByClCode("498").Value)
                .ToolNumber = CInt(ToolTech.ParameterByClCode("ToolNumber").Value)
                .ToolStyle = ToolTech.Name
                .ToolComment = CStr(ToolTech.ParameterByClCode("7").Value)
            End If

            .IsTool = False
            ' The setter picks an image from IsSuppressed and IsDirty as they stand before this
            ' refresh. The later assignment below repeats it with the updated values.
            .IsSimulating = False

            'General properties for the row caption etc.
            .TechnologyType = CInt(OpTech.TechnologyType)
            .CycleType = OpTech.Name
            .Name = Op.Name
            .Key = Op.Key
            .Angle1 = Utilities.RadiansToDegrees(Op.AnglePrimary)
            .Angle2 = Utilities.RadiansToDegrees(Op.AngleSecondary)
            ' Op.Key must convert to an integer, otherwise CInt throws an exception out of this
            ' method.
            .OpNumber = CInt(Op.Key)

            .CycleTime = Op.CycleTime
            .sCycleTime = FormatCycleTime(.CycleTime)

            .CycleType = OpTech.Name

            .TechnologyType = OpTech.TechnologyType

            .IsTool = False

            ' The row counts as dirty if the operation needs either a full or a partial rebuild.
            .IsDirty = Op.NeedsRebuild OrElse Op.NeedsPartialRebuild
            .IsSuppressed = Op.Suppress
            .IsVisible = Op.Visible
            ' This is repeated after IsDirty and IsSuppressed are updated, so the image reflects
            ' the new state: suppressed first, then dirty, then the normal tech image.
            .IsSimulating = False

            ' The operation comment comes from CL code 7 of the operation technology, the same
            ' code used for the tool comment.
            .Comment = CStr(OpTech.ParameterByClCode("7").Value)

            'Try and get the layer name/number
            Try
                ' If the operation has no layer, Layer keeps its previous value.
                .Layer = Op.Layer.Name
            Catch ex As Exception
                'Do nothing here, this means no Layer property
            End Try

            Try
                If Not Op.Feature Is Nothing Then
                    ' Each feature kind is cast to its own type to read Name and Key. Two further
                    ' kinds are matched by the numbers 1001 and 1002. Any other kind, or any
                    ' exception, leaves FeatureName and FeatureNumber unchanged.
                    Select Case Op.Feature.GraphicObjectType
                        Case EspritConstants.espGraphicObjectType.espFeatureChain
                            Dim Feature As Esprit.FeatureChain = CType(Op.Feature, Esprit.FeatureChain)
                            .FeatureName = Feature.Name
                            .FeatureNumber = CInt(Feature.Key)
                        Case EspritConstants.espGraphicObjectType.espFeaturePtop
                            Dim Feature As Esprit.FeaturePtop = CType(Op.Feature, Esprit.FeaturePtop)
                            .FeatureName = Feature.Name
                            .FeatureNumber = CInt(Feature.Key)
                        Case EspritConstants.espGraphicObjectType.espFeatureSet
                            Dim Feature As Esprit.FeatureSet = CType(Op.Feature, Esprit.FeatureSet)
                            .FeatureName = Feature.Name
                            .FeatureNumber = CInt(Feature.Key)
                        Case 1001
                            Dim Feature As Esprit.DraftConicFeature = CType(Op.Feature, Esprit.DraftConicFeature)
                            .FeatureName = Feature.Name
                            .FeatureNumber = CInt(Feature.Key)
                        Case 1002
                            Dim Feature As Esprit.RuledFeature = CType(Op.Feature, Esprit.RuledFeature)
                            .FeatureName = Feature.Name
                            .FeatureNumber = CInt(Feature.Key)
                    End Select
                Else
                    'do nothing, no property.

                End If
            Catch ex As Exception
            End Try

            Try
                ' The work coordinate number comes from NumberStandard. Any failure leaves WCName
                ' and WCNumber unchanged.
                If Not Op.WorkCoordinate Is Nothing Then
                    Dim WC As Esprit.WorkCoordinate = Op.WorkCoordinate
                    .WCName = WC.Name
                    .WCNumber = CInt(WC.NumberStandard)
                End If
            Catch ex As Exception
                'This will error if there is no WCS
            End Try

        End With

        EndEdit()

    End Sub

    ''' <summary>
    ''' Rounds to whole seconds and formats the result as hours:minutes:seconds, with days folded
    ''' into the hours. For example, 90061.4 seconds rounds to 90061, which is 1 day, 1 hour, 1
    ''' minute and 1 second, so the result is "25:01:01".
    ''' </summary>
    Private Function FormatCycleTime(ByVal Seconds As Double) As String

        Seconds = Math.Round(Seconds, 0)

        Dim ts As TimeSpan
        Try
            ts = TimeSpan.FromSeconds(Seconds)
        Catch ex As Exception
            ' TimeSpan.FromSeconds throws for values it cannot represent, such as huge values or
            ' NaN. In that case the result is zero time.
            Return ("00:00:00")
        End Try

        ' The Hours component only covers 0 to 23, so the days are added back in as 24 hours each.
        Dim totalhours As Integer = (ts.Days * 24)
        Dim sb As New System.Text.StringBuilder

        sb.Append(String.Format("{0:00}", ts.Hours + totalhours))
        sb.Append(":")
        sb.Append(String.Format("{0:00}", ts.Minutes))
        sb.Append(":")
        sb.Append(String.Format("{0:00}", ts.Seconds))

        Return sb.ToString()

    End Function

#Region " Editing "

    Public Sub GUIEditTechnology()

    End Sub


#End Region

#Region " Properties "

    Public Property Image() As Image
        Get
            Return m_Image
        End Get
        Set(ByVal Value As Image)
            m_Image = Value

            'if this is the first time setting the image, then save it to the others.
            If m_TechImage Is Nothing Then
                m_TechImage = m_Image
            End If
        End Set
    End Property

    Public Property IsSuppressed() As Boolean
        Get
            Return m_Suppressed
        End Get
        Set(ByVal Value As Boolean)
            m_Suppressed = Value
        End Set
    End Property

    Public Property IsVisible() As Boolean
        Get
            Return m_Visible
        End Get
        Set(ByVal Value As Boolean)
            m_Visible = Value
        End Set
    End Property

    Friend Property IsDirty() As Boolean
        Get
            Return m_Dirty
        End Get
        Set(ByVal Value As Boolean)
            m_Dirty = Value
        End Set
    End Property


    Public Property IsSimulating() As Boolean
        Get
            Return m_IsSimulating
        End Get
        Set(ByVal Value As Boolean)

            ' Simulation takes priority, then suppressed, then dirty, then the normal tech image.
            ' The image is set before m_IsSimulating is updated, and the parent is notified after
            ' both have changed.
            If Value Then
                Image = m_SimulationImage
            Else
                If IsSuppressed Then
                    Image = m_SuppressedImage
                ElseIf IsDirty Then
                    Image = m_TechImageDirty
                Else
                    Image = m_TechImage
                End If
            End If

            m_IsSimulating = Value

            'raise event on parent list, we changed information.
            Me.Parent.FireListChangedEvent(Me)

        End Set
    End Property

    Public Property CustomSort1() As Integer
        Get
            Return m_CustomSort1
        End Get
        Set(ByVal Value As Integer)
            m_CustomSort1 = Value
        End Set
    End Property

    Public Property CustomSort2() As Integer
        Get
            Return m_CustomSort2
        End Get
        Set(ByVal Value As Integer)
            m_CustomSort2 = Value
        End Set
    End Property

    Public Property CustomSort3() As Integer
        Get
            Return m_CustomSort3
        End Get
        Set(ByVal Value As Integer)
            m_CustomSort3 = Value
        End Set
    End Property

    Public Property CustomSort4() As Integer
        Get
            Return m_CustomSort4
        End Get
        Set(ByVal Value As Integer)
            m_CustomSort4 = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
        End Set
    End Property

    Public Property ToolStyle() As String
        Get
            Return m_ToolStyle
        End Get
        Set(ByVal Value As String)
            m_ToolStyle = Value
        End Set
    End Property

    Public Property Key() As String
        Get
            Return m_Key
        End Get
        Set(ByVal Value As String)
            m_Key = Value
        End Set
    End Property

    Public Property StockAutomation() As String
        Get
            Return m_StockAutomation
        End Get
        Set(ByVal Value As String)
            m_StockAutomation = Value
        End Set
    End Property

    Public Property OpNumber() As Integer
        Get
            Return m_OpNumber
        End Get
        Set(ByVal Value As Integer)
            m_OpNumber = Value
        End Set
    End Property

    Public Property WCNumber() As Integer
        Get
            Return m_WCNumber
        End Get
        Set(ByVal Value As Integer)
            m_WCNumber = Value
        End Set
    End Property

    Public Property WCName() As String
        Get
            Return m_WCName
        End Get
        Set(ByVal Value As String)
            m_WCName = Value
        End Set
    End Property

    Public Property Layer() As String
        Get
            Return m_Layer
        End Get
        Set(ByVal Value As String)
            m_Layer = Value
        End Set
    End Property

    Public Property ToolComment() As String
        Get
            Return m_ToolComment
        End Get
        Set(ByVal Value As String)
            m_ToolComment = Value
        End Set
    End Property

    Public Property ToolId() As String
        Get
            Return m_ToolId
        End Get
        Set(ByVal Value As String)
            m_ToolId = Value
        End Set
    End Property

    Public Property ToolNumber() As Integer
        Get
            Return m_ToolNumber
        End Get
        Set(ByVal Value As Integer)
            m_ToolNumber = Value
        End Set
    End Property

    Public Property Comment() As String
        Get
            Return m_Comment
        End Get
        Set(ByVal Value As String)
            m_Comment = Value
        End Set
    End Property

    Public Property FeatureNumber() As Integer
        Get
            Return m_FeatureNumber
        End Get
        Set(ByVal Value As Integer)
            m_FeatureNumber = Value
        End Set
    End Property

    Public Property FeatureName() As String
        Get
            Return m_FeatureName
        End Get
        Set(ByVal Value As String)
            m_FeatureName = Value
        End Set
    End Property

    Public Property CycleType() As String
        Get
            Return m_CycleType
        End Get
        Set(ByVal Value As String)
            m_CycleType = Value
        End Set
    End Property

    Public Property Angle1() As Double
        Get
            ' Only the value read back is rounded to 6 decimals. The stored angle keeps its full
            ' precision.
            Return Math.Round(m_Angle1, 6)
        End Get
        Set(ByVal Value As Double)
            m_Angle1 = Value
        End Set
    End Property

    Public Property Angle2() As Double
        Get
            Return Math.Round(m_Angle2, 6)
        End Get
        Set(ByVal Value As Double)
            m_Angle2 = Value
        End Set
    End Property

    Public Property IsTool() As Boolean
        Get
            Return m_IsTool
        End Get
        Set(ByVal Value As Boolean)
            m_IsTool = Value
        End Set
    End Property

    Public Property sCycleTime() As String
        Get
            Return m_sCycleTime
        End Get
        Set(ByVal Value As String)
            m_sCycleTime = Value
        End Set
    End Property

    Public Property CycleTime() As Double
        Get
            Return m_CycleTime
        End Get
        Set(ByVal Value As Double)
            m_CycleTime = Value
        End Set
    End Property

    Public Property TechnologyType() As Integer
        Get
            Return m_TechnologyType
        End Get
        Set(ByVal Value As Integer)
            m_TechnologyType = Value
        End Set
    End Property
#End Region

End Class
