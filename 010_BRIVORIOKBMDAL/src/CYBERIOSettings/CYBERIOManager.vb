' Keeps the main window's bounds, window state and panel toggles in fields that callers read and
' change through properties. The constructor runs Reset and then Reload. Reload hands each field's
' current value to GetRegSetting, so the defaults from Reset are what every lookup receives.
' Setters change only the fields: nothing goes back to storage until Save is called, and a later
' Reload overwrites unsaved changes.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms

Namespace CYBERIOSettings
	''' <summary>
	''' Main window placement and view toggles, stored under the "CYBERIOManager" key set. A new
	''' instance holds saved values where they exist and defaults everywhere else.
	''' </summary>
	Public Class CYBERIOManager
#Region " MEMBER VARIABLES "
        ''' <summary>
        ''' The six fields from here to m_AllwaysOnTop hold the panel toggles and the explorer bar
        ''' width, and the five below hold window placement. Each field has a key in Reload and Save
        ''' with the same name minus the m_ prefix.
        ''' </summary>
        Private m_TabbedView As Boolean
        Private m_StatusBar As Boolean
        Private m_ExplorerBar As Boolean
        Private m_ExplorerBarWidth As Integer
        Private m_OutputWindow As Boolean
        Private m_AllwaysOnTop As Boolean
		Private m_Left As Integer
		Private m_Top As Integer
		Private m_Width As Integer
		Private m_Height As Integer
		Private m_WindowState As FormWindowState
#End Region

#Region " CONSTRUCTORS "
		''' <summary>
		''' Reset must run before Reload, because Reload passes the current fields into
		''' GetRegSetting. Without Reset those arguments would be 0, False and
		''' FormWindowState.Normal, the enum's zero value.
		''' </summary>
		Public Sub New()
			' first initialize to default
			Reset()
			' now load from registry
			Reload()
		End Sub
#End Region

#Region " PUBLIC METHODS "
		Public Sub Reload()
			' Under Option Strict Off the returned value converts implicitly to each field's type,
			' so a WindowState of 2 written by Save comes back as FormWindowState.Maximized.
			m_WindowState = GetRegSetting("CYBERIOManager", "WindowState", m_WindowState)
			m_Left = GetRegSetting("CYBERIOManager", "Left", m_Left)
			m_Top = GetRegSetting("CYBERIOManager", "Top", m_Top)
			m_Width = GetRegSetting("CYBERIOManager", "Width", m_Width)
			m_Height = GetRegSetting("CYBERIOManager", "Height", m_Height)
            ' CInt turns the stored value into an integer, and the implicit Integer-to-Boolean
            ' conversion then makes any nonzero value True and 0 False. For example, 1 or -1 both
            ' become True.
            m_AllwaysOnTop = CInt(GetRegSetting("CYBERIOManager", "AllwaysOnTop", m_AllwaysOnTop))
            m_OutputWindow = CInt(GetRegSetting("CYBERIOManager", "OutputWindow", m_OutputWindow))
            m_ExplorerBarWidth = GetRegSetting("CYBERIOManager", "ExplorerBarWidth", m_ExplorerBarWidth)
            m_ExplorerBar = CInt(GetRegSetting("CYBERIOManager", "ExplorerBar", m_ExplorerBar))
            m_StatusBar = CInt(GetRegSetting("CYBERIOManager", "StatusBar", m_StatusBar))
            m_TabbedView = CInt(GetRegSetting("CYBERIOManager", "TabbedView", m_TabbedView))
        End Sub

		Public Sub Save()
			' The enum is written as its underlying integer: Normal 0, Minimized 1, Maximized 2.
			SaveRegSetting("CYBERIOManager", "WindowState", CInt(m_WindowState))
			SaveRegSetting("CYBERIOManager", "Left", m_Left)
			SaveRegSetting("CYBERIOManager", "Top", m_Top)
            SaveRegSetting("CYBERIOManager", "Width", m_Width)
			SaveRegSetting("CYBERIOManager", "Height", m_Height)
            ' The Boolean flags go to SaveRegSetting as Boolean values without conversion, while
            ' Reload reads them back through CInt.
            SaveRegSetting("CYBERIOManager", "AllwaysOnTop", m_AllwaysOnTop)
            SaveRegSetting("CYBERIOManager", "OutputWindow", m_OutputWindow)
            SaveRegSetting("CYBERIOManager", "ExplorerBarWidth", m_ExplorerBarWidth)
            SaveRegSetting("CYBERIOManager", "ExplorerBar", m_ExplorerBar)
            SaveRegSetting("CYBERIOManager", "StatusBar", m_StatusBar)
            SaveRegSetting("CYBERIOManager", "TabbedView", m_TabbedView)
        End Sub

		Public Sub Reset()
			' Reset writes only the fields, so calling it on a live instance leaves stored values
			' alone until Save runs.
			m_WindowState = FormWindowState.Maximized
			m_Left = 50
			m_Top = 50
			m_Width = 400
            m_Height = 400
            m_AllwaysOnTop = False
			m_OutputWindow = False
            m_ExplorerBarWidth = 190
            m_ExplorerBar = True
            m_StatusBar = True
            m_TabbedView = True
        End Sub
#End Region

#Region " PUBLIC PROPERTIES "

        ''' <summary>
        ''' A property with no access modifier is Public in a class, so these six are as visible as
        ''' Left and the others below that say Public. Each one only reads or writes its field.
        ''' </summary>
        Property TabbedView() As Boolean
            Get
                Return m_TabbedView
            End Get
            Set(ByVal Value As Boolean)
                m_TabbedView = Value
            End Set
        End Property

        Property StatusBar() As Boolean
            Get
                Return m_StatusBar
            End Get
            Set(ByVal Value As Boolean)
                m_StatusBar = Value
            End Set
        End Property


        Property ExplorerBar() As Boolean
            Get
                Return m_ExplorerBar
            End Get
            Set(ByVal Value As Boolean)
                m_ExplorerBar = Value
            End Set
        End Property


        Property ExplorerBarWidth() As Integer
            Get
                Return m_ExplorerBarWidth
            End Get
            Set(ByVal Value As Integer)
                m_ExplorerBarWidth = Value
            End Set
        End Property

        Property OutputWindow() As Boolean
            Get
                Return m_OutputWindow
            End Get
            Set(ByVal Value As Boolean)
                m_OutputWindow = Value
            End Set
        End Property

        Property AllwaysOnTop() As Boolean
            Get
                Return m_AllwaysOnTop
            End Get
            Set(ByVal Value As Boolean)
                m_AllwaysOnTop = Value
            End Set
        End Property

		Public Property Left() As Integer
			Get
				Return m_Left
			End Get
			Set(ByVal Value As Integer)
				m_Left = Value
			End Set
		End Property

		Public Property Top() As Integer
			Get
				Return m_Top
			End Get
			Set(ByVal Value As Integer)
				m_Top = Value
			End Set
		End Property

		Public Property Width() As Integer
			Get
				Return m_Width
			End Get
			Set(ByVal Value As Integer)
				m_Width = Value
			End Set
		End Property

		Public Property Height() As Integer
			Get
				Return m_Height
			End Get
			Set(ByVal Value As Integer)
				m_Height = Value
			End Set
		End Property

		Public Property WindowState() As FormWindowState
			Get
				Return m_WindowState
			End Get
			Set(ByVal Value As FormWindowState)
				m_WindowState = Value
			End Set
		End Property

#End Region

	End Class
End Namespace
