' Holds one window's placement, the visibility of a property grid's help and toolbar and of
' variable and property panes, three Guid selections, three integer filters and a list of strings.
' The constructor runs Reset and then Reload, so every field, including a fresh empty Values
' collection, holds a value before Reload starts. Save writes every one of the seventeen fields
' under its own key. The properties only read and write fields, so changes stay in memory until
' Save.
Option Strict Off
Option Explicit On
Imports System.Collections.Specialized
Imports System.Windows.Forms

Namespace CYBERIOSettings
	Partial Public Class CYBERIOPartFeaturesProcessesManager
#Region " MEMBER VARIABLES "
        ''' <summary>
        ''' Values can be set to Nothing through its setter. Save checks for that and then writes an
        ''' empty string.
        ''' </summary>
        Private m_Values As StringCollection
        Private m_UnitFilter As Integer
        Private m_espFeatureTypeFilter As Integer
        Private m_FeatureViewFilter As Integer
        ''' <summary>
        ''' Reset gives these three Guids fresh random values, so two new instances differ here
        ''' unless the ids are later assigned.
        ''' </summary>
        Private m_FeatureTypeId As Guid
        Private m_KeyId As Guid
        Private m_PartId As Guid
        Private m_PropertyGridHelpVisible As Boolean
        Private m_PropertyGridToolbarVisible As Boolean
        Private m_VariablesVisible As Boolean
        Private m_PropertiesVisible As Boolean
        Private m_VariableCardView As Boolean
		Private m_Left As Integer
        Private m_Top As Integer
		Private m_Width As Integer
		Private m_Height As Integer
		Private m_WindowState As FormWindowState
#End Region

