' Resolves the path of a compiled help file inside the ESPRIT installation and opens it in one of
' four views through the Windows Forms Help.ShowHelp call. FullHelpPath reads the install path and
' the current language from the shared Commands.AddInApp field, so that field must be set before
' any path is built. HelpFileName must also be assigned first, either through the constructor or
' the property. Each Open routine calls HelpExists before showing anything, and HelpExists throws
' when the file is absent, so callers get an exception rather than nothing happening.
Imports System.IO
Imports System.Windows.Forms

''' <summary>
''' Utility Routine to make it easier to open Help files
''' </summary>
''' <remarks></remarks>
Public Class EspritHelp
    Implements IDisposable

#Region " VARIABLES "

    Friend WithEvents hpAdvancedCHM As HelpProvider

    Private m_HelpFile As String

#End Region

#Region " CONSTRUCTORS "

    ''' <summary>
    ''' Only the file name is stored here; no path is resolved until FullHelpPath or an Open routine
    ''' runs.
    ''' </summary>
    Public Sub New(ByVal HelpFileName As String)

        Me.HelpFileName = HelpFileName
        hpAdvancedCHM = New HelpProvider

    End Sub

    ''' <summary>
    ''' HelpFileName stays Nothing with this constructor, so it must be set through the property
    ''' before opening help. Otherwise the built path ends at the language folder instead of a file,
    ''' and HelpExists throws.
    ''' </summary>
    Public Sub New()
        hpAdvancedCHM = New HelpProvider

    End Sub

#End Region

#Region " PROPERTIES "

    Public Property HelpFileName() As String
        Get
            Return (m_HelpFile)
        End Get
        Set(ByVal value As String)
            m_HelpFile = value
        End Set
    End Property

#End Region

#Region " PRIVATE ROUTINES "

    ''' <summary>
    ''' This never returns False. A missing file raises FileLoadException carrying the full path, so
    ''' when control returns to an Open routine its True test always passes.
    ''' </summary>
    Private Function HelpExists() As Boolean
        If Not File.Exists(FullHelpPath()) Then
            Throw New FileLoadException("Missing help file: " & FullHelpPath())
        End If
        'No Error, This Exists!
        Return (True)
    End Function

#End Region

#Region " PUBLIC ROUTINES "

    ''' <summary> Open the help files table of contents </summary>
    Public Sub OpenHelpContents(ByVal Parent As Control)

        If HelpExists() = True Then
            Help.ShowHelp(Parent, FullHelpPath, HelpNavigator.TableOfContents)
        End If

    End Sub

    ''' <summary> Open Help to a specific Topic (Like Form Name) </summary>
    Public Sub OpenHelpTopic(ByVal Parent As Control, ByVal Topic As Object)

        If HelpExists() = True Then
            ' Topic is passed unchanged to Help.ShowHelp as the topic identifier for the TopicId
            ' view.
            Help.ShowHelp(Parent, FullHelpPath, HelpNavigator.TopicId, Topic)
        End If

    End Sub

    ''' <summary> Open the Help ToC Index </summary>
    Public Sub OpenHelpIndex(ByVal Parent As Control)

        If HelpExists() = True Then
            Help.ShowHelp(Parent, FullHelpPath, HelpNavigator.Index)
        End If

    End Sub

    ''' <summary> Open the help to display search results </summary>
    Public Sub OpenHelpSearch(ByVal Parent As Control)

        If HelpExists() = True Then
            Help.ShowHelp(Parent, FullHelpPath, HelpNavigator.Find, "")
        End If

    End Sub

    ''' <summary> Return The Help Files Full Path, Based On Currently Selected Language </summary>
    Public ReadOnly Property FullHelpPath() As String
        Get
            Dim tmpLanguageID As Object = Nothing
            Dim tmpEspritPath As String
            Dim tmpEspritHelpPath As String

            ' Commands.AddInApp is the shared field assigned when a command starts; if it is still
            ' Nothing, this line throws before any path is built.
            tmpEspritPath = Commands.AddInApp.espApplication.Path

            ' Each listed language picks its own numeric subfolder under Help, and any other
            ' language takes the 1033 folder. Example: German with install path P and file F gives
            ' P\Help\1031\F.
            Select Case Commands.AddInApp.espApplication.Configuration.Language
                Case EspritConstants.espLanguage.espLanguageEnglish
                    tmpEspritHelpPath = Path.Combine(tmpEspritPath, "Help\" & CStr(1033) & "\" & HelpFileName)
                Case EspritConstants.espLanguage.espLanguageFrench
                    tmpEspritHelpPath = Path.Combine(tmpEspritPath, "Help\" & CStr(1036) & "\" & HelpFileName)
                Case EspritConstants.espLanguage.espLanguageGerman
                    tmpEspritHelpPath = Path.Combine(tmpEspritPath, "Help\" & CStr(1031) & "\" & HelpFileName)
                Case EspritConstants.espLanguage.espLanguageItalian
                    tmpEspritHelpPath = Path.Combine(tmpEspritPath, "Help\" & CStr(1040) & "\" & HelpFileName)
                Case EspritConstants.espLanguage.espLanguageSpanish
                    tmpEspritHelpPath = Path.Combine(tmpEspritPath, "Help\" & CStr(1034) & "\" & HelpFileName)
                Case EspritConstants.espLanguage.espLanguageJapanese
                    tmpEspritHelpPath = Path.Combine(tmpEspritPath, "Help\" & CStr(1041) & "\" & HelpFileName)
                Case EspritConstants.espLanguage.espLanguageTurkish
                    tmpEspritHelpPath = Path.Combine(tmpEspritPath, "Help\" & CStr(1055) & "\" & HelpFileName)
                Case EspritConstants.espLanguage.espLanguageChineseTraditional
                    tmpEspritHelpPath = Path.Combine(tmpEspritPath, "Help\" & CStr(1028) & "\" & HelpFileName)
                Case EspritConstants.espLanguage.espLanguageChineseSimplified
                    tmpEspritHelpPath = Path.Combine(tmpEspritPath, "Help\" & CStr(2052) & "\" & HelpFileName)
                Case EspritConstants.espLanguage.espLanguagePolish
                    tmpEspritHelpPath = Path.Combine(tmpEspritPath, "Help\" & CStr(1045) & "\" & HelpFileName)
                Case EspritConstants.espLanguage.espLanguageKorean
                    tmpEspritHelpPath = Path.Combine(tmpEspritPath, "Help\" & CStr(1042) & "\" & HelpFileName)
                Case EspritConstants.espLanguage.espLanguageCzech
                    tmpEspritHelpPath = Path.Combine(tmpEspritPath, "Help\" & CStr(1029) & "\" & HelpFileName)
                Case EspritConstants.espLanguage.espLanguageSwedish
                    tmpEspritHelpPath = Path.Combine(tmpEspritPath, "Help\" & CStr(1053) & "\" & HelpFileName)
                Case Else
                    tmpEspritHelpPath = Path.Combine(tmpEspritPath, "Help\" & CStr(1033) & "\" & HelpFileName)
            End Select

            ' When the file is missing from the language folder, the path falls back to the 1033
            ' folder without checking that it exists there; HelpExists reports that case when an
            ' Open routine runs.
            If File.Exists(tmpEspritHelpPath) Then Return tmpEspritHelpPath

            tmpEspritHelpPath = tmpEspritPath & "\Help\" & CStr(1033) & "\" & HelpFileName

            Return tmpEspritHelpPath
        End Get
    End Property

#End Region

#Region "IDisposable Support"

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only the HelpProvider field is cleared; HelpFileName keeps its value.
        Me.hpAdvancedCHM = Nothing
    End Sub

#End Region

End Class
