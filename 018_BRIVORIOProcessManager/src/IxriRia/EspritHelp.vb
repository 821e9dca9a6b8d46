' Finds a compiled help file under the application's Help folder and opens it at its contents,
' index or search tab, or at a given topic. The subfolder is chosen by a per-user registry
' setting. Every Open method first calls HelpExists. HelpExists resolves FullHelpPath and throws a
' FileLoadException when that file is absent, so ShowHelp runs only for a file that exists.
' HelpFileName must be set, through the constructor or the property, before any Open call, because
' it is the last segment of the path. Both constructors create the HelpProvider field and Dispose
' clears it; nothing else here uses it.
Imports System.Windows.Forms
Namespace IxriRia
Public Class EspritHelp
    Implements IDisposable
    Friend WithEvents hpAdvancedCHM As System.Windows.Forms.HelpProvider

    Public Sub New(ByVal HelpFileName As String)
        Me.HelpFileName = HelpFileName
        hpAdvancedCHM = New System.Windows.Forms.HelpProvider
    End Sub

    Public Sub New()
        hpAdvancedCHM = New System.Windows.Forms.HelpProvider
    End Sub

    Private m_HelpFile As String
    Public Property HelpFileName() As String
        Get
            Return m_HelpFile
        End Get
        Set(ByVal value As String)
            m_HelpFile = value
        End Set
    End Property

    ''' <summary>
    ''' Function to determine if the specified help file exists.
    ''' </summary>
    Private Function HelpExists() As Boolean
        ' FullHelpPath is recomputed here and again in the calling Open method, so each Open call
        ' reads the registry twice.
        If Not System.IO.File.Exists(FullHelpPath) Then
            ' HelpExists never returns False, so the "= True" tests in the callers only ever see
            ' True or are skipped by the exception.
            Throw New System.IO.FileLoadException("Missing help file: " & FullHelpPath)
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Open the Esprit Help Contents.
    ''' </summary>
    ''' <param name="Parent">The parent control.</param>
    Public Sub OpenHelpContents(ByVal Parent As System.Windows.Forms.Control)
        If HelpExists() = True Then
            Help.ShowHelp(Parent, FullHelpPath, HelpNavigator.TableOfContents)
        End If
    End Sub

    ''' <summary>
    ''' Open the Esprit Help and navigate directly to the specified topic.
    ''' </summary>
    ''' <param name="Parent">The parent control.</param>
    ''' <param name="Topic">The topic to which to navigate.</param>
    Public Sub OpenHelpTopic(ByVal Parent As System.Windows.Forms.Control, ByVal Topic As Object)
        If HelpExists() = True Then
            ' Topic is passed unchanged as the ShowHelp parameter for the TopicId navigator.
            Help.ShowHelp(Parent, FullHelpPath, HelpNavigator.TopicId, Topic)
        End If
    End Sub

    ''' <summary>
    ''' Open the Esprit Help and navigate the the index.
    ''' </summary>
    ''' <param name="Parent">The parent control.</param>
    Public Sub OpenHelpIndex(ByVal Parent As System.Windows.Forms.Control)
        If HelpExists() = True Then
            Help.ShowHelp(Parent, FullHelpPath, HelpNavigator.Index)
        End If
    End Sub

    ''' <summary>
    ''' Open the Esprit Help and navigate the the search tab.
    ''' </summary>
    ''' <param name="Parent">The parent control.</param>
    Public Sub OpenHelpSearch(ByVal Parent As System.Windows.Forms.Control)
        If HelpExists() = True Then
            Help.ShowHelp(Parent, FullHelpPath, HelpNavigator.Find, "")
        End If
    End Sub

    ''' <summary>
    ''' Returns the fully qualified path of the ESPRIT Help file.
    ''' </summary>
    Public ReadOnly Property FullHelpPath() As String
        Get
            Dim regval As Object = Nothing
            Dim LanguageOption As Integer
            Dim HelpRTF As String
            Dim FilePath As String
            FilePath = EspritInfo.CurrentPath

            ' A failure in the registry read, or in the implicit conversion of its result to
            ' Integer, sets -1. That value falls to Case Else and the 1033 folder.
            Try
                regval = Registry.GetRegValue(Registry.RootNode.CurrentUser, "Software\D.P.Technology\ESPRIT\Config", "LanguageOption", 0)
                LanguageOption = regval
            Catch Ex As Exception
                LanguageOption = -1
            End Try

            ' Settings 0 to 12 each select one numbered subfolder. For example, a setting of 2
            ' gives FilePath\Help\1031\HelpFileName. Both 0 and any value outside 0 to 12 give
            ' 1033.
            Select Case LanguageOption
                Case 0
                    HelpRTF = System.IO.Path.Combine(FilePath, "Help\" & 1033 & "\" & HelpFileName)
                Case 1
                    HelpRTF = System.IO.Path.Combine(FilePath, "Help\" & 1036 & "\" & HelpFileName)
                Case 2
                    HelpRTF = System.IO.Path.Combine(FilePath, "Help\" & 1031 & "\" & HelpFileName)
                Case 3
                    HelpRTF = System.IO.Path.Combine(FilePath, "Help\" & 1040 & "\" & HelpFileName)
                Case 4
                    HelpRTF = System.IO.Path.Combine(FilePath, "Help\" & 1034 & "\" & HelpFileName)
                Case 5
                    HelpRTF = System.IO.Path.Combine(FilePath, "Help\" & 1041 & "\" & HelpFileName)
                Case 6
                    HelpRTF = System.IO.Path.Combine(FilePath, "Help\" & 1055 & "\" & HelpFileName)
                Case 7
                    HelpRTF = System.IO.Path.Combine(FilePath, "Help\" & 1028 & "\" & HelpFileName)
                Case 8
                    HelpRTF = System.IO.Path.Combine(FilePath, "Help\" & 2052 & "\" & HelpFileName)
                Case 9
                    HelpRTF = System.IO.Path.Combine(FilePath, "Help\" & 1045 & "\" & HelpFileName)
                Case 10
                    HelpRTF = System.IO.Path.Combine(FilePath, "Help\" & 1042 & "\" & HelpFileName)
                Case 11
                    HelpRTF = System.IO.Path.Combine(FilePath, "Help\" & 1029 & "\" & HelpFileName)
                Case 12
                    HelpRTF = System.IO.Path.Combine(FilePath, "Help\" & 1053 & "\" & HelpFileName)
                Case Else
                    HelpRTF = System.IO.Path.Combine(FilePath, "Help\" & 1033 & "\" & HelpFileName)
            End Select

            ' If the file for the chosen folder is missing, the path falls back to the 1033
            ' folder. That path is returned even when it does not exist either, and HelpExists
            ' then throws for it.
            If System.IO.File.Exists(HelpRTF) = False Then
                HelpRTF = FilePath & "\Help\" & 1033 & "\" & HelpFileName
            End If

            Return HelpRTF
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only the reference to the HelpProvider is dropped; no other state changes.
        hpAdvancedCHM = Nothing
    End Sub
End Class
End Namespace