#Region " CONSTRUCTORS "
		''' <summary>
		''' Reset must come first so Reload runs against initialized fields, among them a Values
		''' collection that is not Nothing.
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
		''' Everything is written under the "CYBERIOPartFeaturesProcessesManager" key set. Guids go out
		''' as text and Values as one joined string.
		''' </summary>
		Public Sub Save()
			' WindowState is written as its integer value, for example Maximized as 2.
			SaveRegSetting("CYBERIOPartFeaturesProcessesManager", "WindowState", CInt(m_WindowState))
			SaveRegSetting("CYBERIOPartFeaturesProcessesManager", "Left", m_Left)
			SaveRegSetting("CYBERIOPartFeaturesProcessesManager", "Top", m_Top)
			SaveRegSetting("CYBERIOPartFeaturesProcessesManager", "Width", m_Width)
            SaveRegSetting("CYBERIOPartFeaturesProcessesManager", "Height", m_Height)
            SaveRegSetting("CYBERIOPartFeaturesProcessesManager", "PropertyGridHelpVisible", m_PropertyGridHelpVisible)
            SaveRegSetting("CYBERIOPartFeaturesProcessesManager", "PropertyGridToolbarVisible", m_PropertyGridToolbarVisible)
            SaveRegSetting("CYBERIOPartFeaturesProcessesManager", "VariablesVisible", m_VariablesVisible)
            SaveRegSetting("CYBERIOPartFeaturesProcessesManager", "PropertiesVisible", m_PropertiesVisible)
            SaveRegSetting("CYBERIOPartFeaturesProcessesManager", "VariableCardView", m_VariableCardView)
            ' Guid.ToString with no format gives the hyphenated "D" form: 32 hex digits in five
            ' groups, 36 characters in all.
            SaveRegSetting("CYBERIOPartFeaturesProcessesManager", "FeatureTypeId", m_FeatureTypeId.ToString)
            SaveRegSetting("CYBERIOPartFeaturesProcessesManager", "KeyId", m_KeyId.ToString)
            SaveRegSetting("CYBERIOPartFeaturesProcessesManager", "PartId", m_PartId.ToString)
            SaveRegSetting("CYBERIOPartFeaturesProcessesManager", "UnitFilter", m_UnitFilter)
            SaveRegSetting("CYBERIOPartFeaturesProcessesManager", "espFeatureTypeFilter", m_espFeatureTypeFilter)
            SaveRegSetting("CYBERIOPartFeaturesProcessesManager", "FeatureViewFilter", m_FeatureViewFilter)
            ' The check reads the Values property while the loop reads m_Values, and both refer to
            ' the same field.
            If Not Values Is Nothing Then
                Dim index As Integer
                ' Example: Values holding "A", "B", "C" appends "A" at index 1, then ",B" and
                ' ",C", so "A,B,C" is saved. An empty collection never enters the loop and saves
                ' "". Nothing is escaped, so any commas inside an item stay in the text as they
                ' are.
                Dim strValues As New System.Text.StringBuilder
                index = 1
                Dim value As String
                Dim enumVal As StringEnumerator = m_Values.GetEnumerator
                While enumVal.MoveNext
                    value = enumVal.Current
                    ' Only the first item goes in without a leading comma. index counts items from
                    ' 1 and serves no other purpose.
                    If index = 1 Then
                        strValues.Append(value)
                    Else
                        strValues.Append(",").Append(value)
                    End If
                    index = index + 1
                End While
                SaveRegSetting("CYBERIOPartFeaturesProcessesManager", "Values", strValues.ToString)
            Else
                ' Nothing and an empty collection both end up stored as the same empty string.
                SaveRegSetting("CYBERIOPartFeaturesProcessesManager", "Values", "")
            End If
        End Sub

		Public Sub Reset()
			m_WindowState = FormWindowState.Maximized
			m_Left = 50
			m_Top = 50
			m_Width = 400
            m_Height = 400
            ' Pane defaults: property grid help, toolbar and properties are shown, and variables
            ' are hidden and not in card view.
            m_PropertyGridHelpVisible = True
            m_PropertyGridToolbarVisible = True
            m_VariablesVisible = False
            m_PropertiesVisible = True
            m_VariableCardView = False
            ' NewGuid gives each instance its own random ids rather than a shared or zero value.
            m_FeatureTypeId = Guid.NewGuid
            m_KeyId = Guid.NewGuid
            m_PartId = Guid.NewGuid()
            ' Filter defaults: UnitFilter and espFeatureTypeFilter 0, FeatureViewFilter 1.
            m_UnitFilter = 0
            m_espFeatureTypeFilter = 0
            m_FeatureViewFilter = 1
            ' A new empty collection, so Values is not Nothing right after Reset, and Save joins
            ' zero items into "".
            m_Values = New StringCollection
        End Sub
        ''' <summary>
        ''' The getter returns the live collection itself, so items a caller adds to it change what
        ''' Save writes. The setter replaces the collection outright, Nothing included.
        ''' </summary>
        Public Property Values() As StringCollection
            Get
                Return m_Values
            End Get
            Set(ByVal Value As StringCollection)
                m_Values = Value
            End Set
        End Property
        ''' <summary>
        ''' UnitFilter, like every property here, accepts any value without a range check.
        ''' </summary>
        Public Property UnitFilter() As Integer
            Get
                Return m_UnitFilter
            End Get
            Set(ByVal Value As Integer)
                m_UnitFilter = Value
            End Set
        End Property
#End Region

#Region " PUBLIC PROPERTIES "
        Public Property espFeatureTypeFilter() As Integer
            Get
                Return m_espFeatureTypeFilter
            End Get
            Set(ByVal Value As Integer)
                m_espFeatureTypeFilter = Value
            End Set
        End Property
        Public Property FeatureViewFilter() As Integer
            Get
                Return m_FeatureViewFilter
            End Get
            Set(ByVal Value As Integer)
                m_FeatureViewFilter = Value
            End Set
        End Property
        Public Property FeatureTypeId() As Guid
            Get
                Return m_FeatureTypeId
            End Get
            Set(ByVal Value As Guid)
                m_FeatureTypeId = Value
            End Set
        End Property
        Public Property KeyId() As Guid
            Get
                Return m_KeyId
            End Get
            Set(ByVal Value As Guid)
                m_KeyId = Value
            End Set
        End Property
        Public Property PartId() As Guid
            Get
                Return m_PartId
            End Get
            Set(ByVal Value As Guid)
                m_PartId = Value
            End Set
        End Property
		Public Property PropertyGridHelpVisible() As Boolean
			Get
				Return m_PropertyGridHelpVisible
			End Get
			Set(ByVal Value As Boolean)
				m_PropertyGridHelpVisible = Value
			End Set
		End Property
        Public Property PropertyGridToolbarVisible() As Boolean
            Get
                Return m_PropertyGridToolbarVisible
            End Get
            Set(ByVal Value As Boolean)
                m_PropertyGridToolbarVisible = Value
            End Set
        End Property
        Public Property VariablesVisible() As Boolean
            Get
                Return m_VariablesVisible
            End Get
            Set(ByVal Value As Boolean)
                m_VariablesVisible = Value
            End Set
        End Property
        Public Property PropertiesVisible() As Boolean
            Get
                Return m_PropertiesVisible
            End Get
            Set(ByVal Value As Boolean)
                m_PropertiesVisible = Value
            End Set
        End Property
        Public Property VariableCardView() As Boolean
            Get
                Return m_VariableCardView
            End Get
            Set(ByVal Value As Boolean)
                m_VariableCardView = Value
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
