''' <summary>
''' Shared helpers for the manager. They build paths for the user and installed database files,
''' update scripts and backups, read version numbers from the host executable, split SQL scripts at
''' GO lines, make temporary file names, extract embedded resources and compare doubles with a fixed
''' tolerance. CYBERIODataFile and CYBERIOLogFile prefer files under UserPath, which comes from the
''' Documents folder; otherwise they build on EspritPath, which is read from the registry. Every
''' comparison helper goes through IsEqual, so values closer than Tolerance count as equal in each
''' ordering test. BeginProfile and EndProfile are instance members sharing m_StartTime and must be
''' called in that order on the same object.
''' </summary>
Friend Class Utilities

  ''' <summary>
  ''' Win32 call that writes the short form of an existing path into the buffer. It returns the
  ''' length written, the size needed when the buffer is too small, or 0 on failure.
  ''' </summary>
  Public Declare Auto Function GetShortPathName Lib "kernel32.dll" Alias "GetShortPathName" (
    ByVal lpszLongPath As String,
    ByVal lpszShortPath As System.Text.StringBuilder,
     ByVal cchBuffer As Integer) As Integer
  Friend Shared Function ConvertLongPathToShort(ByVal longPathName As String) As String
    Dim shortPathName As New System.Text.StringBuilder 'retrieve the SHORT file name
    Dim result As Integer
    ' The first call uses the builder's default capacity of 16 characters. A result at or above
    ' capacity means the buffer was too small, so it grows to result + 1 and is filled again. For
    ' a 40-character short path, the first call reports the needed size and the second fills it.
    ' On failure the result is 0, and an empty string is returned.
    result = GetShortPathName(longPathName, shortPathName, shortPathName.Capacity)
    If result >= shortPathName.Capacity Then
      shortPathName.Capacity = result + 1
      GetShortPathName(longPathName, shortPathName, shortPathName.Capacity)
    End If
    Return shortPathName.ToString()
  End Function

#Region " Profile "

  ' Used for debugging and performance tuning.
  Private m_StartTime As TimeSpan
  ''' <summary>
  ''' Starts a timing. EndProfile returns the time elapsed since the last call on this same
  ''' instance.
  ''' </summary>
  Friend Sub BeginProfile()
    m_StartTime = DateTime.Now.TimeOfDay
  End Sub
  Friend Function EndProfile() As TimeSpan
    Dim dtCurrentTime As TimeSpan = DateTime.Now.TimeOfDay
    Return dtCurrentTime.Subtract(m_StartTime)
  End Function

#End Region
#Region "ESPRIT Constants"

  ' Formats.
  Public Const Tolerance As Double = 0.00001

  ' Shared.
  Private m_UserDataPath As String = ""
  Private m_UserPath As String = ""

