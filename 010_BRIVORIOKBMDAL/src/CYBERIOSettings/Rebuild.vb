' Holds five rebuild option flags and keeps them under the "Rebuild" registry key through the
' shared helpers on Settings. The constructor runs Reset before Reload, so the hard-coded defaults
' become the fallbacks handed to GetRegSetting. The properties change only the in-memory fields.
' Nothing reaches the registry until Save is called.
Namespace CYBERIOSettings

    Public Class Rebuild
        Private m_RefreshLinkedTools As Boolean
        Private m_RebuildFeaturesFromCYBERIO As Boolean
        Private m_RebuildOperations As Boolean
        Private m_ProcessRulesOnOpRebuild As Boolean
        Private m_ProcessSelectedOnly As Boolean
        ''' <summary>
        ''' Order matters: without Reset first, Reload would pass the fields' initial False values
        ''' as fallbacks, and RebuildOperations would default to False instead of True.
        ''' </summary>
        Public Sub New()
            Me.Reset()
            Me.Reload()
        End Sub
        ''' <summary>
        ''' Each field's current value is passed as its fallback, so a value missing from the
        ''' registry leaves the field as it is, including edits not yet saved. If the read throws,
        ''' GetRegSetting returns Nothing and CBool turns that into False, not into the previous
        ''' value.
        ''' </summary>
        Public Sub Reload()
            m_RefreshLinkedTools = CBool(Settings.GetRegSetting("Rebuild", "RefreshLinkedTools", m_RefreshLinkedTools))
            m_RebuildFeaturesFromCYBERIO = CBool(Settings.GetRegSetting("Rebuild", "RebuildFeaturesFromCYBERIO", m_RebuildFeaturesFromCYBERIO))
            m_RebuildOperations = CBool(Settings.GetRegSetting("Rebuild", "RebuildOperations", m_RebuildOperations))
            m_ProcessRulesOnOpRebuild = CBool(Settings.GetRegSetting("Rebuild", "ProcessRulesOnOpRebuild", m_ProcessRulesOnOpRebuild))
            m_ProcessSelectedOnly = CBool(Settings.GetRegSetting("Rebuild", "ProcessSelectedOnly", m_ProcessSelectedOnly))
        End Sub
        ''' <summary>
        ''' Writes all five flags, whether or not they changed; a failed write is dropped silently
        ''' inside SaveRegSetting.
        ''' </summary>
        Public Sub Save()
            Settings.SaveRegSetting("Rebuild", "RefreshLinkedTools", m_RefreshLinkedTools)
            Settings.SaveRegSetting("Rebuild", "RebuildFeaturesFromCYBERIO", m_RebuildFeaturesFromCYBERIO)
            Settings.SaveRegSetting("Rebuild", "RebuildOperations", m_RebuildOperations)
            Settings.SaveRegSetting("Rebuild", "ProcessRulesOnOpRebuild", m_ProcessRulesOnOpRebuild)
            Settings.SaveRegSetting("Rebuild", "ProcessSelectedOnly", m_ProcessSelectedOnly)
        End Sub
        ''' <summary>
        ''' Works in memory only: every flag becomes False except RebuildOperations, and Save must
        ''' follow for the defaults to be stored.
        ''' </summary>
        Public Sub Reset()
            m_RefreshLinkedTools = False
            m_RebuildFeaturesFromCYBERIO = False
            m_RebuildOperations = True
            m_ProcessRulesOnOpRebuild = False
            m_ProcessSelectedOnly = False
        End Sub
        Public Property RefreshLinkedTools() As Boolean
            Get
                Return m_RefreshLinkedTools
            End Get
            Set(ByVal value As Boolean)
                m_RefreshLinkedTools = value
            End Set
        End Property
        Public Property RebuildFeaturesFromCYBERIO() As Boolean
            Get
                Return m_RebuildFeaturesFromCYBERIO
            End Get
            Set(ByVal value As Boolean)
                m_RebuildFeaturesFromCYBERIO = value
            End Set
        End Property
        Public Property RebuildOperations() As Boolean
            Get
                Return m_RebuildOperations
            End Get
            Set(ByVal value As Boolean)
                m_RebuildOperations = value
            End Set
        End Property
        Public Property ProcessRulesOnOpRebuild() As Boolean
            Get
                Return m_ProcessRulesOnOpRebuild
            End Get
            Set(ByVal value As Boolean)
                m_ProcessRulesOnOpRebuild = value
            End Set
        End Property
        Public Property ProcessSelectedOnly() As Boolean
            Get
                Return m_ProcessSelectedOnly
            End Get
            Set(ByVal value As Boolean)
                m_ProcessSelectedOnly = value
            End Set
        End Property
    End Class

End Namespace
