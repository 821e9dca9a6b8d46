' Keeps process list options: a maximum count, a ranked or unranked return style and four Boolean
' switches. The constructor applies Reset's defaults and then Reload, which passes each current
' field to GetRegSetting. Save writes all six fields back, and the properties only touch fields in
' memory.
Namespace CYBERIOSettings
	Public Class ProcessManager
        Private m_MaxProcesses As Integer
        Private m_ProcessListReturnStyle As ProcessReturnStyle
        Private m_ApplySelectedToAllFeatures As Boolean
        Private m_PromptToSaveChanges As Boolean
        Private m_AutoSaveDirtyProcesses As Boolean
        Private m_FilterProcessesByMaterial As Boolean
		''' <summary>
		''' Reset comes first so each GetRegSetting call in Reload receives its default, for example
		''' 100 for MaxProcesses, instead of 0.
		''' </summary>
		Public Sub New()
			' first initialize to default
			Reset()
			' now load from registry
			Reload()
		End Sub
		Public Sub Reload()
			m_MaxProcesses = GetRegSetting("ProcessManager", "MaxProcesses", m_MaxProcesses)
			' The returned value is assigned to the enum field directly, so a stored 0 maps to
			' Ranked and 1 to Unranked.
			m_ProcessListReturnStyle = GetRegSetting("ProcessManager", "ProcessListReturnStyle", m_ProcessListReturnStyle)
			' These flags are assigned straight from the stored value, without the CInt step used
			' in CYBERIOManager.
			m_ApplySelectedToAllFeatures = GetRegSetting("ProcessManager", "ApplySelectedToAllFeatures", m_ApplySelectedToAllFeatures)
            m_PromptToSaveChanges = GetRegSetting("ProcessManager", "PromptToSaveChanges", m_PromptToSaveChanges)
            m_AutoSaveDirtyProcesses = GetRegSetting("ProcessManager", "AutoSaveDirtyProcesses", m_AutoSaveDirtyProcesses)
            m_FilterProcessesByMaterial = GetRegSetting("ProcessManager", "FilterProcessesByMaterial", m_FilterProcessesByMaterial)
		End Sub
		Public Sub Save()
			SaveRegSetting("ProcessManager", "MaxProcesses", m_MaxProcesses)
			' CInt writes the enum as its integer, the form Reload assigns back into
			' ProcessReturnStyle.
			SaveRegSetting("ProcessManager", "ProcessListReturnStyle", CInt(m_ProcessListReturnStyle))
            SaveRegSetting("ProcessManager", "ApplySelectedToAllFeatures", m_ApplySelectedToAllFeatures)
            SaveRegSetting("ProcessManager", "PromptToSaveChanges", m_PromptToSaveChanges)
            SaveRegSetting("ProcessManager", "AutoSaveDirtyProcesses", m_AutoSaveDirtyProcesses)
            SaveRegSetting("ProcessManager", "FilterProcessesByMaterial", m_FilterProcessesByMaterial)
        End Sub
		Public Sub Reset()
            ' Defaults: MaxProcesses 100, ranked results and PromptToSaveChanges on, with the
            ' other three switches off.
            m_MaxProcesses = 100
            m_ProcessListReturnStyle = ProcessReturnStyle.Ranked
            m_ApplySelectedToAllFeatures = False
            m_PromptToSaveChanges = True
            m_AutoSaveDirtyProcesses = False
            m_FilterProcessesByMaterial = False
        End Sub
        ''' <summary>
        ''' None of these setters checks its value, so MaxProcesses accepts 0 or a negative number
        ''' as readily as 100.
        ''' </summary>
        Property MaxProcesses() As Integer
            Get
                Return m_MaxProcesses
            End Get
            Set(ByVal Value As Integer)
                m_MaxProcesses = Value
            End Set
        End Property
        Property ProcessListReturnStyle() As ProcessReturnStyle
            Get
                Return m_ProcessListReturnStyle
            End Get
            Set(ByVal Value As ProcessReturnStyle)
                m_ProcessListReturnStyle = Value
            End Set
        End Property
        Property ApplySelectedToAllFeatures() As Boolean
            Get
                Return m_ApplySelectedToAllFeatures
            End Get
            Set(ByVal Value As Boolean)
                m_ApplySelectedToAllFeatures = Value
            End Set
        End Property
        Property PromptToSaveChanges() As Boolean
            Get
                Return m_PromptToSaveChanges
            End Get
            Set(ByVal Value As Boolean)
                m_PromptToSaveChanges = Value
            End Set
        End Property
        Property AutoSaveDirtyProcesses() As Boolean
            Get
                Return m_AutoSaveDirtyProcesses
            End Get
            Set(ByVal Value As Boolean)
                m_AutoSaveDirtyProcesses = Value
            End Set
        End Property
        Property FilterProcessesByMaterial() As Boolean
            Get
                Return m_FilterProcessesByMaterial
            End Get
            Set(ByVal Value As Boolean)
                m_FilterProcessesByMaterial = Value
            End Set
        End Property
		''' <summary>
		''' With no explicit values, Ranked is 0 and Unranked is 1. Inserting a member in front of
		''' them would change the meaning of integers already saved by Save.
		''' </summary>
		Enum ProcessReturnStyle
			Ranked
			Unranked
		End Enum
	End Class
End Namespace
