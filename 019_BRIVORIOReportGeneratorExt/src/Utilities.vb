' Shared helpers for a report-generator add-in. They format numbers, cycle times and technology
' parameter values for reports, read and write text files, prepare output folders, convert bitmaps
' to JPEG and locate external viewer programs. The parameter helpers classify a parameter by its
' technology code type and look up display captions through the technology's flyout interface. The
' text readers return Nothing for a missing file and rethrow other errors, while folder cleanup
' and single-image conversion swallow their failures. Number formatting and document property
' lookup both read state from the add-in application object held by the report selector form, and
' the message-box wrappers give every dialog the same caption from the resources.
Imports BRIVORIO.ReportGeneratorExt.IxriRia
Imports System.IO
Imports System.Text
Imports Microsoft.Win32
Imports ValvaFen
Imports System.Runtime.InteropServices
Imports EspritProperties
Imports Esprit
''' <summary>
''' The Guid and ProgId fix the class's COM identity. ClassInterfaceType.None means COM clients get
''' no automatically generated class interface. Apart from FixRegExString, the methods are Shared
''' and are called without creating an instance.
''' </summary>
<Guid("23641E59-F389-4db1-AB6B-5559B915C27A"), ProgId("ESPRIT.ReportGeneratorExt.Utilities"), ClassInterface(ClassInterfaceType.None)> Friend Class Utilities

    Enum RootNode
        LocalMachine = 1
        CurrentUser = 2
        CurrentConfig = 3
        ClassesRoot = 4
    End Enum
    ''' <summary>
    ''' Maps a product language to the HTML/encoding charset name used for report output. Any
    ''' language not listed reaches Case Else and falls out of the function, so the caller receives
    ''' Nothing and must treat that as "no special charset".
    ''' </summary>
    Friend Shared Function GetCharSet(ByVal EspritLang As EspritConstants.espLanguage) As String
        Select Case EspritLang
            Case EspritConstants.espLanguage.espTraditionalChinese
                Return "big5"
            Case EspritConstants.espLanguage.espJapanese
                Return "shift-jis"
            Case EspritConstants.espLanguage.espKorean
                Return "euc-kr"
            Case EspritConstants.espLanguage.espTurkish
                Return "windows-1254"
            Case Else
        End Select

    End Function
    ''' <summary>
    ''' Zero is formatted as 1 and every "1" in the result is then turned back into "0". This keeps
    ''' the decimal places and padding of the user's format string. For example, with a format
    ''' string of "0.000", 0 becomes "1.000" and then "0.000".
    ''' </summary>
    Friend Shared Function FormatNumber(ByVal Number As Object) As String
        Dim Temp As Boolean
        If Number = 0 Then
            Number = 1
            Temp = True
        End If

        FormatNumber = Format(Number, FrmReportSelector.AddInApp.Settings.FormatString)

        If Temp Then
            FormatNumber = Replace(FormatNumber, "1", "0")
        End If

    End Function

    ''' <summary>
    ''' Opening a reader proves the file can be read at that moment. Any failure (missing, locked or
    ''' denied) is rethrown to the caller, so the function either returns True or throws and never
    ''' returns False.
    ''' </summary>
    Friend Shared Function CheckFileAccess(ByVal fi As FileInfo) As Boolean
        Try
            Dim [oR] As New StreamReader(fi.FullName)
            [oR].DiscardBufferedData()

            [oR].Close()
        Catch ex As Exception
            Throw ex
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Finds the caption shown in the flyout list for the parameter's current value. The technology
    ''' object is cast to IFlyout and asked for the value list of the parameter's code. Items are
    ''' compared as integers.
    ''' </summary>
    Friend Shared Function GetEnumValueName(ByVal Tech As ValvaFen.Technology, ByVal Param As ValvaFen.Parameter) As String
        Dim fo As ValvaFen.FLYOUTITEM
        Dim f As ValvaFen.IFlyout = Tech
        Dim FlyoutValues As System.Array = f.GetValues(Param.ClCode)

        For Each fo In FlyoutValues
            Try
                If CInt(fo.Value) = CInt(Param.Value) Then
                    Return fo.Caption
                End If
            Catch ex As Exception
                Return ""
            End Try
        Next
        Return ""
    End Function

    ''' <summary>
    ''' A parameter counts as an enumeration unless its code type is one of the three numeric codes
    ''' or one of the three report types (real, string, integer). Every other code type, including
    ''' unknown ones, returns True.
    ''' </summary>
    Friend Shared Function ParamIsEnum(ByVal Param As ValvaFen.Parameter) As Boolean
        Select Case Param.TechnologyCodeType
            Case CType(0, EspritConstants.espTechnologyCodeType), CType(296, EspritConstants.espTechnologyCodeType), _
            CType(234, EspritConstants.espTechnologyCodeType), EspritConstants.espTechnologyCodeType.espTechReportReal, _
            EspritConstants.espTechnologyCodeType.espTechReportString, EspritConstants.espTechnologyCodeType.espTechReportInteger
                Return False
            Case Else
        End Select
        Return True
    End Function

    Friend Shared Function ParamIsNumber(ByVal Param As ValvaFen.Parameter) As Boolean
        Select Case Param.TechnologyCodeType
            ' The matching Case has no body, so control leaves the Select and reaches the Return
            ' True below. Only real and integer report types count as numbers.
            Case EspritConstants.espTechnologyCodeType.espTechReportReal, EspritConstants.espTechnologyCodeType.espTechReportInteger
            Case Else
                Return False
        End Select
        Return True
    End Function
    Friend Shared Function ParamIsString(ByVal Param As ValvaFen.Parameter) As Boolean
        Select Case Param.TechnologyCodeType
            Case EspritConstants.espTechnologyCodeType.espTechReportString
            Case Else
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Builds a plain-text listing of the column names of each report table. Fresh, empty typed
    ''' datasets are created, so only the schemas are read. Each table gets a heading and a blank
    ''' line after it. The file is overwritten (append = False) in UTF-8 through WriteTextFile.
    ''' </summary>
    Friend Shared Sub PrintTables(ByVal FileName As String)
        Dim sb As New StringBuilder, Col As DataColumn
        Dim DsGeneral As New DataSetGeneral, DsMill As New DataSetMillMachineSetup, DsLathe As New DataSetLatheMachineSetup
        Dim DsEDM As New DatasetEDMMachineSetUp, DsTools As New DataSetTools, Ds As New DataSetOperations

        sb.Append("***** General Data *****").Append(ControlChars.CrLf)
        For Each Col In DsGeneral.tblGeneral.Columns
            sb.Append(Col.ColumnName).Append(ControlChars.CrLf)
        Next
        sb.Append(ControlChars.CrLf)
        sb.Append("***** Mill Machine Set Up *****").Append(ControlChars.CrLf)
        For Each Col In DsMill.tblMillMachineSetup.Columns
            sb.Append(Col.ColumnName).Append(ControlChars.CrLf)
        Next
        sb.Append(ControlChars.CrLf)
        sb.Append("***** Lathe Machine Set Up *****").Append(ControlChars.CrLf)
        For Each Col In DsLathe.tblLatheMachineSetUp.Columns
            sb.Append(Col.ColumnName).Append(ControlChars.CrLf)
        Next
        sb.Append(ControlChars.CrLf)
        sb.Append("***** EDM Machine Set Up *****").Append(ControlChars.CrLf)
        For Each Col In DsEDM.tblEDMMachineSetUp.Columns
            sb.Append(Col.ColumnName).Append(ControlChars.CrLf)
        Next

        sb.Append(ControlChars.CrLf)
        sb.Append("***** Operations *****").Append(ControlChars.CrLf)
        For Each Col In Ds.tblOperation.Columns
            sb.Append(Col.ColumnName).Append(ControlChars.CrLf)
        Next

        sb.Append(ControlChars.CrLf)
        sb.Append("***** Operation Technology *****").Append(ControlChars.CrLf)
        For Each Col In Ds.tblTechnology.Columns
            sb.Append(Col.ColumnName).Append(ControlChars.CrLf)
        Next

        sb.Append(ControlChars.CrLf)
        sb.Append("***** Operation Technology Parameter *****").Append(ControlChars.CrLf)
        For Each Col In Ds.tblParameter.Columns
            sb.Append(Col.ColumnName).Append(ControlChars.CrLf)
        Next

        sb.Append(ControlChars.CrLf)
        sb.Append("***** Tool Technology *****").Append(ControlChars.CrLf)
        For Each Col In DsTools.tblTechnology.Columns
            sb.Append(Col.ColumnName).Append(ControlChars.CrLf)
        Next

        sb.Append(ControlChars.CrLf)
        sb.Append("***** Tool Technology Parameter *****").Append(ControlChars.CrLf)
        For Each Col In DsTools.tblParameter.Columns
            sb.Append(Col.ColumnName).Append(ControlChars.CrLf)
        Next
        sb.Append(ControlChars.CrLf)
        WriteTextFile(FileName, sb.ToString, False)
    End Sub

    ''' <summary>
    ''' ReleaseComObject returns the remaining runtime-callable-wrapper count, so the loop repeats
    ''' until the wrapper is fully released. Exceptions, such as passing an object that is not a COM
    ''' object, are swallowed.
    ''' </summary>
    Public Shared Sub KillComObject(ByVal obj As Object)
        Try
            Dim appCount As Integer
            Do
                appCount = System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            Loop Until appCount = 0
            obj = Nothing
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when the file does not exist, so callers must check for Nothing before using
    ''' the text. The reader detects encoding from a byte order mark and otherwise assumes UTF-8.
    ''' </summary>
    Public Shared Function GetTextFile(ByVal Filename As String) As String
        If Not IO.File.Exists(Filename) Then Return Nothing
        Try
            Dim sr As New StreamReader(Filename)
            GetTextFile = sr.ReadToEnd
            sr.Close()
            sr = Nothing
        Catch ee As Exception
            Throw ee
        End Try

    End Function

    Public Shared Sub WriteTextFile(ByVal Filename As String, ByVal sContents As String, ByVal append As Boolean)

        Try
            ' Encoding.UTF8 writes a byte order mark when it starts a new file. With append True,
            ' the text is added to the end of an existing file, and the file is created if it is
            ' missing.
            Dim sw As New StreamWriter(Filename, append, System.Text.Encoding.UTF8)
            Try
                sw.Write(sContents)
            Finally
                sw.Close()
            End Try
            sw = Nothing
        Catch ee As Exception
            Throw ee
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the folder itself together with all its files and subfolders, not only its contents.
    ''' Failures such as a locked file are ignored, so the folder may still partly exist afterwards.
    ''' </summary>
    Public Shared Sub ClearFolder(ByVal Folder As String)
        Dim di As New DirectoryInfo(Folder)
        If di.Exists Then
            Try
                di.Delete(True)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Removes any existing folder first, so the caller gets an empty folder at that path.
    ''' CreateDirectory also creates missing parent folders. Only the creation step reports errors.
    ''' </summary>
    Public Shared Sub CreateFolder(ByVal Folder As String)
        Try
            Utilities.ClearFolder(Folder)
        Catch ex As Exception
        End Try
        Try
            System.IO.Directory.CreateDirectory(Folder)
        Catch ee As Exception
            Throw ee
        End Try
    End Sub

    ''' <summary>
    ''' Returns one list entry per line, without line terminators, or Nothing when the file is
    ''' missing. An empty file yields an empty list.
    ''' </summary>
    Public Shared Function GetTextFileArray(ByVal Filename As String) As ArrayList
        If Not IO.File.Exists(Filename) Then Return Nothing
        Dim TR As StreamReader, ioex As IOException, ex As Exception
        Try
            TR = New StreamReader(Filename)

            GetTextFileArray = New ArrayList

            ' Peek returns -1 at end of stream, so the loop stops after the last line is read.
            While TR.Peek >= 0
                GetTextFileArray.Add(TR.ReadLine)
            End While

            TR.Close()
            TR = Nothing

        Catch ioex
            Throw New Exception(ioex.Message)
        Catch ex
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Converts one file only when it exists and its extension is ".bmp" in any letter case. The
    ''' original is deleted only after BMPtoJPEG returns. Any error, including from the conversion
    ''' or the delete, is swallowed.
    ''' </summary>
    Public Shared Sub CreateJpegFromBMP(ByVal BMPFile As String, ByVal RemoveOriginal As Boolean, ByVal Compression As Integer)

        Dim fInfo As System.IO.FileInfo
        Try
            fInfo = New System.IO.FileInfo(BMPFile)

            If fInfo.Exists Then
                If LCase(fInfo.Extension) = ".bmp" Then
                    Imaging.BMPtoJPEG(fInfo.FullName, Compression)
                    If RemoveOriginal Then fInfo.Delete()
                End If
            End If
        Catch Error1 As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Converts the ".bmp" files directly in the folder. GetFiles without a search option does not
    ''' enter subfolders. Unlike CreateJpegFromBMP, there is no Try here, so the first failing
    ''' conversion or delete stops the loop and propagates.
    ''' </summary>
    Public Shared Sub ConvertFolderBMPToJPG(ByVal Folder As String, ByVal RemoveOriginal As Boolean, ByVal Compression As Integer)
        Dim DI As New System.IO.DirectoryInfo(Folder), Current As System.IO.FileInfo

        If DI.Exists Then
            For Each Current In DI.GetFiles
                If LCase(Current.Extension) = ".bmp" Then
                    If Current.Exists Then
                        Imaging.BMPtoJPEG(Current.FullName, Compression)
                        If RemoveOriginal Then Current.Delete()
                    End If
                End If
            Next
        End If
    End Sub

    Public Shared Function ReplaceAll(ByVal Source As String, ByVal FindString As String, ByVal ReplaceString As String) As String
        ' FindString goes into the pattern as given, so any regex metacharacters in it keep their
        ' regex meaning. It matches only whole words and ignores case. "$" in ReplaceString is
        ' doubled so that the value stays literal text.
        Dim RegstrMatch As String = "\b" & FindString & "\b"
        ' Multiline only changes how "^" and "$" inside FindString match. For example,
        ' ReplaceAll("Tool tool toolpath", "tool", "X") gives "X X toolpath", because "toolpath"
        ' has no word boundary after "tool".
        Dim Options As System.Text.RegularExpressions.RegexOptions = Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Multiline
        Return Text.RegularExpressions.Regex.Replace(Source, RegstrMatch, ReplaceString.Replace("$", "$$"), Options)
    End Function

    ''' <summary>
    ''' Prefixes regex metacharacters with a backslash so they match literally. Backslash is escaped
    ''' first; done later, it would double the backslashes this function has just added.
    ''' </summary>
    Private Function FixRegExString(ByVal MatchString As String) As String
        MatchString = Replace(MatchString, "\", "\\")
        MatchString = Replace(MatchString, "$", "\$")
        MatchString = Replace(MatchString, "^", "\^")
        MatchString = Replace(MatchString, "{", "\{")
        MatchString = Replace(MatchString, "}", "\}")
        MatchString = Replace(MatchString, "[", "\[")
        MatchString = Replace(MatchString, "(", "\(")
        MatchString = Replace(MatchString, "|", "\|")
        MatchString = Replace(MatchString, ")", "\)")
        MatchString = Replace(MatchString, "*", "\*")
        MatchString = Replace(MatchString, "+", "\+")
        Return MatchString
    End Function

    ''' <summary>
    ''' Produces "hh:mm:ss". Values of 59 or less are formatted directly with "00", which rounds any
    ''' fraction; 7.3 gives "00:00:07". The hour part has at least two digits and grows beyond that
    ''' for 100 hours or more.
    ''' </summary>
    Friend Shared Function FormatCycleTime(ByVal Seconds As Double) As String
        Dim Min As Long, Hour As Long, Sec As Long
        If Seconds > 59 Then
            ' Fractional seconds are rounded to a whole number before the parts are split, so
            ' they carry into the minutes and hours.
            Seconds = Math.Round(Seconds)
            Sec = Seconds Mod 60
            If Seconds > 3599 Then
                Hour = Fix(Seconds / 3600)
                ' Minutes are the total minutes minus those already counted in hours. For example,
                ' 3725.4 rounds to 3725, giving Sec = 5, Hour = 1 and Min = 62 - 60 = 2, which
                ' produces "01:02:05".
                Min = Fix(Seconds / 60) - (60 * Hour)
                Return Format(Hour, "00") & ":" & Format(Min, "00") & ":" & Format(Sec, "00")
            Else
                ' Between one minute and one hour, total minutes are shown directly. For example,
                ' 125 gives "00:02:05".
                Min = Fix(Seconds / 60)
                Return "00:" & Format(Min, "00") & ":" & Format(Sec, "00")
            End If
        Else
            Return "00:00:" & Format(Seconds, "00")
        End If

    End Function

    ''' <summary>
    ''' Reads a named custom property from the active document. A missing property, a missing
    ''' document or any COM error returns an empty string.
    ''' </summary>
    Friend Shared Function GetDocCYBERIOProperty(ByVal Name As String) As String
        Dim CProps As EspritProperties.CustomProperties = Nothing, CProp As EspritProperties.CustomProperty = Nothing
        Try
            CProps = CType(FrmReportSelector.AddInApp.espApplication.Document, Esprit.DualDocument).CustomProperties

            CProp = CProps(Name)
            GetDocCYBERIOProperty = CProp.Value
        Catch ex As Exception
            GetDocCYBERIOProperty = ""
        End Try
        ' Each release has its own Try because either object may still be Nothing after a failed
        ' lookup, and ReleaseComObject throws on Nothing. Skipping this would leave one of the COM
        ' references held.
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(CProp)
            CProp = Nothing
        Catch ex As Exception
        End Try
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(CProps)
            CProps = Nothing
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' The default (unnamed) value of the registry key holds the install folder, and the reader
    ''' executable name is appended with a separator. A path is returned only if that file exists;
    ''' otherwise the result is an empty string, never Nothing.
    ''' </summary>
    Friend Shared Function GetAcrobatLocation() As String
        Dim sPath As String = String.Empty, objValue As Object
        Dim KeyMachine As Microsoft.Win32.RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Adobe\Acrobat Reader\6.0\InstallPath")
        If Not KeyMachine Is Nothing Then
            Try
                objValue = KeyMachine.GetValue("")
                If CStr(objValue) <> "" Then sPath = CStr(objValue) & "\AcroRd32.exe"
            Catch ex As Exception
                sPath = ""
            Finally
                KeyMachine.Close()
                KeyMachine = Nothing
            End Try

            If sPath <> "" Then
                Dim fInfo As New FileInfo(sPath)
                If fInfo.Exists Then
                    Return sPath
                Else
                    Return ""
                End If
            Else : Return ""
            End If
        Else : Return ""
        End If
    End Function

    Friend Shared Function GetWordLocation() As String
        Dim sPath As String = String.Empty, objValue As Object
        Dim KeyMachine As Microsoft.Win32.RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Office\10.0\Word\InstallRoot")
        If Not KeyMachine Is Nothing Then
            Try
                objValue = KeyMachine.GetValue("Path")
                ' The executable name is appended without a separator, so the result only points
                ' to a real file when the stored Path ends with a backslash. The existence check
                ' below returns "" otherwise.
                If CStr(objValue) <> "" Then sPath = CStr(objValue) & "winword.exe"
            Catch ex As Exception
                sPath = ""
            Finally
                KeyMachine.Close()
                KeyMachine = Nothing
            End Try

            If sPath <> "" Then
                Dim fInfo As New FileInfo(sPath)
                If fInfo.Exists Then
                    Return sPath
                Else
                    Return ""
                End If
            Else : Return ""
            End If
        Else : Return ""
        End If
    End Function

    ''' <summary>
    ''' Builds the expected path under the Program Files folder of the current process and returns
    ''' "" if no file exists there.
    ''' </summary>
    Friend Shared Function GetIELocation() As String
        Dim fInfo As System.IO.FileInfo
        Dim sPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        sPath = sPath & "\Internet Explorer\IEXPLORE.EXE"

        fInfo = New System.IO.FileInfo(sPath)
        If fInfo.Exists Then
            Return sPath
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Builds the path to write.exe in the system folder and returns "" if it is not found.
    ''' </summary>
    Friend Shared Function GetWordPadLocation() As String
        Dim fInfo As System.IO.FileInfo
        Dim sPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.System)
        sPath = sPath & "\write.exe"

        fInfo = New System.IO.FileInfo(sPath)
        If fInfo.Exists Then
            Return sPath
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Any failure reading the environment user name, such as a security exception, yields an empty
    ''' string instead of an error.
    ''' </summary>
    Friend Shared ReadOnly Property UserName() As String
        Get
            Try
                Return System.Environment.UserName
            Catch ex As Exception
                Return ""
            End Try

        End Get
    End Property

    ''' <summary>
    ''' Returns the fixed English words "True" or "False" for bVal; the Lang argument does not
    ''' change the result.
    ''' </summary>
    Friend Shared Function GetBooleanString(ByVal bVal As Boolean, ByVal Lang As EspritConstants.espLanguage) As String
        If bVal Then
            Return "True"
        Else
            Return "False"
        End If
    End Function

    ''' <summary>
    ''' Both path helpers delegate to EspritInfo.GetUserDataPath, each with a different data-path
    ''' selector.
    ''' </summary>
    Friend Shared Function GetDefaultTemplatePath() As String
        Return EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.ReportTemplatesFolder)
    End Function

    Friend Shared Function GetDefaultReportsPath() As String
        Return EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.ReportsFolder)
    End Function

    ''' <summary>
    ''' The dialog helpers below are modal and all use the application name from the resources as
    ''' the caption. The question helpers return the button the user pressed, so callers compare the
    ''' result with DialogResult.Yes, No or Cancel.
    ''' </summary>
    Friend Shared Sub ShowError(ByVal Message As String)
        MessageBox.Show(Message, My.Resources.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Friend Shared Function ShowYesNoQuestion(ByVal Message As String) As DialogResult
        Return MessageBox.Show(Message, My.Resources.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function

    Friend Shared Function ShowYesNoCancelQuestion(ByVal Message As String) As DialogResult
        Return MessageBox.Show(Message, My.Resources.AppName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
    End Function

    Friend Shared Sub ShowInformation(ByVal Message As String)
        MessageBox.Show(Message, My.Resources.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Friend Shared Sub ShowWarning(ByVal Message As String)
        MessageBox.Show(Message, My.Resources.AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

End Class
