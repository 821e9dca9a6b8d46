' Reports paths, privileges and Windows details from environment variables and from registry
' values read through Registry.GetRegValue, whose "SOFTWARE\" paths also fall back to the
' wow6432node view under WOW64. Most registry-backed properties rethrow a failure as a plain
' Exception carrying only the message, while RegisteredOrganization returns "" instead.
Imports Microsoft.Win32

Namespace IxriRia
Public Class SystemInfo


    Public Shared ReadOnly Property TempPath() As String
        Get
            ' Prefers the Temp environment variable; otherwise it uses GetTempPath with the
            ' trailing separator trimmed, so callers append "\name" themselves.
            TempPath = If(Environment.GetEnvironmentVariable("Temp"), IO.Path.GetTempPath().TrimEnd(IO.Path.DirectorySeparatorChar))
        End Get
    End Property

    Public Shared ReadOnly Property SystemPath() As String
        Get
            SystemPath = Environment.GetFolderPath(Environment.SpecialFolder.System)
        End Get
    End Property

    ''' <summary>
    ''' Treats writing an empty test.txt into TempPath as proof of access, and any exception gives
    ''' False.
    ''' </summary>
    Public Shared Function HasTempFolderPriveleges() As Boolean
        Try
            KBMDAL.IxriRia.FileIO.WriteTextFile(TempPath & "\test.txt", "", False)
            HasTempFolderPriveleges = True
        Catch ex As Exception
            HasTempFolderPriveleges = False
        End Try
    End Function

    Public Shared Function HasRegistryAdminPriveleges() As Boolean
        ' AndAlso stops at the first hive that fails, checked in the order CurrentUser,
        ' LocalMachine, ClassesRoot. Each check creates and deletes Software\AdminTest.
        Return Registry.CanWriteKeys(Registry.RootNode.CurrentUser) AndAlso _
               Registry.CanWriteKeys(Registry.RootNode.LocalMachine) AndAlso _
               Registry.CanWriteKeys(Registry.RootNode.ClassesRoot)
    End Function

    Public Shared ReadOnly Property RegisteredOwner() As String
        Get
            Dim v As Object
            Try
                v = Registry.GetRegValue(Registry.RootNode.LocalMachine, "SOFTWARE\Microsoft\Internet Explorer", "RegisteredOwner", "")
                RegisteredOwner = CStr(v)
            Catch ex As Exception
                Throw New Exception(ex.Message)
            End Try
        End Get
    End Property

    Public Shared ReadOnly Property RegisteredOrganization() As String
        Get
            Dim v As Object
            Try
                v = Registry.GetRegValue(Registry.RootNode.LocalMachine, "SOFTWARE\Microsoft\Internet Explorer", "RegisteredOrganization", "")
                RegisteredOrganization = CStr(v)
            Catch ex As Exception
                RegisteredOrganization = ""
            End Try
        End Get
    End Property

    Public Shared ReadOnly Property SystemRoot() As String
        Get
            SystemRoot = Environment.GetEnvironmentVariable("SystemRoot")
        End Get
    End Property

    Public Shared ReadOnly Property SystemDrivePath() As String
        Get
            SystemDrivePath = Environment.GetEnvironmentVariable("SystemDrive")
        End Get
    End Property

    Public Enum OSType
        Win2k = 500
        WinXP = 510
    End Enum

    Public Shared ReadOnly Property OperatingSystem() As OSType
        Get
            Dim v As Object
            Try
                v = Registry.GetRegValue(Registry.RootNode.LocalMachine, "SOFTWARE\Microsoft\Windows NT\CurrentVersion", "CurrentVersion", "")
                ' Scales the version string to an integer. "5.1" gives 5.1*100, a double just
                ' under 510, which Math.Round brings to 510, WinXP; "5.0" gives 500, Win2k. Other
                ' versions such as "6.1" become 610, which CType accepts although no member
                ' matches, and a missing value parses "" and throws.
                OperatingSystem = CType(CInt(Math.Round(Double.Parse(CStr(v), System.Globalization.CultureInfo.InvariantCulture) * 100, 0)), OSType)
            Catch ex As Exception
                Throw New Exception(ex.Message)
            End Try
        End Get
    End Property

    Public Shared ReadOnly Property WindowsSPVersion() As Integer
        Get
            Dim v As Object
            Try
                v = Registry.GetRegValue(Registry.RootNode.LocalMachine, "SOFTWARE\Microsoft\Windows NT\CurrentVersion", "CSDVersion", "")
                ' "Service Pack 3" is lower-cased, loses "service pack" and is trimmed to "3",
                ' giving 3. A missing value ("") or other text makes the Integer conversion throw.
                v = Trim(Replace(LCase(v.ToString), "service pack", ""))
                WindowsSPVersion = CType(v, Integer)
            Catch ex As Exception
                Throw New Exception(ex.Message)
            End Try
        End Get
    End Property

    Public Shared ReadOnly Property IEVersion() As String
        Get
            Dim v As Object
            Try
                v = Registry.GetRegValue(Registry.RootNode.LocalMachine, "SOFTWARE\Microsoft\Internet Explorer", "Version", "")
                IEVersion = v.ToString
            Catch ex As Exception
                Throw New Exception(ex.Message)
            End Try
        End Get
    End Property

End Class
End Namespace
