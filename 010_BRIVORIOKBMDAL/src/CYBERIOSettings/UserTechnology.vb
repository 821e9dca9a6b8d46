' Stores technology-page options, a flag and a default unit for new technology, under the
' "Technology" registry key, and can empty the folder holding the last user settings files.
' Construction resets and then reloads like the other groups; the unit enum is stored as its
' integer value.
Imports System.IO
Imports BRIVORIO.KBMDAL.IxriRia
Imports BRIVORIO.KBMDAL.Database.DataBaseConstants

Namespace CYBERIOSettings
    Public Class UserTechnology
        Private m_LoadLastUserSettings As Boolean
        Private m_DefaultNewTechnologyUnit As espUnit
        Public Sub New()
            Me.Reset()
            Me.Reload()
        End Sub
        Public Sub Reload()
            m_LoadLastUserSettings = CBool(Settings.GetRegSetting("Technology", "LoadLastUserSettings", m_LoadLastUserSettings))
            ' The enum default goes in as fallback, and the result is converted with CInt and then
            ' implicitly back to espUnit. A failed read yields Nothing, which becomes 0 after
            ' CInt.
            m_DefaultNewTechnologyUnit = CInt(Settings.GetRegSetting("Technology", "DefaultNewTechnologyUnit", m_DefaultNewTechnologyUnit))
        End Sub
        Public Sub Save()
            Settings.SaveRegSetting("Technology", "LoadLastUserSettings", m_LoadLastUserSettings)
            ' Written as an Integer so the stored value matches what Reload reads back with CInt.
            Settings.SaveRegSetting("Technology", "DefaultNewTechnologyUnit", CInt(m_DefaultNewTechnologyUnit))
        End Sub
        Public Sub Reset()
            m_LoadLastUserSettings = False
            m_DefaultNewTechnologyUnit = espUnit.espInch
        End Sub
        ''' <summary>
        ''' Recomputed from the user data path on each read; it is not cached or saved with the
        ''' other values.
        ''' </summary>
        Public ReadOnly Property LastUserSettingsFolder() As String
            Get
                Return EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.TechnologyLastUserSettingsFolder)
            End Get
        End Property
        Public Property LoadLastUserSettings() As Boolean
            Get
                Return m_LoadLastUserSettings
            End Get
            Set(ByVal value As Boolean)
                m_LoadLastUserSettings = value
            End Set
        End Property
        Public Property DefaultNewTechnologyUnit() As espUnit
            Get
                Return m_DefaultNewTechnologyUnit
            End Get
            Set(ByVal value As espUnit)
                m_DefaultNewTechnologyUnit = value
            End Set
        End Property
        ''' <summary>
        ''' Deletes only the files directly inside the folder, not its subfolders. A failure on one
        ''' file is recorded and the loop goes on, so only the last error is reported, and a missing
        ''' folder is reported as DirectoryNotFoundException. Errors are not thrown to the caller;
        ''' they appear only in the message box.
        ''' </summary>
        Public Sub ClearUserDefaultFiles()
            Dim espritTechLastUserSettingsFolder As String = LastUserSettingsFolder
            Dim ex As Exception = Nothing
            Dim dir As New DirectoryInfo(espritTechLastUserSettingsFolder)
            If dir.Exists Then
                If Directory.Exists(espritTechLastUserSettingsFolder) Then
                    For Each file As FileInfo In dir.GetFiles
                        Try
                            file.Delete()
                        Catch ee As Exception
                            ex = ee
                        End Try
                    Next
                End If
            Else
                ex = New DirectoryNotFoundException
            End If
            If ex IsNot Nothing Then
                System.Windows.Forms.MessageBox.Show("Error deleting tech page defaults." & vbCrLf & vbCrLf & ex.Message, AppName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            End If

        End Sub
    End Class

End Namespace
