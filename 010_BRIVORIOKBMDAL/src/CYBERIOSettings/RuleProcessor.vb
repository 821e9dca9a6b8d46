' Keeps the rule-processor options. Two per-user folder paths come from the user data-path helpers
' rather than the registry, and one flag is kept under the "RuleProcessor" registry key. As with
' the other setting groups, construction resets and then reloads. Save writes the folders back
' through SetUserDataPath and the flag through Settings.SaveRegSetting.
Imports BRIVORIO.KBMDAL.IxriRia
Imports BRIVORIO.RunOnceSetup.IxriRia.EspritInfo
Namespace CYBERIOSettings
    Public Class RuleProcessor
        Private m_UserCYBERIORulesFolder As String
        Private m_UserKBMVBModulesFolder As String
        Private m_ShowKBMVBAProject As Boolean
        Public Sub New()
            Me.Reset()
            Me.Reload()
        End Sub
        ''' <summary>
        ''' The folders are read again from the user data paths, which discards unsaved property
        ''' edits. The flag uses its current value as fallback, and a Nothing from a failed read
        ''' converts implicitly to False.
        ''' </summary>
        Public Sub Reload()
            m_UserCYBERIORulesFolder = GetUserDataPath(ESPRITDataPaths.CYBERIORulesFolder)
            m_UserKBMVBModulesFolder = GetUserDataPath(ESPRITDataPaths.KBMVBModulesFolder)
            m_ShowKBMVBAProject = Settings.GetRegSetting("RuleProcessor", "ShowKBMVBAProject", m_ShowKBMVBAProject)
        End Sub
        Public Sub Save()
            SetUserDataPath(ESPRITDataPaths.CYBERIORulesFolder, m_UserCYBERIORulesFolder)
            SetUserDataPath(ESPRITDataPaths.KBMVBModulesFolder, m_UserKBMVBModulesFolder)
            Settings.SaveRegSetting("RuleProcessor", "ShowKBMVBAProject", m_ShowKBMVBAProject)
        End Sub
        ''' <summary>
        ''' The folders come from the same calls Reload uses, so a reset only returns them to what
        ''' is currently stored; only the flag gets a hard-coded default.
        ''' </summary>
        Public Sub Reset()
            m_UserCYBERIORulesFolder = EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.CYBERIORulesFolder)
            m_UserKBMVBModulesFolder = EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.KBMVBModulesFolder)
            m_ShowKBMVBAProject = False
        End Sub
        Public Property UserCYBERIORulesFolder() As String
            Get
                Return m_UserCYBERIORulesFolder
            End Get
            Set(ByVal value As String)
                m_UserCYBERIORulesFolder = value
            End Set
        End Property
        Public Property UserKBMVBModulesFolder() As String
            Get
                Return m_UserKBMVBModulesFolder
            End Get
            Set(ByVal value As String)
                m_UserKBMVBModulesFolder = value
            End Set
        End Property
        ''' <summary>
        ''' Read-only and recomputed on each access from the application data path, unlike the
        ''' per-user folder held in UserCYBERIORulesFolder.
        ''' </summary>
        Public ReadOnly Property ESPRITKBMRulesFolder() As String
            Get
                Return EspritInfo.GetAppDataPath(EspritInfo.ESPRITDataPaths.CYBERIORulesFolder)
            End Get
        End Property
        Public Property ShowKBMVBAProject() As Boolean
            Get
                Return m_ShowKBMVBAProject
            End Get
            Set(ByVal value As Boolean)
                m_ShowKBMVBAProject = value
            End Set
        End Property

    End Class
End Namespace
