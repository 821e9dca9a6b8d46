' Module-wide state: a lazily created license object and a localized-string lookup. The lookup
' sets the resource culture once, on first use, from the current language setting and returns the
' resource text for a given key.
Imports BRIVORIO.KBMDAL.IxriRia
Imports BRIVORIO.KBMDAL.LicenseUtilities
Module Globals

#Region "Members Variables"
    Private m_RCHelper As ResourceHelper
    Private m_ESPRITLicense As ESPRITLicense
#End Region

#Region "Properites"


    Private m_CultureSet As Boolean = False
    Friend ReadOnly Property [Strings](ByVal Id As String) As String
        Get
            ' The culture is read only on the first lookup; a later language change is not picked
            ' up by this process.
            If Not m_CultureSet Then
                My.Resources.Resources.Culture = ESPRITResouceUtility.GetCultureFromEspritRegistrySetting(EspritInfo.CurrentLanguageLCID)
                m_CultureSet = True
            End If
            Dim result As String = Id
            Try
                ' If GetString throws, the key itself is returned; a missing key makes GetString
                ' return Nothing, which replaces the key.
                result = My.Resources.Resources.ResourceManager.GetString(Id)
            Catch ex As Exception
            End Try
            Return result
        End Get
    End Property

    Friend Property ESPRITLicense() As ESPRITLicense
        Get
            If m_ESPRITLicense Is Nothing Then
                ' Builds a default instance whenever none is held, so this getter never returns
                ' Nothing, even after Nothing was assigned.
                m_ESPRITLicense = New ESPRITLicense(0, "", -1)
            End If
            Return m_ESPRITLicense
        End Get
        Set(ByVal value As ESPRITLicense)
            m_ESPRITLicense = value
        End Set
    End Property

    Friend ReadOnly Property AppName() As String
        Get
            Return [Strings]("AppName")
        End Get
    End Property

#End Region

End Module
