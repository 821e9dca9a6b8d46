' Holds the add-in's persisted values as public fields and round-trips them through
' RegistrySettings under a current-user key named after the executing assembly. RegistrySettings
' reflects over public fields and writable properties, so any public field added here is saved and
' loaded without further code. Load leaves a field untouched when the registry lookup yields
' Nothing.
Option Strict On

Imports System.Reflection
Imports System.Runtime

Imports BRIVORIO.SmartToolBar.IxriRia

Class Settings

#Region "'Settings' Values"

    ' Values to be saved.
    Public LastName As String
    Public LastIndex As Integer
    Public LastMode As String
    Public ToolBarPosition As Integer
    Public ToolBarLeft As Integer
    Public ToolBarTop As Integer
    Public ToolBarVisible As Boolean

    Public FormTop As Integer
    Public FormLeft As Integer
    Public LastEDMMode As Integer

#End Region

#Region "Class Functions"

    ''' <summary>
    ''' Reset must come first: values missing from the registry then keep these defaults instead of
    ''' type zeros.
    ''' </summary>
    Public Sub New()
        Reset()

        Me.Reload()
    End Sub

    Public Sub Reset()
        ' Reset all values to the defaults.

        LastName = ""
        LastIndex = 0
        LastMode = ""
        ToolBarPosition = 4
        ToolBarLeft = 0
        ToolBarTop = 59
        ToolBarVisible = True

        FormTop = 0
        FormLeft = 0
        LastEDMMode = 0
    End Sub

    Public Sub Reload()
        ' Load in values from the registry.
        Dim regSettings As New RegistrySettings
        Dim assemblyName As String = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name.ToString

        regSettings.Load(RegistrySettings.RootNode.CurrentUser, _
               "Software\CallaNia\esprit\AddInSettings\" & assemblyName, _
               Me)

    End Sub

    Public Sub Save()
        ' Save the registry entries.
        Dim regSettings As New RegistrySettings
        Dim assemblyName As String = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name.ToString

        regSettings.Save(RegistrySettings.RootNode.CurrentUser, _
               "Software\CallaNia\esprit\AddInSettings\" & assemblyName, _
               Me)
    End Sub

#End Region

End Class
