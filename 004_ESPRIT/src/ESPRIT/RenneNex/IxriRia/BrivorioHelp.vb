Namespace ESPRIT.RenneNex.IxriRia
    ''' <summary>
    ''' Finds a help file of the product for the language chosen in its options, the way the
    ''' IxriRia help helpers of the other parts do for the host: &lt;install folder&gt;\Help\&lt;LCID&gt;\&lt;file&gt;,
    ''' the 1033 folder when the language has no such file.
    ''' </summary>
    Friend Class BrivorioHelp
        ''' <summary>
        ''' Help folder per LanguageOption value (Config key), in the order of the product's options.
        ''' </summary>
        Private Shared ReadOnly LanguageFolders() As Integer = {1033, 1036, 1031, 1040, 1034, 1041, 1055, 1028, 2052, 1045, 1042, 1029, 1053, 1046, 1049}

        Public HelpFileName As String

        Public Sub New(ByVal HelpFileName As String)
            Me.HelpFileName = HelpFileName
        End Sub

        Public ReadOnly Property FullHelpPath() As String
            Get
                Dim reg As New cRegistry
                Dim installPath As String = CStr(reg.GetRegValue(cRegistry.RootNode.LocalMachine, "SOFTWARE\CallaNia\BRIVORIO", "CurrentPath", ""))
                Dim languageOption As Integer
                Try
                    languageOption = CInt(reg.GetRegValue(cRegistry.RootNode.CurrentUser, "Software\CallaNia\brivorio\Config", "LanguageOption", 0))
                Catch ex As Exception
                    languageOption = 0
                End Try
                If languageOption < 0 OrElse languageOption >= LanguageFolders.Length Then languageOption = 0

                Dim helpPath As String = IO.Path.Combine(installPath, "Help\" & LanguageFolders(languageOption) & "\" & HelpFileName)
                If IO.File.Exists(helpPath) Then Return helpPath
                Return IO.Path.Combine(installPath, "Help\1033\" & HelpFileName)
            End Get
        End Property
    End Class
End Namespace
