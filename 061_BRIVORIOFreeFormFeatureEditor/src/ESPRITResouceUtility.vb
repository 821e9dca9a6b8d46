' Maps ESPRIT language settings to .NET CultureInfo objects and copies files embedded in this
' assembly out to disk. Two lookup functions accept either an espLanguage enum value or the
' numeric language index kept in the registry. Both build the culture from the CultureLCID table
' and fall back to English for anything they do not recognise. ExtractEmbeddedFile depends on
' GetNamespace to form the manifest resource name, reads the whole resource into memory, and then
' writes it to the target folder.
Imports System.Reflection
Imports System.IO
Imports ESPRIT
Imports System.Globalization

Friend Class ESPRITResouceUtility
    ''' <summary>
    ''' Each member's value is passed straight to the CultureInfo(Int32) constructor as a culture
    ''' identifier. The two lookup functions can only produce these fifteen cultures.
    ''' </summary>
    Friend Enum CultureLCID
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
        PortugueseBrazil = &H416
        Russian = &H19
    End Enum

    ''' <summary>
    ''' Each call creates a new CultureInfo. espCHINESE gives the Taiwan culture and espCHS_CHINESE
    ''' gives the People's Republic of China culture. Any language not listed falls to English.
    ''' </summary>
    Friend Shared Function GetCultureFromEspLangauge(ByVal EspritLanguageId As EspritConstants.espLanguage) As CultureInfo
        Select Case EspritLanguageId
            Case EspritConstants.espLanguage.espENGLISH
                Return New CultureInfo(CultureLCID.English)
            Case EspritConstants.espLanguage.espFRENCH
                Return New CultureInfo(CultureLCID.French)
            Case EspritConstants.espLanguage.espITALIAN
                Return New CultureInfo(CultureLCID.Italian)
            Case EspritConstants.espLanguage.espSPANISH
                Return New CultureInfo(CultureLCID.Spanish)
            Case EspritConstants.espLanguage.espGERMAN
                Return New CultureInfo(CultureLCID.German)
            Case EspritConstants.espLanguage.espJAPANESE
                Return New CultureInfo(CultureLCID.Japanese)
            Case EspritConstants.espLanguage.espCHINESE
                Return New CultureInfo(CultureLCID.Chinese_Taiwan)
            Case EspritConstants.espLanguage.espCHS_CHINESE
                Return New CultureInfo(CultureLCID.Chinese_PeoplesRepublicofChina)
            Case EspritConstants.espLanguage.espTURKISH
                Return New CultureInfo(CultureLCID.Turkish)
            Case EspritConstants.espLanguage.espKOREAN
                Return New CultureInfo(CultureLCID.Korean)
            Case EspritConstants.espLanguage.espPOLISH
                Return New CultureInfo(CultureLCID.Polish)
            Case EspritConstants.espLanguage.espCZECH
                Return New CultureInfo(CultureLCID.Czech)
            Case EspritConstants.espLanguage.espSWEDISH
                Return New CultureInfo(CultureLCID.Swedish)
            Case EspritConstants.espLanguage.espBRAZILIAN_PORTUGUESE
                Return New CultureInfo(CultureLCID.PortugueseBrazil)
            Case EspritConstants.espLanguage.espRUSSIAN
                Return New CultureInfo(CultureLCID.Russian)
            Case Else
                Return New CultureInfo(CultureLCID.English)
        End Select
    End Function

    ''' <summary>
    ''' The registry index has its own fixed order, which differs from the enum switch above. For
    ''' example, index 2 gives German and index 13 gives Brazilian Portuguese. Negative or
    ''' out-of-range indexes return English and do not throw.
    ''' </summary>
    Public Shared Function GetCultureFromEspritRegistrySetting(ByVal RegLanguageId As Int32) As CultureInfo
        Select Case RegLanguageId
            Case 0
                Return New CultureInfo(CultureLCID.English)
            Case 1
                Return New CultureInfo(CultureLCID.French)
            Case 2
                Return New CultureInfo(CultureLCID.German)
            Case 3
                Return New CultureInfo(CultureLCID.Italian)
            Case 4
                Return New CultureInfo(CultureLCID.Spanish)
            Case 5
                Return New CultureInfo(CultureLCID.Japanese)
            Case 6
                Return New CultureInfo(CultureLCID.Turkish)
            Case 7
                Return New CultureInfo(CultureLCID.Chinese_Taiwan)
            Case 8
                Return New CultureInfo(CultureLCID.Chinese_PeoplesRepublicofChina)
            Case 9
                Return New CultureInfo(CultureLCID.Polish)
            Case 10
                Return New CultureInfo(CultureLCID.Korean)
            Case 11
                Return New CultureInfo(CultureLCID.Czech)
            Case 12
                Return New CultureInfo(CultureLCID.Swedish)
            Case 13
                Return New CultureInfo(CultureLCID.PortugueseBrazil)
            Case 14
                Return New CultureInfo(CultureLCID.Russian)
            Case Else
                Return New CultureInfo(CultureLCID.English)
        End Select
    End Function

    ''' <summary>
    ''' Returns the executing assembly's simple name, not a code namespace. ExtractEmbeddedFile uses
    ''' it as the prefix for manifest resource names.
    ''' </summary>
    Friend Shared Function GetNamespace() As String
        Return System.Reflection.Assembly.GetExecutingAssembly().GetName().Name.ToString
    End Function

    Friend Shared Sub ExtractEmbeddedFile(ByVal EmbbeddedFileName As String, ByVal OutputFolder As String)
        Dim ResourceStream As Stream
        Dim Buffer() As Byte
        Dim FileSize As Long
        Dim FileStream As FileStream = Nothing

        Dim oFolder As New System.IO.DirectoryInfo(OutputFolder)

        ' The output folder must already exist. It is checked first and never created, so a
        ' missing folder throws DirectoryNotFoundException before the resource is touched.
        If oFolder.Exists = False Then
            Throw New DirectoryNotFoundException("Folder " & OutputFolder & " does not exist.")
        End If

        Try
            ResourceStream = Assembly.GetExecutingAssembly().GetManifestResourceStream(GetNamespace() & "." & EmbbeddedFileName)
            FileSize = ResourceStream.Length
        Catch ex As Exception
            Throw ex
        End Try


        Try
            ' The buffer is sized to the full resource length. A zero-length resource gives ReDim
            ' Buffer(-1), which is an empty array, and an empty file is then written.
            ReDim Buffer(ResourceStream.Length - 1)
            ResourceStream.Read(Buffer, 0, FileSize)
            ResourceStream.Close()
        Catch ex As Exception
            ' The resource stream is closed on the failure path as well as the success path before
            ' the exception propagates.
            ResourceStream.Close()
            Throw ex
        End Try

        Try
            ' FileMode.Create replaces any existing file of the same name in the output folder.
            FileStream = New FileStream(OutputFolder & "\" & EmbbeddedFileName, FileMode.Create)
            FileStream.Write(Buffer, 0, Buffer.Length)
            FileStream.Close()
        Catch ex As Exception
            If FileStream IsNot Nothing Then FileStream.Close()
            Throw ex
        End Try
    End Sub
End Class
