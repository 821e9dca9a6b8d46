' Gathers every settings group (database, processes, speeds and feeds, technology, rebuild,
' colors, rule processor, import/export and the manager groups) behind one object and passes
' Reload, Reset and Save on to each of them in a fixed order. Groups are created lazily by their
' property getters, so the first Reload, Reset or Save also builds any group not yet touched. The
' shared SaveRegSetting and GetRegSetting helpers give all groups one registry subtree under the
' current user. They catch registry exceptions, so those are not passed on to the caller.
Imports BRIVORIO.KBMDAL.IxriRia
Namespace CYBERIOSettings
    Public Class Settings

        ''' <summary>
        ''' Each backing field stays Nothing until its property getter first runs. A setter replaces
        ''' the cached instance, and assigning Nothing makes the next get build a fresh one.
        ''' </summary>
        Private m_CYBERIOPartFeaturesProcessesManager As CYBERIOPartFeaturesProcessesManager
        Private m_CYBERIOSettingsManager As CYBERIOSettingsManager
        Private m_RuleProcessor As RuleProcessor
        Private m_ImportExport As ImportExport
        Private m_CYBERIOSpeedFeedManager As CYBERIOSpeedFeedManager
        Private m_CYBERIODefaultsManager As CYBERIODefaultsManager
        Private m_CYBERIOCuttingToolManager As CYBERIOCuttingToolManager
        Private m_CYBERIOManager As CYBERIOManager
        Private m_ProcessManager As ProcessManager
        Private m_Database As DataBase
        Private m_Speedsfeeds As SpeedFeeds
        Private m_Colors As Colors
        Private m_Rebuild As Rebuild
        Private m_UserTechnology As UserTechnology
        ''' <summary>
        ''' Only the application's My.Settings store is reloaded here; the groups are built later,
        ''' on first property access.
        ''' </summary>
        Public Sub New()
            My.Settings.Reload()
        End Sub
        ''' <summary>
        ''' Going through the properties means a group not yet created is built here. For the groups
        ''' whose constructors call Reset and Reload, that load is followed by this second Reload.
        ''' </summary>
        Public Sub Reload()
            Me.DataBase.Reload()
            Me.ProcessManager.Reload()
            Me.Speedsfeeds.Reload()
            Me.UserTechnology.Reload()
            Me.Rebuild.Reload()
            Me.Colors.Reload()
            Me.CYBERIOCuttingToolManager.Reload()
            Me.CYBERIODefaultsManager.Reload()
            Me.CYBERIOManager.Reload()
            Me.CYBERIOPartFeaturesProcessesManager.Reload()
            Me.CYBERIOSettingsManager.Reload()
            Me.CYBERIOSpeedFeedManager.Reload()
            Me.RuleProcessor.Reload()
            Me.ImportExport.Reload()
        End Sub
        ''' <summary>
        ''' Restores defaults in memory only; callers must call Save afterwards for the defaults to
        ''' be written back.
        ''' </summary>
        Public Sub Reset()
            Me.DataBase.Reset()
            Me.ProcessManager.Reset()
            Me.Speedsfeeds.Reset()
            Me.UserTechnology.Reset()
            Me.Rebuild.Reset()
            Me.Colors.Reset()
            Me.CYBERIOCuttingToolManager.Reset()
            Me.CYBERIODefaultsManager.Reset()
            Me.CYBERIOManager.Reset()
            Me.CYBERIOPartFeaturesProcessesManager.Reset()
            Me.CYBERIOSettingsManager.Reset()
            Me.CYBERIOSpeedFeedManager.Reset()
            Me.RuleProcessor.Reset()
            Me.ImportExport.Reset()
        End Sub
        ''' <summary>
        ''' My.Settings is written first, then each group in the same order as Reload and Reset.
        ''' Writes made through SaveRegSetting swallow their errors, so one failing value does not
        ''' stop the rest.
        ''' </summary>
        Public Sub Save()
            My.Settings.Save()
            Me.DataBase.Save()
            Me.ProcessManager.Save()
            Me.Speedsfeeds.Save()
            Me.UserTechnology.Save()
            Me.Rebuild.Save()
            Me.Colors.Save()
            Me.CYBERIOCuttingToolManager.Save()
            Me.CYBERIODefaultsManager.Save()
            Me.CYBERIOManager.Save()
            Me.CYBERIOPartFeaturesProcessesManager.Save()
            Me.CYBERIOSettingsManager.Save()
            Me.CYBERIOSpeedFeedManager.Save()
            Me.RuleProcessor.Save()
            Me.ImportExport.Save()
        End Sub
        ''' <summary>
        ''' Writes Value under the given subkey of the fixed knowledge-base path in the current-user
        ''' hive. When that hive cannot be written the call returns without doing anything. Any
        ''' exception from the write is caught and dropped, so callers get no signal that a value
        ''' was not saved.
        ''' </summary>
        Friend Shared Sub SaveRegSetting(ByVal KeyName As String, ByVal ValueName As String, ByVal Value As Object)
            If Not Registry.CanWriteKeys(Registry.RootNode.CurrentUser) Then Exit Sub
            Try
                Registry.SetRegValue(Registry.RootNode.CurrentUser, "Software\D.P.Technology\esprit\Knowledgebase\" & KeyName, ValueName, Value)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' DefaultValue is handed to Registry.GetRegValue together with the key and value names. If
        ''' the read throws, this returns Nothing instead of DefaultValue, and callers converting
        ''' with CBool or CInt get False or 0. Example: Rebuild.RebuildOperations would read as
        ''' False after a failed read even though its default is True.
        ''' </summary>
        Friend Shared Function GetRegSetting(ByVal KeyName As String, ByVal ValueName As String, ByVal DefaultValue As Object) As Object
            Try
                Return Registry.GetRegValue(Registry.RootNode.CurrentUser, "Software\D.P.Technology\esprit\Knowledgebase\" & KeyName, ValueName, DefaultValue)
            Catch ex As Exception
            End Try
            Return Nothing
        End Function


#Region "Groups"
        ''' <summary>
        ''' Every group property below follows one pattern: the getter creates the group on first
        ''' use and caches it, so repeated reads return the same instance until the setter replaces
        ''' it.
        ''' </summary>
        Public Property CYBERIOPartFeaturesProcessesManager() As CYBERIOPartFeaturesProcessesManager
            Get
                If m_CYBERIOPartFeaturesProcessesManager Is Nothing Then
                    m_CYBERIOPartFeaturesProcessesManager = New CYBERIOPartFeaturesProcessesManager
                End If
                Return m_CYBERIOPartFeaturesProcessesManager
            End Get
            Set(ByVal value As CYBERIOPartFeaturesProcessesManager)
                m_CYBERIOPartFeaturesProcessesManager = value
            End Set
        End Property
        Public Property CYBERIOSettingsManager() As CYBERIOSettingsManager
            Get
                If m_CYBERIOSettingsManager Is Nothing Then
                    m_CYBERIOSettingsManager = New CYBERIOSettingsManager
                End If
                Return m_CYBERIOSettingsManager
            End Get
            Set(ByVal value As CYBERIOSettingsManager)
                m_CYBERIOSettingsManager = value
            End Set
        End Property
        Public Property RuleProcessor() As RuleProcessor
            Get
                If m_RuleProcessor Is Nothing Then
                    m_RuleProcessor = New RuleProcessor
                End If
                Return m_RuleProcessor
            End Get
            Set(ByVal value As RuleProcessor)
                m_RuleProcessor = value
            End Set
        End Property
        Public Property ImportExport() As ImportExport
            Get
                If m_ImportExport Is Nothing Then
                    m_ImportExport = New ImportExport
                End If
                Return m_ImportExport
            End Get
            Set(ByVal value As ImportExport)
                m_ImportExport = value
            End Set
        End Property
        Public Property CYBERIOSpeedFeedManager() As CYBERIOSpeedFeedManager
            Get
                If m_CYBERIOSpeedFeedManager Is Nothing Then
                    m_CYBERIOSpeedFeedManager = New CYBERIOSpeedFeedManager
                End If
                Return m_CYBERIOSpeedFeedManager
            End Get
            Set(ByVal value As CYBERIOSpeedFeedManager)
                m_CYBERIOSpeedFeedManager = value
            End Set
        End Property

        Public Property CYBERIODefaultsManager() As CYBERIODefaultsManager
            Get
                If m_CYBERIODefaultsManager Is Nothing Then
                    m_CYBERIODefaultsManager = New CYBERIODefaultsManager
                End If
                Return m_CYBERIODefaultsManager
            End Get
            Set(ByVal value As CYBERIODefaultsManager)
                m_CYBERIODefaultsManager = value
            End Set
        End Property
        Public Property CYBERIOCuttingToolManager() As CYBERIOCuttingToolManager
            Get
                If m_CYBERIOCuttingToolManager Is Nothing Then
                    m_CYBERIOCuttingToolManager = New CYBERIOCuttingToolManager
                End If
                Return m_CYBERIOCuttingToolManager
            End Get
            Set(ByVal value As CYBERIOCuttingToolManager)
                m_CYBERIOCuttingToolManager = value
            End Set
        End Property
        Public Property CYBERIOManager() As CYBERIOManager
            Get
                If m_CYBERIOManager Is Nothing Then
                    m_CYBERIOManager = New CYBERIOManager
                End If
                Return m_CYBERIOManager
            End Get
            Set(ByVal value As CYBERIOManager)
                m_CYBERIOManager = value
            End Set
        End Property
        Public Property ProcessManager() As ProcessManager
            Get
                If m_ProcessManager Is Nothing Then
                    m_ProcessManager = New ProcessManager
                End If
                Return m_ProcessManager
            End Get
            Set(ByVal value As ProcessManager)
                m_ProcessManager = value
            End Set
        End Property

        Public Property DataBase() As DataBase
            Get
                If m_Database Is Nothing Then
                    m_Database = New DataBase
                End If
                Return m_Database
            End Get
            Set(ByVal value As DataBase)
                m_Database = value
            End Set
        End Property
        Public Property Speedsfeeds() As SpeedFeeds
            Get
                If m_Speedsfeeds Is Nothing Then
                    m_Speedsfeeds = New SpeedFeeds
                End If
                Return m_Speedsfeeds
            End Get
            Set(ByVal value As SpeedFeeds)
                m_Speedsfeeds = value
            End Set
        End Property
        Public Property Colors() As Colors
            Get
                If m_Colors Is Nothing Then
                    m_Colors = New Colors
                End If
                Return m_Colors
            End Get
            Set(ByVal value As Colors)
                m_Colors = value
            End Set
        End Property
        Public Property Rebuild() As Rebuild
            Get
                If m_Rebuild Is Nothing Then
                    m_Rebuild = New Rebuild
                End If
                Return m_Rebuild
            End Get
            Set(ByVal value As Rebuild)
                m_Rebuild = value
            End Set
        End Property
        Public Property UserTechnology() As UserTechnology
            Get
                If m_UserTechnology Is Nothing Then
                    m_UserTechnology = New UserTechnology
                End If
                Return m_UserTechnology
            End Get
            Set(ByVal value As UserTechnology)
                m_UserTechnology = value
            End Set
        End Property
#End Region

    End Class
End Namespace
