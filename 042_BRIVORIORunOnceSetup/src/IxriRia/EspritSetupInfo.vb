' Reads installation details from the Setup key under HKEY_LOCAL_MACHINE through the Registry
' helper, and writes one flag back to it. Every property goes to the registry on each access, so a
' change made elsewhere is seen at once; unlike CYBERIODefaults, no state is cached. Most string
' properties pass an empty string as the last argument and return the helper's result as it is.
' The two user-folder names substitute a built-in name for both missing and empty values, and
' OEMInstall and AppId convert the stored text into an enum and a Guid.
Imports CallaNia.SecurityGUI


Namespace IxriRia
    Public Class EspritSetupInfo
        Private Const KeyName As String = "SOFTWARE\D.P.Technology\ESPRIT\Setup"
        Public Shared Property PreviousDBInstallFound() As Boolean
            Get
                Dim sData As String

                ' Presence is the whole test: any non-empty stored value reads as True, not only
                ' the "1" that the setter writes.
                sData = Registry.GetRegValue(Registry.RootNode.LocalMachine, KeyName, "SQLServerPreInstall", "")
                If sData <> "" Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim sData As String
                ' False is stored as an empty string rather than by removing the value, and the
                ' getter reads that the same as absent.
                sData = IIf(value, "1", "")
                Call Registry.SetRegValue(Registry.RootNode.LocalMachine, KeyName, "SQLServerPreInstall", sData)
            End Set
        End Property
        Public Shared ReadOnly Property IsBradelinEmbedded() As Boolean
            Get
                Dim data = Registry.GetRegValue(Registry.RootNode.LocalMachine, KeyName, "Embedded", "0")
                ' Only the exact text "1" counts; any other value, including "true", reads as
                ' False.
                Return CStr(data) = "1"
            End Get
        End Property
        Public Shared ReadOnly Property CompanyName() As String
            Get
                Return Registry.GetRegValue(Registry.RootNode.LocalMachine, KeyName, "CompanyName", "D.P.Technology")
            End Get
        End Property

        Public Shared ReadOnly Property UserCompanyNameFolder() As String
            Get
                Dim g_UserCompanyName = CType(Registry.GetRegValue(Registry.RootNode.LocalMachine, KeyName, "UserFolderCompanyName", "DP Technology"), String)
                ' An empty stored value is replaced too, so callers that build a folder path never
                ' get an empty segment.
                If g_UserCompanyName = "" Then g_UserCompanyName = "DP Technology"

                Return g_UserCompanyName
            End Get
        End Property
        Public Shared ReadOnly Property UserApplicationNameFolder() As String
            Get
                Dim g_UserApplicationName = CType(Registry.GetRegValue(Registry.RootNode.LocalMachine, KeyName, "UserFolderApplicationName", "ESPRIT"), String)
                If g_UserApplicationName = "" Then g_UserApplicationName = "ESPRIT"
                Return g_UserApplicationName
            End Get
        End Property

        Public Shared ReadOnly Property ProductName() As String
            Get
                Return Registry.GetRegValue(Registry.RootNode.LocalMachine, KeyName, "ProductName", "")
            End Get
        End Property
        Public Shared ReadOnly Property URLAppSupportInfo() As String
            Get
                Return CType(Registry.GetRegValue(Registry.RootNode.LocalMachine, KeyName, "AppSupportURL", ""), String)
            End Get
        End Property
        Public Shared ReadOnly Property URLAppUpdateInfo() As String
            Get
                Return CType(Registry.GetRegValue(Registry.RootNode.LocalMachine, KeyName, "AppUpdateURL", ""), String)
            End Get
        End Property
        Public Shared ReadOnly Property URLAppHome() As String
            Get
                Return CType(Registry.GetRegValue(Registry.RootNode.LocalMachine, KeyName, "AppHomeURL", ""), String)
            End Get
        End Property

        Public Shared ReadOnly Property SupportPhone() As String
            Get
                Return CType(Registry.GetRegValue(Registry.RootNode.LocalMachine, KeyName, "AppSupportPhone", ""), String)
            End Get
        End Property
        Public Shared ReadOnly Property InstallPath() As String
            Get
                Return CType(Registry.GetRegValue(Registry.RootNode.LocalMachine, KeyName, "InstallDir", ""), String)
            End Get
        End Property
        Public Shared ReadOnly Property UninstallPath() As String
            Get
                Return CType(Registry.GetRegValue(Registry.RootNode.LocalMachine, KeyName, "UninstallPath", ""), String)
            End Get
        End Property
        Public Shared ReadOnly Property InstalledBy() As String
            Get
                Return CType(Registry.GetRegValue(Registry.RootNode.LocalMachine, KeyName, "InstalledBy", ""), String)
            End Get
        End Property
        Public Shared ReadOnly Property MajorVersion() As String
            Get
                Return CType(Registry.GetRegValue(Registry.RootNode.LocalMachine, KeyName, "MajorVersion", ""), String)
            End Get
        End Property
        Public Shared ReadOnly Property ProductLanguage() As String
            Get
                Return CType(Registry.GetRegValue(Registry.RootNode.LocalMachine, KeyName, "ProductLanguage", ""), String)
            End Get
        End Property
        Public Shared ReadOnly Property LogFile() As String
            Get
                Return CType(Registry.GetRegValue(Registry.RootNode.LocalMachine, KeyName, "LogFile", ""), String)
            End Get
        End Property
        Public Shared ReadOnly Property LicenseManagerPath() As String
            Get
                Return CType(Registry.GetRegValue(Registry.RootNode.LocalMachine, KeyName, "LicenseInstallDir", ""), String)
            End Get
        End Property
        Public Shared ReadOnly Property AllUsers() As Boolean
            Get
                ' VB's string-to-Boolean conversion accepts "True" or "False" and numeric text,
                ' with any non-zero number read as True.
                Return CType(Registry.GetRegValue(Registry.RootNode.LocalMachine, KeyName, "AllUsers", ""), Boolean)
            End Get
        End Property

        Public Enum InstallType
            ESPRIT
            Dordatra
            Citizen
        End Enum
        Public Shared ReadOnly Property OEMInstall() As InstallType
            Get
                Try
                    Dim data As Object = Registry.GetRegValue(Registry.RootNode.LocalMachine, KeyName, "OEMInstall", "0")

                    ' Stored values 0, 1 and 2 map to ESPRIT, Dordatra and Citizen; any other
                    ' number, such as 7, also gives ESPRIT.
                    Select Case CType(data, Integer)
                        Case 0
                            Return InstallType.ESPRIT

                        Case 1
                            Return InstallType.Dordatra

                        Case 2
                            Return InstallType.Citizen

                        Case Else
                            Return InstallType.ESPRIT

                    End Select
                Catch ex As Exception
                    'do nothing, debugging run in VS most like
                End Try
                ' A value that cannot be read or converted to an integer, such as plain text, ends
                ' here and also yields ESPRIT.
                Return InstallType.ESPRIT
            End Get
        End Property

        Public Shared ReadOnly Property AppId() As Guid
            Get

                Dim retval = Registry.GetRegValue(Registry.RootNode.LocalMachine, KeyName, "AppId", "")
                ' The stored text goes straight to the Guid constructor, so it must be in a format
                ' that constructor accepts, or the exception reaches the caller.
                AppId = New Guid(CStr(retval))
            End Get

        End Property
    End Class
End Namespace
