' Finds Cut20 technology files in a per-user and a shared data folder, and shows message boxes
' captioned with the application's product name. It also unlocks every parameter of a technology
' and decodes geometry stored in a technology parameter through the document. GetCut20Files builds
' its two search paths from the UserDataFolder and AllUsersDataFolder properties.
Imports System.IO
Imports System.Windows.Forms

Public Class Utilities

    Public Shared Function GetCut20Files() As List(Of String)
        ' Keyed by file name, so each name is kept once. The user folder is read first, so its
        ' copy wins over a shared file with the same name. Keys compare case-sensitively.
        Dim Found As New Hashtable
        Dim Files As New List(Of String)

        Dim UserDir As DirectoryInfo = Nothing
        If Directory.Exists(Utilities.UserDataFolder & "\Technology\Cut20") Then
            UserDir = New DirectoryInfo(Utilities.UserDataFolder & "\Technology\Cut20")
        End If


        Dim AllUserDir As DirectoryInfo = Nothing
        If Directory.Exists(Utilities.AllUsersDataFolder & "\Technology\Cut20") Then
            AllUserDir = New DirectoryInfo(Utilities.AllUsersDataFolder & "\Technology\Cut20")
        End If

        If UserDir IsNot Nothing Then
            For Each file As FileInfo In UserDir.GetFiles
                If Found.Contains(file.Name) = False Then
                    Found.Add(file.Name, file.FullName)
                End If
            Next
        End If

        If AllUserDir IsNot Nothing Then
            For Each file As FileInfo In AllUserDir.GetFiles
                If Found.Contains(file.Name) = False Then
                    Found.Add(file.Name, file.FullName)
                End If
            Next
        End If

        ' A Hashtable gives no defined order, so the returned paths are neither sorted nor grouped
        ' by folder. If neither folder exists, the list is empty.
        For Each FN As String In Found.Values
            Files.Add(FN)
        Next

        Return Files
    End Function
    Public Shared ReadOnly Property AllUsersDataFolder() As String
        Get
            Dim Dir As String
            Dir = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
            ' Drops the last folder of the assembly's directory and appends Data, so C:\App\Bin
            ' becomes C:\App\Data.
            Dir = Mid(Dir, 1, InStrRev(Dir, "\")) & "Data"
            Return Dir
        End Get
    End Property
    Public Shared ReadOnly Property UserDataFolder() As String
        Get
            Return System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\DP Technology\ESPRIT\Data"
        End Get
    End Property
    Friend Shared Sub ShowError(ByVal Message As String)
        MessageBox.Show(Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
    Friend Shared Function ShowYesNoQuestion(ByVal Message As String) As DialogResult
        Return MessageBox.Show(Message, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function
    Friend Shared Function ShowYesNoCancelQuestion(ByVal Message As String) As DialogResult
        Return MessageBox.Show(Message, Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
    End Function
    Friend Shared Sub ShowInformation(ByVal Message As String)
        MessageBox.Show(Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    Friend Shared Sub ShowWarning(ByVal Message As String)
        MessageBox.Show(Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub
    Friend Shared Sub UnLockAll(ByRef BaseTech As BaseTech)
        ' Clears Locked on every parameter of the technology, including any lock states set by the
        ' Tooling routines.
        For Each Parameter As ValvaFen.Parameter In BaseTech.Technology
            Parameter.Locked = False
        Next
    End Sub
    Friend Shared Function TechElementByClCode(ByRef BaseTech As BaseTech, ByVal ClCode As Integer) As Object
        Dim TechElements() As Object
        TechElements = {}
        If BaseTech.Document Is Nothing Then Return Nothing
        Try
            If BaseTech.Technology.HasClCode(ClCode) = False Then Return Nothing
            ' The parameter value is decoded as a string into geometry objects. An empty result
            ' makes the index below throw, which is caught and returns Nothing.
            TechElements = BaseTech.Document.DecodeTechnologyGeometry(CType(BaseTech.GetValue(ClCode), String))
            Return TechElements(0)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Friend Shared Function TechElementsByClCode(ByRef BaseTech As BaseTech, ByVal ClCode As Integer) As Object()
        Dim TechElements() As Object
        TechElements = {}
        ' Returns an empty array when there is no document, but Nothing when the CL code is
        ' missing or decoding fails, so callers must check for both.
        If BaseTech.Document Is Nothing Then Return TechElements
        Try
            If BaseTech.Technology.HasClCode(ClCode) = False Then Return Nothing
            TechElements = BaseTech.Document.DecodeTechnologyGeometry(CType(BaseTech.GetValue(ClCode), String))
            Return TechElements
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
End Class
