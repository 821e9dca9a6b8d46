' Holds a main window's placement, a second position pair, a graph rectangle, five Guid
' selections, unit and style choices, display flags, a note, calculator inputs and paired inch and
' metric values. The constructor runs Reset and then Reload, so all fields start from defaults.
' All 41 fields are set by Reset and written by Save, each under its own key. The properties only
' move values in and out of fields, so nothing reaches storage before Save.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms

Namespace CYBERIOSettings
	Partial Public Class CYBERIOSpeedFeedManager

#Region " MEMBER VARIABLES "
        ''' <summary>
        ''' CalculatorShowFilters and CalculationStyle are separate from ShowFilters and
        ''' CalculatorStyle, with separate keys and defaults.
        ''' </summary>
        Private m_CalculatorShowFilters As Boolean
        Private m_CalculationStyle As Integer
        Private m_Note As String
        ''' <summary>
        ''' Speed, cut depth, tool diameter and feed each come as an inch and metric pair with
        ''' separate keys, so both sets are stored side by side and changing one never alters the
        ''' other. Speeds are Integer, while the other three pairs are Double.
        ''' </summary>
        Private m_SpeedInch As Integer
        Private m_SpeedMetric As Integer
        Private m_CutDepthInch As Double
        Private m_CutDepthMetric As Double
        Private m_ToolDiameterInch As Double
        Private m_ToolDiameterMetric As Double
        Private m_FeedInch As Double
        Private m_FeedMetric As Double
        ''' <summary>
        ''' The Calculator fields hold calculator inputs. CalculatorMaxRPM is stored apart from the
        ''' CalculatorUseMaxRPM flag, so the limit keeps its value whatever the flag is.
        ''' </summary>
        Private m_CalculatorFlutes As Integer
        Private m_CalculatorMaxRPM As Integer
        Private m_CalculatorPitch As Double
        Private m_CalculatorCutDepth As Double
        Private m_CalculatorToolDiameter As Double
        Private m_CalculatorStyle As Integer
        Private m_CalculatorUnit As Integer
        Private m_CalculatorUseMaxRPM As Boolean
        Private m_ShowMaterials As Boolean
        Private m_ShowFilters As Boolean
        Private m_AllowInlineEditing As Boolean
        Private m_GraphStyle As Integer
        Private m_GraphUnit As Integer
        Private m_Unit As Integer
        ''' <summary>
        ''' Five Guid selections, each set to Guid.Empty by Reset and written as text by Save.
        ''' </summary>
        Private m_StandardId As Guid
        Private m_CutterMaterialId As Guid
        Private m_OperationId As Guid
        Private m_ConditionId As Guid
        Private m_ClassId As Guid
        ''' <summary>
        ''' CalculatorLeft and CalculatorTop form a position with no width, height or state of their
        ''' own, unlike the main and graph bounds.
        ''' </summary>
        Private m_CalculatorLeft As Integer
        Private m_CalculatorTop As Integer
		Private m_Top As Integer
		Private m_Left As Integer
		Private m_Width As Integer
		Private m_Height As Integer
		Private m_WindowState As FormWindowState
        ''' <summary>
        ''' The graph has its own full rectangle, defaulting to 652 by 510 against 400 by 400 for
        ''' the main bounds.
        ''' </summary>
        Private m_GraphTop As Integer
        Private m_GraphLeft As Integer
        Private m_GraphWidth As Integer
        Private m_GraphHeight As Integer
#End Region

#Region " CONSTRUCTORS "
		''' <summary>
		''' Reset runs before Reload, so Note starts as an empty string rather than Nothing, every
		''' Guid as Guid.Empty, and every number at its stated default.
		''' </summary>
		Public Sub New()
			' first initialize to default
			Reset()
			' now load from registry
			Reload()
		End Sub
#End Region

