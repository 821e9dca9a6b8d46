''' <summary>
''' Finds the tool browser assembly and class name for the external DB browser. It reads both from
''' the LocalMachine registry through IxriRia.Registry, with built-in defaults, and falls back to a
''' fixed DLL under the program's Prog folder when the path is not an existing file.
''' </summary>
Public Class Utilities
    ''' <summary>
    ''' Immutable holder for the assembly path, the class name and the default-browser flag, all set
    ''' only by the constructor.
    ''' </summary>
    Structure BrowserInfo

#Region "Private Variables"

        Private m_Path As String
        Private m_NameSpace As String
        Private m_IsDefaultBrowser As Boolean
    
#End Region 

#Region "New"

        Sub New(ByVal path As String, ByVal [NameSpace] As String, ByVal IsDefaultBrowser As Boolean)
            Me.m_Path = path
            Me.m_NameSpace = [NameSpace]
            Me.m_IsDefaultBrowser = IsDefaultBrowser
        End Sub

#End Region

#Region "Properties"


        Public ReadOnly Property Path() As String
            Get
                Return m_Path
            End Get
        End Property


        Public ReadOnly Property [NameSpace]() As String
            Get
                Return m_NameSpace
            End Get
        End Property


        Public ReadOnly Property IsDefaultBrowser() As Boolean
            Get
                Return m_IsDefaultBrowser
            End Get
        End Property


#End Region
End Structure

    Public Overloads Shared Function GetToolBrowserInfo() As BrowserInfo
        Dim DefaultUsed As Boolean = False
        Dim Path As String = "" 

        Dim [NameSpace] As String = ""
        ' GetRegValue returns the registry path, or the default when the value is absent. It tries
        ' the key as given, then its WOW6432Node form.
        Path = IxriRia.Registry.GetRegValue(IxriRia.Registry.RootNode.LocalMachine,
            "SOFTWARE\CallaNia\BRIVORIO\ExternalDBBrowser\ToolBrowser", "Path",
            EspritInfo.CurrentPath & "Prog\" & "BRIVORIO.CYBERIOToolBrowser.ToolBrowser")

        [NameSpace] = IxriRia.Registry.GetRegValue(IxriRia.Registry.RootNode.LocalMachine,
            "SOFTWARE\CallaNia\BRIVORIO\ExternalDBBrowser\ToolBrowser", "Namespace",
            "BRIVORIO.CYBERIOToolBrowser.ToolBrowser")
        ' The fallback replaces both values together, so a namespace read from the registry is
        ' dropped whenever the path does not exist.
        If IO.File.Exists(Path) = False Then
            'Use default
            Path = EspritInfo.CurrentPath & "prog\" & "BRIVORIO.CYBERIOToolBrowser.dll"
            [NameSpace] = "BRIVORIO.CYBERIOToolBrowser.ToolBrowser"
            DefaultUsed = True
        End If
        ' IsDefaultBrowser is passed as True on both the registry path and the fallback path.
        Return New BrowserInfo(Path, [NameSpace], True)
    End Function

End Class 
