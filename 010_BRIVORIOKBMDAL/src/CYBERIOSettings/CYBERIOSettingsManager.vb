' Keeps one window's left, top, width, height and state in fields exposed as plain properties.
' Reload hands each field to GetRegSetting as its current value, which after the constructor's
' Reset is the default. Save writes all five back. Setting a property changes nothing stored until
' Save runs.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms

Namespace CYBERIOSettings
	''' <summary>
	''' Window placement of the settings screen under the "CYBERIOSettingsManager" key set. The
	''' constructor applies defaults, then saved values over them.
	''' </summary>
	Public Class CYBERIOSettingsManager

#Region " MEMBER VARIABLES "
		Private m_Left As Integer
		Private m_Top As Integer
		Private m_Width As Integer
		Private m_Height As Integer
		Private m_WindowState As FormWindowState
#End Region

#Region " CONSTRUCTORS "
		Public Sub New()
			' first initialize to default
			Reset()
			' now load from registry
			Reload()
		End Sub
#End Region

#Region " PUBLIC METHODS "
		Public Sub Reload()
			' Option Strict Off lets the returned value convert implicitly to FormWindowState, so
			' a saved 2 reads back as Maximized.
			m_WindowState = GetRegSetting("CYBERIOSettingsManager", "WindowState", m_WindowState)
			m_Left = GetRegSetting("CYBERIOSettingsManager", "Left", m_Left)
			m_Top = GetRegSetting("CYBERIOSettingsManager", "Top", m_Top)
			m_Width = GetRegSetting("CYBERIOSettingsManager", "Width", m_Width)
			m_Height = GetRegSetting("CYBERIOSettingsManager", "Height", m_Height)
		End Sub

		Public Sub Save()
			' CInt stores the enum's integer value, which is the form Reload converts back.
			SaveRegSetting("CYBERIOSettingsManager", "WindowState", CInt(m_WindowState))
			SaveRegSetting("CYBERIOSettingsManager", "Left", m_Left)
			SaveRegSetting("CYBERIOSettingsManager", "Top", m_Top)
			SaveRegSetting("CYBERIOSettingsManager", "Width", m_Width)
			SaveRegSetting("CYBERIOSettingsManager", "Height", m_Height)
        End Sub

		Public Sub Reset()
			' Calling Reset later only changes the fields; stored values stay as they are until
			' Save.
			m_WindowState = FormWindowState.Maximized
			m_Left = 50
			m_Top = 50
			m_Width = 400
			m_Height = 400
        End Sub
#End Region

#Region " PUBLIC PROPERTIES "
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