#Region " PUBLIC METHODS "
        ''' <summary>
        ''' All keys go under "CYBERIOSpeedFeedManager". The key names are the contract with the code
        ''' that reads them back, so renaming one strands the old saved value.
        ''' </summary>
        Public Sub Save()
            ' Window state is saved as its enum integer, for example Maximized as 2.
            SaveRegSetting("CYBERIOSpeedFeedManager", "WindowState", CInt(m_WindowState))
            SaveRegSetting("CYBERIOSpeedFeedManager", "Left", m_Left)
            SaveRegSetting("CYBERIOSpeedFeedManager", "Top", m_Top)
            SaveRegSetting("CYBERIOSpeedFeedManager", "Width", m_Width)
            SaveRegSetting("CYBERIOSpeedFeedManager", "Height", m_Height)
            ' The calculator position and the graph rectangle follow the main bounds, each value
            ' under its own key.
            SaveRegSetting("CYBERIOSpeedFeedManager", "CalculatorLeft", m_CalculatorLeft)
            SaveRegSetting("CYBERIOSpeedFeedManager", "CalculatorTop", m_CalculatorTop)
            SaveRegSetting("CYBERIOSpeedFeedManager", "GraphLeft", m_GraphLeft)
            SaveRegSetting("CYBERIOSpeedFeedManager", "GraphTop", m_GraphTop)
            SaveRegSetting("CYBERIOSpeedFeedManager", "GraphWidth", m_GraphWidth)
            SaveRegSetting("CYBERIOSpeedFeedManager", "GraphHeight", m_GraphHeight)
            ' Each Guid is written in its default hyphenated 36-character text form.
            SaveRegSetting("CYBERIOSpeedFeedManager", "StandardId", m_StandardId.ToString)
            SaveRegSetting("CYBERIOSpeedFeedManager", "ClassId", m_ClassId.ToString)
            SaveRegSetting("CYBERIOSpeedFeedManager", "ConditionId", m_ConditionId.ToString)
            SaveRegSetting("CYBERIOSpeedFeedManager", "CutterMaterialId", m_CutterMaterialId.ToString)
            SaveRegSetting("CYBERIOSpeedFeedManager", "OperationId", m_OperationId.ToString)
            ' Units, styles and flags go out as raw Integer or Boolean values, unlike WindowState,
            ' which is converted from its enum with CInt.
            SaveRegSetting("CYBERIOSpeedFeedManager", "Unit", m_Unit)
            SaveRegSetting("CYBERIOSpeedFeedManager", "GraphStyle", m_GraphStyle)
            SaveRegSetting("CYBERIOSpeedFeedManager", "GraphUnit", m_GraphUnit)
            SaveRegSetting("CYBERIOSpeedFeedManager", "ShowFilters", m_ShowFilters)
            SaveRegSetting("CYBERIOSpeedFeedManager", "AllowInlineEditing", m_AllowInlineEditing)
            SaveRegSetting("CYBERIOSpeedFeedManager", "CalculatorFlutes", m_CalculatorFlutes)
            SaveRegSetting("CYBERIOSpeedFeedManager", "CalculatorMaxRPM", m_CalculatorMaxRPM)
            SaveRegSetting("CYBERIOSpeedFeedManager", "CalculatorStyle", m_CalculatorStyle)
            SaveRegSetting("CYBERIOSpeedFeedManager", "CalculatorUnit", m_CalculatorUnit)
            ' The calculator's three Double inputs and CalculatorUseMaxRPM are written here, after
            ' the integer calculator settings.
            SaveRegSetting("CYBERIOSpeedFeedManager", "CalculatorCutDepth", m_CalculatorCutDepth)
            SaveRegSetting("CYBERIOSpeedFeedManager", "CalculatorToolDiameter", m_CalculatorToolDiameter)
            SaveRegSetting("CYBERIOSpeedFeedManager", "CalculatorPitch", m_CalculatorPitch)
            SaveRegSetting("CYBERIOSpeedFeedManager", "CalculatorUseMaxRPM", m_CalculatorUseMaxRPM)
            ' Note is passed on as it stands. Reset makes it an empty string, but the setter
            ' accepts any string, Nothing included.
            SaveRegSetting("CYBERIOSpeedFeedManager", "Note", m_Note)
            ' All four inch values are written, then their metric partners, so both unit sets are
            ' stored on every Save.
            SaveRegSetting("CYBERIOSpeedFeedManager", "SpeedInch", m_SpeedInch)
            SaveRegSetting("CYBERIOSpeedFeedManager", "CutDepthInch", m_CutDepthInch)
            SaveRegSetting("CYBERIOSpeedFeedManager", "ToolDiameterInch", m_ToolDiameterInch)
            SaveRegSetting("CYBERIOSpeedFeedManager", "FeedInch", m_FeedInch)
            SaveRegSetting("CYBERIOSpeedFeedManager", "SpeedMetric", m_SpeedMetric)
            SaveRegSetting("CYBERIOSpeedFeedManager", "CutDepthMetric", m_CutDepthMetric)
            SaveRegSetting("CYBERIOSpeedFeedManager", "ToolDiameterMetric", m_ToolDiameterMetric)
            SaveRegSetting("CYBERIOSpeedFeedManager", "FeedMetric", m_FeedMetric)
            SaveRegSetting("CYBERIOSpeedFeedManager", "CalculationStyle", m_CalculationStyle)
            SaveRegSetting("CYBERIOSpeedFeedManager", "CalculatorShowFilters", m_CalculatorShowFilters)
            SaveRegSetting("CYBERIOSpeedFeedManager", "ShowMaterials", m_ShowMaterials)
        End Sub

		Public Sub Reset()
			' Reset changes only fields, so calling it on a live instance leaves stored settings
			' as they are until Save.
			m_WindowState = FormWindowState.Maximized
			m_Left = 50
			m_Top = 50
			m_Width = 400
			m_Height = 400
            ' The calculator and graph positions start at 50, 50, the same as the main window's
            ' position.
            m_CalculatorLeft = 50
            m_CalculatorTop = 50
            m_GraphLeft = 50
            m_GraphTop = 50
            ' 652 by 510 is the graph's own default size, larger than the main window's 400 by
            ' 400.
            m_GraphWidth = 652
            m_GraphHeight = 510
            ' All five selections start as Guid.Empty rather than as new Guids.
            m_StandardId = Guid.Empty
            m_ClassId = Guid.Empty
            m_ConditionId = Guid.Empty
            m_CutterMaterialId = Guid.Empty
            m_OperationId = Guid.Empty
            ' Unit and graph choices start at 0, with ShowFilters on and inline editing off.
            m_Unit = 0
            m_GraphStyle = 0
            m_GraphUnit = 0
            m_ShowFilters = True
            m_AllowInlineEditing = False
            ' Calculator defaults: 4 flutes, a limit of 1000 in CalculatorMaxRPM with
            ' CalculatorUseMaxRPM False, cut depth and tool diameter 1.0, and pitch 0.0.
            m_CalculatorFlutes = 4
            m_CalculatorMaxRPM = 1000
            m_CalculatorStyle = 0
            m_CalculatorUnit = 0
            m_CalculatorCutDepth = 1.0
            m_CalculatorToolDiameter = 1.0
            m_CalculatorPitch = 0.0
            m_CalculatorUseMaxRPM = False
            ' Note and both the inch and metric pairs start empty or zero, so neither unit set
            ' holds a value until one is assigned.
            m_Note = ""
            m_SpeedInch = 0
            m_CutDepthInch = 0.0
            m_ToolDiameterInch = 0.0
            m_FeedInch = 0.0
            m_SpeedMetric = 0
            m_CutDepthMetric = 0.0
            m_ToolDiameterMetric = 0.0
            m_FeedMetric = 0.0
            ' CalculationStyle starts at 0, like CalculatorStyle, but the two are separate fields.
            m_CalculationStyle = 0
            m_CalculatorShowFilters = True
            m_ShowMaterials = False
        End Sub
