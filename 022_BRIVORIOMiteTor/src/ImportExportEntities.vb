' Keeps module-wide state for importing and exporting machine data: loaded entities, hash tables,
' a dataset and file names. It also decodes the fixed-layout strings those files contain. A menu
' condition string is cut by position into a 12-character settings part, a 5-character AIC part
' and a 6-character condition id, and ParseSettings reads exactly those 12 settings positions. Cut
' lines are split on spaces into CutParameters, AIC and cut-settings values are split into tokens,
' and memo strings yield single digits.
Imports BRIVORIO.MiteTor.Entities
Module ImportExportEntities
    Public MainMsgCondEntity As MsgCondEntity
    Public CondCondHT As Hashtable
    Public MainMenuCondEntity As MenuCondEntity
    Public MainDatabaseEntities As List(Of DatabaseEntity)
    Public MainAicHT As Hashtable
    Public MainMemoHT As Hashtable
    Public MainDataset As DataSet
    Public MainMemoCaptionHT As Hashtable
    ''' <summary>
    ''' Seven table names, one for each selection category that DatabaseEntity also stores as a
    ''' value and key pair.
    ''' </summary>
    Public DatabaseTableNames() As String = New String() {"MachiningFluid", "WireDiameter", "Wire", "Workpiece", "Thickness", "MachiningType", "NozzlePosition"}
    Public MainMachineName As String = ""
    Public MainDatabaseFilePath As String = ""
    Public MsgFileName As String = ""
    Public MenuFileName As String = ""
    Public ConditionFileName As String = ""
    Public AicFileName As String = ""
    Public MemoFileName As String = ""

    Public Function ParseSettings(settingVal As String) As SettingEntity

        ' Trimming drops any padding, so the positions count from the first non-space character;
        ' at least 12 characters must remain or Substring throws.
        Dim tmpStr As String = settingVal.Trim

        Dim tmpEntity As New SettingEntity
        ' Layout: 0-1 work, 2-3 thickness, 4 machining type, 5 nozzle, 6 condition, 7-8 wire, 9-10
        ' diameter, 11 fluid; e.g. "010523104011" gives 1, 5, 2, 3, 1, 4, 1, 1, and a blank field
        ' makes CInt throw.
        tmpEntity.WorkId = CInt(tmpStr.Substring(0, 2).Trim)
        tmpEntity.ThicknessId = CInt(tmpStr.Substring(2, 2).Trim)

        tmpEntity.MachiningTypeId = CInt(tmpStr.Substring(4, 1).Trim)
        tmpEntity.NozzlePositionId = CInt(tmpStr.Substring(5, 1).Trim)
        tmpEntity.ConditionId = CInt(tmpStr.Substring(6, 1).Trim)
        tmpEntity.WireId = CInt(tmpStr.Substring(7, 2).Trim)
        tmpEntity.WireDiameterId = CInt(tmpStr.Substring(9, 2).Trim)
        tmpEntity.MachiningFluidId = CInt(tmpStr.Substring(11, 1).Trim)

        Return tmpEntity
    End Function

    Public Function GetSettingsFromMenuCond(mcVal As String) As String
        Dim retValue As String = ""

        ' Null or empty input returns an empty string, while a non-empty value shorter than 12
        ' characters makes Substring throw.
        If Not String.IsNullOrEmpty(mcVal) Then
            'Settings portion:
            'starting from position 0 and take 12 elements
            retValue = mcVal.Substring(0, 12)
        End If

        Return retValue
    End Function

    ''' <summary>
    ''' No return type is declared, so the result comes back as Object; the input needs at least 17
    ''' characters.
    ''' </summary>
    Public Function GetAICCFromMenuCond(mcVal As String)
        Dim retValue As String = ""

        If Not String.IsNullOrEmpty(mcVal) Then
            'AIC portion:
            'starting from position 12 and take 5 elements
            retValue = mcVal.Substring(12, 5)
        End If
        Return retValue
    End Function

    Public Function GetCondIdFromMenuCond(mcVal As String)
        Dim retValue As String = ""

        ' Reads positions 17-22, right after the AIC part, so a full menu condition string has at
        ' least 23 characters.
        If Not String.IsNullOrEmpty(mcVal) Then
            'Condition Id portion:
            'starting from position 17 and take 6 elements
            retValue = mcVal.Substring(17, 6)
        End If
        Return retValue
    End Function

    Public Function GetCutParameters(cutParams As String) As CutParameters
        Dim retValue As New CutParameters
        ' Splits on single spaces, so a double space yields an empty token and shifts every later
        ' field.
        Dim tmpArray() As String = cutParams.Split(" "c)
        retValue.mMCBCode = tmpArray(0)
        retValue.mOn = tmpArray(1)
        retValue.mOff = tmpArray(2)
        ' Tokens 3 to 8 map to IP, HRP, MAO, SV, V and SF, which is not the order the fields are
        ' declared in.
        retValue.mIP = tmpArray(3)
        retValue.mHRP = tmpArray(4)
        retValue.mMAO = tmpArray(5)
        retValue.mSV = tmpArray(6)
        retValue.mV = tmpArray(7)
        retValue.mSF = tmpArray(8)
        retValue.mC = tmpArray(9)
        retValue.mPIK = tmpArray(10)
        retValue.mCTRL = tmpArray(11)
        retValue.mWK = tmpArray(12)
        retValue.mWT = tmpArray(13)
        retValue.mWS = tmpArray(14)
        retValue.mWP = tmpArray(15)
        ' More than 22 tokens selects the long layout with PC and SK at 16-17, which reads up to
        ' index 23 and so needs 24 tokens; otherwise the 22-token layout is used.
        If tmpArray.Length > 22 Then
            retValue.mPC = tmpArray(16)
            retValue.mSK = tmpArray(17)
            ' Numbers are parsed with the culture in mGlobalRes.mCi, so the decimal separator must
            ' match it.
            retValue.mOffset = Double.Parse(tmpArray(18), mGlobalRes.mCi)
            retValue.mRy = Double.Parse(tmpArray(19), mGlobalRes.mCi)
            retValue.mVmin = Double.Parse(tmpArray(20), mGlobalRes.mCi)
            retValue.mVmax = Double.Parse(tmpArray(21), mGlobalRes.mCi)
            retValue.mVLT = CInt(tmpArray(22))
            retValue.mAMP = Double.Parse(tmpArray(23), mGlobalRes.mCi)
        Else
            retValue.mPC = "0"
            retValue.mSK = "0"
            retValue.mOffset = Double.Parse(tmpArray(16), mGlobalRes.mCi)
            retValue.mRy = Double.Parse(tmpArray(17), mGlobalRes.mCi)
            retValue.mVmin = Double.Parse(tmpArray(18), mGlobalRes.mCi)
            retValue.mVmax = Double.Parse(tmpArray(19), mGlobalRes.mCi)
            retValue.mVLT = CInt(tmpArray(20))
            retValue.mAMP = Double.Parse(tmpArray(21), mGlobalRes.mCi)
        End If

        Return retValue
    End Function

    Public Function getAicInfo(strAicVal As String) As String()
        If Not String.IsNullOrEmpty(strAicVal) Then
            ' Spaces, semicolons and commas all separate, and adjacent separators give empty
            ' entries: "1, 2" gives "1", "", "2".
            Return strAicVal.Split(CChar(" "), CChar(";"), CChar(","))
        End If

        ' Null or empty input returns Nothing rather than an empty array.
        Return Nothing

    End Function

    Public Function getPrecisionValue(strMemoVal As String) As Integer
        Dim precisionVal As Integer = 0

        If Not String.IsNullOrEmpty(strMemoVal) Then
            ' Takes the seventh character, so the memo needs at least 7 characters; a 3 there
            ' gives 3 + 1 = 4, and empty input gives 0.
            Dim strTmp As String = strMemoVal.Substring(6, 1)
            precisionVal = CInt(strTmp) + 1
        End If
        Return precisionVal
    End Function
    Public Function getSFCCFirstDigitValue(strMemoVal As String) As Integer
        Dim sfccFDVal As Integer = 0

        If Not String.IsNullOrEmpty(strMemoVal) Then
            ' Takes the eighth character as one digit, so the memo needs at least 8 characters;
            ' empty input gives 0.
            Dim strTmp As String = strMemoVal.Substring(7, 1)
            sfccFDVal = CInt(strTmp)
        End If
        Return sfccFDVal
    End Function

    Public Function getCutSettingsInfo(strCutSettingsVal As String) As String()
        If Not String.IsNullOrEmpty(strCutSettingsVal) Then
            ' Commas are not separators here, unlike in getAicInfo, so "1,5 2" gives "1,5" and
            ' "2".
            Return strCutSettingsVal.Split(CChar(" "), CChar(";"))
        End If

        Return Nothing
    End Function

End Module