#End Region

  ''' <summary>
  ''' Prefers the user's copy under UserPath\CYBERIOData and otherwise falls back to the install folder
  ''' without checking that file exists.
  ''' </summary>
  Friend Shared ReadOnly Property CYBERIODataFile() As String
    Get
      Dim StrDataFile As String = UserPath + "\CYBERIOData\CYBERIO.mdf"
      If System.IO.File.Exists(StrDataFile) Then
        Return StrDataFile
      Else
        Return System.IO.Path.Combine(EspritPath, "CYBERIOData\CYBERIO.mdf")
      End If
    End Get
  End Property
  ''' <summary>
  ''' Checked independently of CYBERIODataFile, so the data and log files can come from different
  ''' folders when only one user copy exists.
  ''' </summary>
  Friend Shared ReadOnly Property CYBERIOLogFile() As String
    Get
      Dim StrDataFile As String = UserPath + "\CYBERIOData\CYBERIO.ldf"
      If System.IO.File.Exists(StrDataFile) Then
        Return StrDataFile
      Else
        Return System.IO.Path.Combine(EspritPath, "CYBERIOData\CYBERIO.ldf")
      End If
    End Get
  End Property

  ''' <summary>
  ''' Built afresh on each read from the Documents folder plus the company and application folder
  ''' names in EspritSetupInfo. Nothing is created or checked for existence. UserPath is the same
  ''' path without the trailing \Data.
  ''' </summary>
  Public Shared ReadOnly Property UserDataPath() As String
    Get
      Dim UserCompanyPath As String = EspritSetupInfo.UserCompanyNameFolder
      Dim UserAppPath As String = EspritSetupInfo.UserApplicationNameFolder
      Return Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\" + UserCompanyPath + "\" + UserAppPath + "\Data"
    End Get
  End Property


  ''' <summary>
  ''' Parent of the CYBERIOData folder checked first by CYBERIODataFile and CYBERIOLogFile.
  ''' </summary>
  Public Shared ReadOnly Property UserPath() As String
    Get
      Dim UserCompanyPath As String = EspritSetupInfo.UserCompanyNameFolder
      Dim UserAppPath As String = EspritSetupInfo.UserApplicationNameFolder
      Return Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\" + UserCompanyPath + "\" + UserAppPath
    End Get
  End Property
  ''' <summary>
  ''' Relative to the update folder given by EspritInfo; the script's existence is not checked.
  ''' </summary>
  Friend Shared ReadOnly Property DatabaseUpdateScriptFile() As String
    Get
      Return EspritInfo.CYBERIOUpdateFolder + "\Scripts\Upgrade.sql"
    End Get
  End Property
  ''' <summary>
  ''' Keeps the text up to and including the period before the fractional seconds, or the whole
  ''' text when there is no fraction. For example, "00:01:23.4560000" becomes
  ''' "00:01:23.".
  ''' </summary>
  Friend Shared Function GetFormatedTime(ByVal T As TimeSpan) As String
    Try
      Dim StrTime As String
      Dim P As Integer = InStrRev(T.ToString, ".")
      ' The period must come after the last colon to count as a fraction separator. Whole seconds
      ' such as "00:01:23" have no period, so P is 0 and the full text is returned. A day count,
      ' as in "1.02:03:04", puts its period before the colons and is also left whole.
      If P <= InStrRev(T.ToString, ":") Then Return T.ToString
      StrTime = Mid(T.ToString, 1, P)
      Return StrTime
    Catch ex As Exception
    End Try
    Return T.ToString
  End Function

  Friend Shared ReadOnly Property DatabaseUserBackupFolder() As String
    Get
      ' Full path of the backup file inside the user backup folder that EspritInfo reports.
      Return EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.CYBERIOUserBackup) + "\CYBERIO.cyberio_bak"
    End Get
  End Property
  Friend Shared ReadOnly Property DatabaseUpdateDataFile() As String
    Get
      Return EspritInfo.CYBERIOUpdateFolder + "\Data\CYBERIO.cyberio_bak"
    End Get
  End Property

#Region "Shared Functions"

  ''' <summary>
  ''' Overwrites or creates the file unless append is True, in which case the text is added at the
  ''' end. Finally closes the writer even when Write throws, while a failure to open propagates to
  ''' the caller.
  ''' </summary>
  Friend Shared Sub WriteTextFile(ByVal Filename As String, ByVal sContents As String, ByVal append As Boolean)

    ' Open our log file.

    Dim SW As New System.IO.StreamWriter(Filename, append)
    ' Write to it.

    Try
      SW.Write(sContents)
    Finally
      ' Close out log file.
      SW.Close()
    End Try
    SW = Nothing

  End Sub
  ''' <summary>
  ''' Maps the three message styles to fixed labels and returns an empty string for any other value.
  ''' </summary>
  Friend Shared Function GetEventTypeString(ByVal eType As ImportExport.MessageOutputStyle) As String

    Select Case eType
      Case ImportExport.MessageOutputStyle.CriticalError : Return "Error"
      Case ImportExport.MessageOutputStyle.Information : Return "Information"
      Case ImportExport.MessageOutputStyle.Warning : Return "Warning"
      Case Else : Return ""
    End Select

  End Function
