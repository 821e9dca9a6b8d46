' Holds the Process Manager's per-user preferences (the last technology type added, the open and
' save folders and a recent-files list) and persists them under one current-user registry key
' through IxriRia.RegistrySettings.
Imports System.Text

Friend Class Settings
    Public LastAddedTechType As Integer
    Public OpenProcessFolder As String
    Public SaveProcessFolder As String
    Public MRU As String

    ''' <summary>
    ''' Reset runs first so each field has a default before Reload hands this object to the registry
    ''' loader.
    ''' </summary>
    Public Sub New()
        Reset()
        Reload()
    End Sub
    ''' <summary>
    ''' Joins paths with a pipe, so ["a.prc","b.prc"] becomes "a.prc|b.prc". GetMRUList splits on
    ''' the same character, so a path that itself holds a pipe would come back as two entries.
    ''' </summary>
    Public Sub SetMRUList(ByVal Files As List(Of String))
        Dim sb As New StringBuilder
        For i As Integer = 0 To Files.Count - 1
            If i > 0 Then sb.Append("|")
            sb.Append(Files(i))
        Next
        MRU = sb.ToString
    End Sub
    Public Function GetMRUList() As List(Of String)
        Dim s As String()
        Dim l As New List(Of String)

        s = Split(MRU, "|")
        For Each t As String In s
            l.Add(t)
        Next
        Return l
    End Function

    Public Sub Reset()
        LastAddedTechType = -1
        With Commands.AddInApp.espApplication.Configuration
            OpenProcessFolder = .GetFileDirectory(EspritConstants.espFileType.espPocketNCFolder, Type.Missing)
            SaveProcessFolder = .GetFileDirectory(EspritConstants.espFileType.espPocketNCFolder, Type.Missing)
        End With
        MRU = ""
    End Sub
    Public Sub Reload()
        Dim rs As New IxriRia.RegistrySettings
        rs.Load(IxriRia.RegistrySettings.RootNode.CurrentUser, "Software\CallaNia\esprit\ExtensionSettings\ProcessManager", Me)
    End Sub
    Public Sub Save()
        Dim rs As New IxriRia.RegistrySettings
        rs.Save(IxriRia.RegistrySettings.RootNode.CurrentUser, "Software\CallaNia\esprit\ExtensionSettings\ProcessManager", Me)
    End Sub
End Class
