Imports System.Windows.Forms.Help
Imports BRIVORIO.FreeFormFeatureEditor.IxriRia.EspritInfo
Namespace IxriRia

    Public Class EspritHelp
        Implements IDisposable

        Private m_HelpFile As String
        ''' <summary>
        ''' Created in both constructors and released in Dispose. The Open methods show help through
        ''' ShowHelp and do not go through it.
        ''' </summary>
        Friend WithEvents hpAdvancedCHM As HelpProvider

        Public Sub New(ByVal HelpFileName As String)
            Me.HelpFileName = HelpFileName
            Me.hpAdvancedCHM = New HelpProvider
        End Sub

        Public Sub New()
            Me.hpAdvancedCHM = New HelpProvider
        End Sub

        Public Property HelpFileName() As String
            Get
                Return m_HelpFile
            End Get
            Set(ByVal value As String)
                m_HelpFile = value
            End Set
        End Property

        ''' <summary>
        ''' Either returns True or throws a FileLoadException naming the path, so the If in each
        ''' Open method only decides whether an exception escapes. FullHelpPath is recomputed here
        ''' and again in the caller, and each computation reads the registry.
        ''' </summary>
        Private Function HelpExists() As Boolean
            If Not System.IO.File.Exists(FullHelpPath) Then
                Throw New System.IO.FileLoadException("Missing help file: " & FullHelpPath)
            End If
            Return True
        End Function

        Public Sub OpenHelpContents(ByVal Parent As System.Windows.Forms.Control)
            If HelpExists() Then
                ShowHelp(Parent, FullHelpPath, HelpNavigator.TableOfContents)
            End If
        End Sub

        Public Sub OpenHelpTopic(ByVal Parent As System.Windows.Forms.Control, ByVal Topic As Object)
            If HelpExists() Then
                ' Topic is passed as the parameter for HelpNavigator.TopicId, so it has to be a
                ' topic id that the help file defines.
                ShowHelp(Parent, FullHelpPath, HelpNavigator.TopicId, Topic)
            End If
        End Sub
        Public Sub OpenHelpIndex(ByVal Parent As System.Windows.Forms.Control)
            If HelpExists() Then
                ShowHelp(Parent, FullHelpPath, HelpNavigator.Index)
            End If
        End Sub

        Public Sub OpenHelpSearch(ByVal Parent As System.Windows.Forms.Control)
            If HelpExists() Then
                ' Find with an empty parameter opens the search page without a query.
                ShowHelp(Parent, FullHelpPath, HelpNavigator.Find, "")
            End If
        End Sub

        ''' <summary>
        ''' Maps the LanguageOption index 0 to 14 to a numeric folder name under Help, which also
        ''' covers indexes 13 and 14 that EspritInfo.CurrentLanguageLCID does not map.
        ''' </summary>
        Public ReadOnly Property FullHelpPath() As String
            Get
                Dim EspritPath As String = EspritInfo.CurrentPath
                Dim result As Object = Nothing
                Dim _lcid As Integer
                Try
                    result = Registry.GetRegValue(Registry.RootNode.CurrentUser, _
                                "Software\D.P.Technology\ESPRIT\Config", "LanguageOption", 0)
                    _lcid = CInt(result)
                Catch ex As Exception
                    _lcid = -1
                End Try

                Dim sHelpPath As String
                'Esprit may provide more language after development

                Select Case _lcid
                    Case 0
                        ' For example, with install folder "C:\App\" and index 8, Path.Combine
                        ' gives "C:\App\Help\2052\" followed by the file name.
                        sHelpPath = System.IO.Path.Combine(EspritPath, "Help\" & 1033 & "\" & Me.HelpFileName)
                    Case 1
                        sHelpPath = System.IO.Path.Combine(EspritPath, "Help\" & 1036 & "\" & Me.HelpFileName)
                    Case 2
                        sHelpPath = System.IO.Path.Combine(EspritPath, "Help\" & 1031 & "\" & Me.HelpFileName)
                    Case 3
                        sHelpPath = System.IO.Path.Combine(EspritPath, "Help\" & 1040 & "\" & Me.HelpFileName)
                    Case 4
                        sHelpPath = System.IO.Path.Combine(EspritPath, "Help\" & 1034 & "\" & Me.HelpFileName)
                    Case 5
                        sHelpPath = System.IO.Path.Combine(EspritPath, "Help\" & 1041 & "\" & Me.HelpFileName)
                    Case 6
                        sHelpPath = System.IO.Path.Combine(EspritPath, "Help\" & 1055 & "\" & Me.HelpFileName)
                    Case 7
                        sHelpPath = System.IO.Path.Combine(EspritPath, "Help\" & 1028 & "\" & Me.HelpFileName)
                    Case 8
                        sHelpPath = System.IO.Path.Combine(EspritPath, "Help\" & 2052 & "\" & Me.HelpFileName)
                    Case 9
                        sHelpPath = System.IO.Path.Combine(EspritPath, "Help\" & 1045 & "\" & Me.HelpFileName)
                    Case 10
                        sHelpPath = System.IO.Path.Combine(EspritPath, "Help\" & 1042 & "\" & Me.HelpFileName)
                    Case 11
                        sHelpPath = System.IO.Path.Combine(EspritPath, "Help\" & 1029 & "\" & Me.HelpFileName)
                    Case 12
                        sHelpPath = System.IO.Path.Combine(EspritPath, "Help\" & 1053 & "\" & Me.HelpFileName)
                    Case 13
                        sHelpPath = System.IO.Path.Combine(EspritPath, "Help\" & 1046 & "\" & Me.HelpFileName)
                    Case 14
                        sHelpPath = System.IO.Path.Combine(EspritPath, "Help\" & 1049 & "\" & Me.HelpFileName)
                    Case Else
                        sHelpPath = System.IO.Path.Combine(EspritPath, "Help\" & 1033 & "\" & Me.HelpFileName)
                End Select
                ' When the language-specific file is missing, the 1033 folder path is returned
                ' without being checked, so HelpExists reports that path in its exception.
                If System.IO.File.Exists(sHelpPath) Then
                    Return sHelpPath
                Else
                    sHelpPath = EspritPath & "\Help\" & 1033 & "\" & Me.HelpFileName
                    Return sHelpPath
                End If

            End Get
        End Property

        ''' <summary>
        ''' Only drops the reference to the HelpProvider; nothing else is released. The Open methods
        ''' do not use that field, so they still work after Dispose.
        ''' </summary>
        Public Sub Dispose() Implements System.IDisposable.Dispose
            hpAdvancedCHM = Nothing
        End Sub
    End Class
End Namespace