#End Region
#Region "ESPRIT Registry"
  ''' <summary>
  ''' Any registry failure gives "". Path.Combine then yields a relative path such as
  ''' "CYBERIOData\CYBERIO.mdf", resolved against the current directory.
  ''' </summary>
  Friend Shared ReadOnly Property EspritPath() As String
    Get
      Dim espritPath_Renamed As Object = Nothing
      Try
        espritPath_Renamed = IxriRia.Registry.GetRegValue(IxriRia.Registry.RootNode.LocalMachine,
          "SOFTWARE\CallaNia\ESPRIT", "CurrentPath", "")
        Return CStr(espritPath_Renamed)
      Catch ex As System.Exception
        Return ""
      End Try
    End Get
  End Property
#End Region
#Region "Current Esprit Version Info"
  ''' <summary>
  ''' Reads the executable's version information twice, once per property. Each read throws
  ''' FileNotFoundException when the file is missing under the install folder.
  ''' </summary>
  Friend Shared Function GetEspritFileBuildInfo() As KBMDAL.Database.DatabaseProperties.BuildInfo
    Dim BI As KBMDAL.Database.DatabaseProperties.BuildInfo

    BI.MajorVersion = CurrentEspritExeVersion
    BI.Build = CurrentEspritExeBuild
    Return BI
  End Function
  Friend Shared ReadOnly Property CurrentEspritExeVersion() As Integer
    Get
      Dim strFile As String = System.IO.Path.Combine(EspritPath, "prog\esprit.exe")
      If System.IO.File.Exists(strFile) Then
        Dim FVI As System.Diagnostics.FileVersionInfo
        FVI = System.Diagnostics.FileVersionInfo.GetVersionInfo(strFile)
        Return CInt(FVI.FileMajorPart.ToString)
      Else
        Throw New System.IO.FileNotFoundException("Missing esprit file in " + strFile)
      End If
    End Get
  End Property

  Friend Shared ReadOnly Property CurrentEspritExeBuild() As Integer
    Get
      Dim strFile As String = System.IO.Path.Combine(EspritPath, "prog\esprit.exe")
      If System.IO.File.Exists(strFile) Then
        Dim FVI As System.Diagnostics.FileVersionInfo
        FVI = System.Diagnostics.FileVersionInfo.GetVersionInfo(strFile)
        Return CInt(FVI.FilePrivatePart.ToString)
      Else
        Throw New System.IO.FileNotFoundException("Missing esprit file in " + strFile)
      End If
    End Get
  End Property

#End Region
#Region "Procedures"
  ''' <summary>
  ''' Splits a SQL script into batches. Lines are gathered, each ending in CRLF, until a line that
  ''' trims to exactly "GO" closes the batch; the match is case-sensitive. Empty lines are skipped,
  ''' but lines of only spaces are kept. Text after the last GO is not returned, and two GO lines in
  ''' a row add an empty batch. For the lines "CREATE X", "", "GO", "SELECT 1", the result is one
  ''' item: "CREATE X" plus CRLF.
  ''' </summary>
  Friend Shared Function GetProcedures(ByVal FileName As String) As System.Collections.Specialized.StringCollection

    Dim Procedures As New System.Text.StringBuilder
    Dim retProcs As New System.Collections.Specialized.StringCollection
    Dim SR As System.IO.StreamReader
    Try
      SR = New System.IO.StreamReader(FileName)
      Dim strLine As String

      ' Read in our file.
      While SR.Peek >= 0
        strLine = SR.ReadLine()

        If Trim(strLine) = "GO" Then
          ' reset our line.
          retProcs.Add(Procedures.ToString)
          Procedures = New System.Text.StringBuilder
        ElseIf strLine = "" Then
          ' skip empty lines
        Else
          Procedures.Append(strLine)
          Procedures.Append(vbCrLf)
        End If

      End While
      ' Close our file.
      SR.Close()
      SR = Nothing
      Procedures = Nothing

      Return retProcs

    Catch ex As Exception
      Throw ex
    Finally
      SR = Nothing
    End Try

  End Function
#End Region
#Region "Setup Utilities"

  ''' <summary>
  ''' Only one leading period is stripped from Extension, so "xml" and ".xml" give the same result.
  ''' </summary>
  Friend Shared Function GetTempPath_FileName(ByVal Prefix As String, ByVal Extension As String, ByVal bReturnFileNameOnly As Boolean) As String

    ' Ensure our extension has no leading period.

    If Mid(Extension, 1, 1) = "." Then

      Extension = Mid(Extension, 2)
    End If


    ' GetTempFileName creates an empty .tmp file, which is deleted again. Only its unique stem is
    ' reused, so the returned path itself is not created. For example, prefix "CYBERIO", extension
    ' ".xml" and temp file "tmp3A2F.tmp" give "CYBERIO_tmp3A2F.xml". An empty prefix adds no
    ' underscore.
    Dim strTempFileName As String = System.IO.Path.GetTempFileName()
    System.IO.File.Delete(strTempFileName)
    Dim strTempPath As String = System.IO.Path.GetDirectoryName(strTempFileName)
    Dim strTempFile As String

    strTempFileName = System.IO.Path.GetFileName(strTempFileName)

    ' With bReturnFileNameOnly the temp folder is left off and just the built name is returned.
    If bReturnFileNameOnly Then
      strTempFile = CStr(IIf(Prefix <> "", Prefix + "_", "")) _
       + System.IO.Path.ChangeExtension(strTempFileName, Extension)
    Else
      strTempFile = strTempPath + "\" + CStr(IIf(Prefix <> "", Prefix + "_", "")) _
        + System.IO.Path.ChangeExtension(strTempFileName, Extension)
    End If

    Return strTempFile

  End Function

