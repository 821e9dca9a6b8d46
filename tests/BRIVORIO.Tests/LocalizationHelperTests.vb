Imports System.Globalization
Imports BRIVORIO.LocalizationHelper
Imports Xunit

' 014: number text checks and formatting per culture; language index and culture.
Public Class LocalizationHelperTests

    ''' <summary>
    ''' The separator argument sets the decimal mark both ways. For example, 3.14159 with two places
    ''' and "," gives "3,14", "2.5" with three places and "." gives "2.500", and "1,25" read with
    ''' "," gives 1.25.
    ''' </summary>
    <Fact>
    Public Sub FormatsAndParsesNumbersWithTheGivenSeparator()
        Dim output As String = Nothing
        Assert.True(TextProcessor.GetFormattedNumber(3.14159, 2, ","c, True, output))
        Assert.Equal("3,14", output)
        Assert.True(TextProcessor.GetFormattedNumber("2.5", 3, "."c, False, output))
        Assert.Equal("2.500", output)
        Assert.Equal(1.25, TextProcessor.GetNumericValue("1,25", ","c))
    End Sub

    <Fact>
    Public Sub RejectsTextThatIsNoNumber()
        ' On refusal, output is still set to zero with the requested places: "-4" at 0 places
        ' leaves "0", and empty text at 2 places leaves "0.00".
        Dim output As String = Nothing
        Assert.False(TextProcessor.GetFormattedNumber("-4", 0, "."c, False, output))
        Assert.Equal("0", output)
        Assert.False(TextProcessor.GetFormattedNumber("", 2, "."c, True, output))
        Assert.Equal("0.00", output)
        Assert.False(TextProcessor.StringIsInteger("1.5", True))
        Assert.True(TextProcessor.StringIsDouble(" 1.5 ", "."c, False))
        Assert.Equal(0.0, TextProcessor.GetNumericValue("abc", "."c))
    End Sub

    <Fact>
    Public Sub MapsLanguageIndexToCultureAndBack()
        ' Each index from 0 to 17 round-trips through its culture. Index 99 falls back to "en",
        ' and fr-FR, which has no index of its own, maps to 0.
        For i As Integer = 0 To 17
            Assert.Equal(i, Utilites.GetespLanguageFromCulture(Utilites.GetCultureFromEspLanguage(i)))
        Next
        Assert.Equal("en", Utilites.GetCultureFromEspLanguage(99).Name)
        Assert.Equal(0, Utilites.GetespLanguageFromCulture(New CultureInfo("fr-FR")))
        Assert.Equal("fr", Utilites.GetCultureFromInstallLanguage("French").Name)
    End Sub

    <Fact>
    Public Sub RuntimeCultureFallsBackToEnglishWhenNoLanguageFolderExists()
        Assert.Equal("en", Utilites.GetDefaultRuntimeCulture(New CultureInfo("de")).Name)
    End Sub

End Class