#End Region

#Region " PUBLIC PROPERTIES "


        ''' <summary>
        ''' A property with no access modifier is Public in a class, so this whole section is
        ''' public. Each property only reads or writes its field and accepts any value, for example
        ''' 0 flutes or a negative width.
        ''' </summary>
        Property CalculatorShowFilters() As Boolean
            Get
                Return m_CalculatorShowFilters
            End Get
            Set(ByVal Value As Boolean)
                m_CalculatorShowFilters = Value
            End Set
        End Property

        Property CalculationStyle() As Integer
            Get
                Return m_CalculationStyle
            End Get
            Set(ByVal Value As Integer)
                m_CalculationStyle = Value
            End Set
        End Property

        ''' <summary>
        ''' Setting Note to Nothing is allowed, and Save then passes Nothing on as the value.
        ''' </summary>
        Property Note() As String
            Get
                Return m_Note
            End Get
            Set(ByVal Value As String)
                m_Note = Value
            End Set
        End Property

        ''' <summary>
        ''' Speeds are Integer, so under Option Strict Off a Double assigned here is rounded to
        ''' even: 250.5 becomes 250 and 251.5 becomes 252.
        ''' </summary>
        Property SpeedInch() As Integer
            Get
                Return m_SpeedInch
            End Get
            Set(ByVal Value As Integer)
                m_SpeedInch = Value
            End Set
        End Property

        Property SpeedMetric() As Integer
            Get
                Return m_SpeedMetric
            End Get
            Set(ByVal Value As Integer)
                m_SpeedMetric = Value
            End Set
        End Property

        ''' <summary>
        ''' CutDepthInch and CutDepthMetric are stored independently; nothing here converts one into
        ''' the other.
        ''' </summary>
        Property CutDepthInch() As Double
            Get
                Return m_CutDepthInch
            End Get
            Set(ByVal Value As Double)
                m_CutDepthInch = Value
            End Set
        End Property

        Property CutDepthMetric() As Double
            Get
                Return m_CutDepthMetric
            End Get
            Set(ByVal Value As Double)
                m_CutDepthMetric = Value
            End Set
        End Property

        Property ToolDiameterInch() As Double
            Get
                Return m_ToolDiameterInch
            End Get
            Set(ByVal Value As Double)
                m_ToolDiameterInch = Value
            End Set
        End Property

        Property ToolDiameterMetric() As Double
            Get
                Return m_ToolDiameterMetric
            End Get
            Set(ByVal Value As Double)
                m_ToolDiameterMetric = Value
            End Set
        End Property

        Property FeedInch() As Double
            Get
                Return m_FeedInch
            End Get
            Set(ByVal Value As Double)
                m_FeedInch = Value
            End Set
        End Property

        Property FeedMetric() As Double
            Get
                Return m_FeedMetric
            End Get
            Set(ByVal Value As Double)
                m_FeedMetric = Value
            End Set
        End Property

        ''' <summary>
        ''' CalculatorFlutes defaults to 4, and the setter accepts any Integer.
        ''' </summary>
        Property CalculatorFlutes() As Integer
            Get
                Return m_CalculatorFlutes
            End Get
            Set(ByVal Value As Integer)
                m_CalculatorFlutes = Value
            End Set
        End Property

        Property CalculatorMaxRPM() As Integer
            Get
                Return m_CalculatorMaxRPM
            End Get
            Set(ByVal Value As Integer)
                m_CalculatorMaxRPM = Value
            End Set
        End Property

        Property CalculatorPitch() As Double
            Get
                Return m_CalculatorPitch
            End Get
            Set(ByVal Value As Double)
                m_CalculatorPitch = Value
            End Set
        End Property

        Property CalculatorCutDepth() As Double
            Get
                Return m_CalculatorCutDepth
            End Get
            Set(ByVal Value As Double)
                m_CalculatorCutDepth = Value
            End Set
        End Property

        Property CalculatorToolDiameter() As Double
            Get
                Return m_CalculatorToolDiameter
            End Get
            Set(ByVal Value As Double)
                m_CalculatorToolDiameter = Value
            End Set
        End Property

        Property CalculatorStyle() As Integer
            Get
                Return m_CalculatorStyle
            End Get
            Set(ByVal Value As Integer)
                m_CalculatorStyle = Value
            End Set
        End Property

        Property CalculatorUnit() As Integer
            Get
                Return m_CalculatorUnit
            End Get
            Set(ByVal Value As Integer)
                m_CalculatorUnit = Value
            End Set
        End Property


        ''' <summary>
        ''' The flag is stored apart from CalculatorMaxRPM, so turning it off leaves the saved limit
        ''' unchanged.
        ''' </summary>
        Property CalculatorUseMaxRPM() As Boolean
            Get
                Return m_CalculatorUseMaxRPM
            End Get
            Set(ByVal Value As Boolean)
                m_CalculatorUseMaxRPM = Value
            End Set
        End Property

        Property ShowMaterials() As Boolean
            Get
                Return m_ShowMaterials
            End Get
            Set(ByVal Value As Boolean)
                m_ShowMaterials = Value
            End Set
        End Property

        Property ShowFilters() As Boolean
            Get
                Return m_ShowFilters
            End Get
            Set(ByVal Value As Boolean)
                m_ShowFilters = Value
            End Set
        End Property

        Property AllowInlineEditing() As Boolean
            Get
                Return m_AllowInlineEditing
            End Get
            Set(ByVal Value As Boolean)
                m_AllowInlineEditing = Value
            End Set
        End Property

        Property GraphStyle() As Integer
            Get
                Return m_GraphStyle
            End Get
            Set(ByVal Value As Integer)
                m_GraphStyle = Value
            End Set
        End Property

        Property GraphUnit() As Integer
            Get
                Return m_GraphUnit
            End Get
            Set(ByVal Value As Integer)
                m_GraphUnit = Value
            End Set
        End Property

        Property Unit() As Integer
            Get
                Return m_Unit
            End Get
            Set(ByVal Value As Integer)
                m_Unit = Value
            End Set
        End Property

        ''' <summary>
        ''' Any Guid is accepted here, Guid.Empty included.
        ''' </summary>
        Property StandardId() As Guid
            Get
                Return m_StandardId
            End Get
            Set(ByVal Value As Guid)
                m_StandardId = Value
            End Set
        End Property

        Property CutterMaterialId() As Guid
            Get
                Return m_CutterMaterialId
            End Get
            Set(ByVal Value As Guid)
                m_CutterMaterialId = Value
            End Set
        End Property

        Property OperationId() As Guid
            Get
                Return m_OperationId
            End Get
            Set(ByVal Value As Guid)
                m_OperationId = Value
            End Set
        End Property

        Property ConditionId() As Guid
            Get
                Return m_ConditionId
            End Get
            Set(ByVal Value As Guid)
                m_ConditionId = Value
            End Set
        End Property

        Property ClassId() As Guid
            Get
                Return m_ClassId
            End Get
            Set(ByVal Value As Guid)
                m_ClassId = Value
            End Set
        End Property

        ''' <summary>
        ''' CalculatorLeft and CalculatorTop are saved under the keys of the same names, apart from
        ''' the main Left and Top.
        ''' </summary>
        Property CalculatorLeft() As Integer
            Get
                Return m_CalculatorLeft
            End Get
            Set(ByVal Value As Integer)
                m_CalculatorLeft = Value
            End Set
        End Property

        Property CalculatorTop() As Integer
            Get
                Return m_CalculatorTop
            End Get
            Set(ByVal Value As Integer)
                m_CalculatorTop = Value
            End Set
        End Property


        Property Top() As Integer
			Get
				Return m_Top
			End Get
			Set(ByVal Value As Integer)
				m_Top = Value
			End Set
		End Property


        Property Left() As Integer
            Get
                Return m_Left
            End Get
            Set(ByVal Value As Integer)
                m_Left = Value
            End Set
        End Property

		Property Width() As Integer
			Get
				Return m_Width
			End Get
			Set(ByVal Value As Integer)
				m_Width = Value
			End Set
        End Property


        Property Height() As Integer
            Get
                Return m_Height
            End Get
            Set(ByVal Value As Integer)
                m_Height = Value
            End Set
        End Property

        Property WindowState() As FormWindowState
            Get
                Return m_WindowState
            End Get
            Set(ByVal Value As FormWindowState)
                m_WindowState = Value
            End Set
        End Property


        ''' <summary>
        ''' The graph bounds are saved under GraphTop, GraphLeft, GraphWidth and GraphHeight.
        ''' </summary>
        Property GraphTop() As Integer
            Get
                Return m_GraphTop
            End Get
            Set(ByVal Value As Integer)
                m_GraphTop = Value
            End Set
        End Property


        Property GraphLeft() As Integer
            Get
                Return m_GraphLeft
            End Get
            Set(ByVal Value As Integer)
                m_GraphLeft = Value
            End Set
        End Property

        Property GraphWidth() As Integer
            Get
                Return m_GraphWidth
            End Get
            Set(ByVal Value As Integer)
                m_GraphWidth = Value
            End Set
        End Property


        Property GraphHeight() As Integer
            Get
                Return m_GraphHeight
            End Get
            Set(ByVal Value As Integer)
                m_GraphHeight = Value
            End Set
        End Property

#End Region

	End Class
End Namespace