#End Region


  ''' <summary>
  ''' Returns Nothing when the technology utility cannot be created or the icon cannot be fetched or
  ''' converted, so callers must allow for a missing image. The icon is requested with the arguments
  ''' False and 16.
  ''' </summary>
  Friend Shared Function GetTechnologyImage(ByVal espCuttingCycle As EspritConstants.espTechnologyType) As System.Drawing.Image
    ' Get our image from esprit.
    Dim picIcon As stdole.IPictureDisp

    Dim techUtil As ValvaFen.TechnologyUtility
    Try
      techUtil = New ValvaFen.TechnologyUtilityClass
    Catch ex As Exception
      Return Nothing
    End Try


    Try
      picIcon = techUtil.Icon(espCuttingCycle, False, 16)
      Return IxriRia.Imaging.IpictureIcontoImage(picIcon)
    Catch ex As Exception
      Return Nothing
    End Try

  End Function

  ''' <summary>
  ''' Any failure is swallowed and gives Nothing, including a resource that is not found, where the
  ''' stream is Nothing and the Icon constructor throws.
  ''' </summary>
  Friend Shared Function ExtractResourceIcon(ByVal ResourceFileName As String) As System.Drawing.Icon
    Dim icoImage As System.Drawing.Icon = Nothing

    Try
      icoImage = New System.Drawing.Icon(ExtractResourceStream(ResourceFileName))
    Catch ex As Exception
    End Try
    Return icoImage
  End Function

  ''' <summary>
  ''' Manifest names are prefixed with the assembly name, so in an assembly named A, "Main.ico" is
  ''' looked up as "A.Main.ico". An unknown name gives Nothing rather than an exception.
  ''' </summary>
  Friend Shared Function ExtractResourceStream(ByVal ResourceFileName As String) As System.IO.Stream
    Dim strCurrentNameSpace As String

    strCurrentNameSpace = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name.ToString
    Try
      Return System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(strCurrentNameSpace + "." + ResourceFileName)
    Catch ex As Exception
      Return Nothing
    End Try
  End Function

  ' Used to extract a resource from our executable into a specified directory.
  Friend Shared Sub ExtractResourceFile(ByVal ResourceFileName As String, ByVal OutputFolder As String)
    Dim strCurrentNameSpace As String
    Dim BrResources As Byte()
    Dim intFileLength As Integer
    Dim fsResourceFile As System.IO.FileStream

    strCurrentNameSpace = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name.ToString

    Dim dirOutput As New System.IO.DirectoryInfo(OutputFolder)

    ' Strips the assembly-name prefix, so both short and full manifest names work and the output
    ' file gets the short name. Replace removes every occurrence, not only a leading one.
    ResourceFileName = Replace(ResourceFileName, strCurrentNameSpace + ".", "")

    ' Ensure our output folders exist.
    If Not (dirOutput.Exists) Then
      ' The output folder must already exist; it is never created here.
      Throw New Exception(My.Resources.String326 + " " + OutputFolder + " " + My.Resources.String327)
    End If

    ' Extract the resource into a stream.

    Dim strAssemblyStream As System.IO.Stream
    Try
      strAssemblyStream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(strCurrentNameSpace + "." + ResourceFileName)
      ' An unknown resource gives a Nothing stream, so reading Length throws, and that exception
      ' is rethrown to the caller.
      intFileLength = strAssemblyStream.Length
    Catch Ex As Exception
      Throw Ex
    End Try
    ' Read the resource into a byte array.
    Try
      ' Allocate our resources array.
      BrResources = New Byte(intFileLength - 1) {}

      ' Read in our resource file.
      strAssemblyStream.Read(BrResources, 0, intFileLength)

      ' Close the resource stream.
      strAssemblyStream.Close()
    Catch Ex As Exception
      ' Close the resource stream.
      strAssemblyStream.Close()
      Throw Ex
    End Try
    ' FileMode.Create replaces any existing file of the same name in the output folder.
    Try
      ' Create our output file.
      fsResourceFile = New System.IO.FileStream(OutputFolder + "\" + ResourceFileName, System.IO.FileMode.Create)

      ' Write out our resource to our output file.
      fsResourceFile.Write(BrResources, 0, BrResources.Length)

      ' Close our output file.
      fsResourceFile.Close()
    Catch Ex As Exception
      Throw Ex
    End Try

  End Sub

  ''' <summary>
  ''' True when the two values are equal within Tolerance or clearly greater. So 1.000001 &gt;=
  ''' 1.00001 is True even though it is smaller, since the gap of 0.000009 is under Tolerance.
  ''' </summary>
  Public Shared Function IsGreaterEqual(ByVal N1 As Double, ByVal N2 As Double) As Boolean
    If IsEqual(N1, N2) Or IsGreater(N1, N2) Then
      IsGreaterEqual = True
    Else
      IsGreaterEqual = False
    End If
  End Function

  ''' <summary>
  ''' Mirror of IsGreaterEqual: equal within Tolerance or clearly less.
  ''' </summary>
  Public Shared Function IsLessEqual(ByVal N1 As Double, ByVal N2 As Double) As Boolean
    If IsEqual(N1, N2) Or IsLess(N1, N2) Then
      IsLessEqual = True
    Else
      IsLessEqual = False
    End If
  End Function

  ''' <summary>
  ''' The test on the gap is strict, so a gap of Tolerance or more counts as unequal. For 2.0 and
  ''' 2.000005 the gap is 0.000005, so they are equal.
  ''' </summary>
  Public Shared Function IsEqual(ByVal N1 As Double, ByVal N2 As Double) As Boolean
    If Math.Abs(N1 - N2) < Tolerance Then
      IsEqual = True
    Else
      IsEqual = False
    End If
  End Function

  ''' <summary>
  ''' Values within Tolerance are never greater. Otherwise a plain comparison decides; for example,
  ''' 3.0001 against 3 gives True.
  ''' </summary>
  Public Shared Function IsGreater(ByVal N1 As Double, ByVal N2 As Double) As Boolean
    If IsEqual(N1, N2) Then
      IsGreater = False
      Exit Function
    End If
    If N1 > N2 Then
      IsGreater = True
    Else
      IsGreater = False
    End If
  End Function

  ''' <summary>
  ''' Values within Tolerance are never less; for example, 2.99999 against 3 gives False because the
  ''' gap is exactly at the edge of Tolerance.
  ''' </summary>
  Public Shared Function IsLess(ByVal N1 As Double, ByVal N2 As Double) As Boolean
    If IsEqual(N1, N2) Then
      IsLess = False
      Exit Function
    End If
    If N1 < N2 Then
      IsLess = True
    Else
      IsLess = False
    End If
  End Function


End Class 'Utilities
