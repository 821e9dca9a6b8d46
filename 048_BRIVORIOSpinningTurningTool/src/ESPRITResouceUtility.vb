''' <summary>
''' Maps an ESPRIT session language to a .NET CultureInfo. A Select Case finds the language and
''' builds the culture from the matching CultureLCID value. Any language without its own case falls
''' back to the English culture, so the function never returns Nothing.
''' </summary>
Friend Class ESPRITResouceUtility

    ''' <summary>This function gets the culture for the language of an ESPRIT session.</summary>
    Friend Shared Function GetCultureFromEspLangauge(ByVal EspritLanguageId As EspritConstants.espLanguage) As System.Globalization.CultureInfo
        ' Each branch builds a new CultureInfo, so every call returns a fresh instance. The
        ' constructor reads the enum's integer value as a culture identifier.
        Select Case EspritLanguageId
            Case EspritConstants.espLanguage.espCzech
                Return New System.Globalization.CultureInfo(ESPRITResouceUtility.CultureLCID.Czech) 'Czech
            Case EspritConstants.espLanguage.espGerman
                Return New System.Globalization.CultureInfo(ESPRITResouceUtility.CultureLCID.German) 'German
            Case EspritConstants.espLanguage.espItalian
                Return New System.Globalization.CultureInfo(ESPRITResouceUtility.CultureLCID.Italian) 'Italian
            Case EspritConstants.espLanguage.espPolish
                Return New System.Globalization.CultureInfo(ESPRITResouceUtility.CultureLCID.Polish) 'Polish
            Case EspritConstants.espLanguage.espSpanish
                Return New System.Globalization.CultureInfo(ESPRITResouceUtility.CultureLCID.Spanish)  'Spanish
            Case EspritConstants.espLanguage.espEnglishUS
                Return New System.Globalization.CultureInfo(ESPRITResouceUtility.CultureLCID.English) 'English - US
            Case EspritConstants.espLanguage.espFrench
                Return New System.Globalization.CultureInfo(ESPRITResouceUtility.CultureLCID.French) 'French
            Case EspritConstants.espLanguage.espKorean
                Return New System.Globalization.CultureInfo(ESPRITResouceUtility.CultureLCID.Korean) 'korean
            Case EspritConstants.espLanguage.espChinesePRC
                Return New System.Globalization.CultureInfo(ESPRITResouceUtility.CultureLCID.Chinese_PeoplesRepublicofChina) 'Chinese - PRC (zn-CN)
            Case EspritConstants.espLanguage.espChineseTaiwan
                Return New System.Globalization.CultureInfo(ESPRITResouceUtility.CultureLCID.Chinese_Taiwan) 'Chinese - Taiwan (zh-TW)
            Case EspritConstants.espLanguage.espJapanese
                Return New System.Globalization.CultureInfo(ESPRITResouceUtility.CultureLCID.Japanese) 'Japanese
            Case EspritConstants.espLanguage.espSwedish
                Return New System.Globalization.CultureInfo(ESPRITResouceUtility.CultureLCID.Swedish) 'Swedish
            Case EspritConstants.espLanguage.espTurkish
                Return New System.Globalization.CultureInfo(ESPRITResouceUtility.CultureLCID.Turkish) 'Turkish
            ' Any espLanguage value not matched above gets the same culture as espEnglishUS
            ' instead of raising an error.
            Case Else
                Return New System.Globalization.CultureInfo(ESPRITResouceUtility.CultureLCID.English) 'English - US
        End Select
    End Function

    ''' <summary>
    ''' Culture identifiers handed to the CultureInfo(Integer) constructor. Changing a value changes
    ''' the culture GetCultureFromEspLangauge returns. A value the runtime does not recognise makes
    ''' that constructor throw CultureNotFoundException.
    ''' </summary>
    Friend Enum CultureLCID As Integer
        Czech = &H5
        Chinese_PeoplesRepublicofChina = &H804
        Chinese_Taiwan = &H404
        English = &H9
        French = &HC
        German = &H7
        Italian = &H10
        Japanese = &H11
        Korean = &H12
        Polish = &H15
        Spanish = &HA
        Swedish = &H1D
        Turkish = &H1F
    End Enum
End Class
