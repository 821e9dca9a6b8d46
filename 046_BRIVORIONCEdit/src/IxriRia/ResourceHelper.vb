' Looks up localized strings from the executing assembly's resources for a chosen culture, and
' also dumps control trees to text and copies embedded files to disk. Each culture constructor
' settles on a CultureInfo (given directly, by name, by LCID, or read from the registry through
' CultureSource), makes it the calling thread's UI culture, then calls Initialize to build two
' ResourceManagers. The default indexer asks the manager with the assembly-prefixed base name
' first and the plain one only if that throws, returning the key itself whenever no text is found.
' The parameterless constructor builds no managers, so its indexer always returns the key.
Imports System
Imports System.Threading
Imports System.Reflection
Imports System.Resources
Imports System.IO

Namespace IxriRia
	Friend Class ResourceHelper
		Implements IDisposable

		''' <summary>
		''' Values go straight to the CultureInfo(Integer) constructor, so each must be an
		''' identifier the runtime recognises or that constructor throws.
		''' </summary>
		Public Enum CultureLCID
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

		' The order is important, so don't change it
		Public Enum CultureSource
			BrivorioInstallCulture = 0
			CurrentBrivorioCulture = 1
			CurrentThreadCulture = 2
		End Enum

		''' <summary>
		''' Base name is the resource file prefixed with the assembly's simple name; the indexer
		''' consults it first.
		''' </summary>
		Private m_EmbeddedResourceManager As ResourceManager
		''' <summary>
		''' Base name is the resource file name exactly as given; the indexer reaches it only when
		''' the first lookup throws.
		''' </summary>
		Private m_ResourceManager As ResourceManager
		Private m_Assembly As Assembly
		Private m_ResourceFile As String
		''' <summary>
		''' Passed explicitly to every GetString call, so lookups ignore whatever culture the thread
		''' has when the indexer runs.
		''' </summary>
		Private m_CultureInfo As System.Globalization.CultureInfo

		''' <summary>
		''' Runs no Initialize and sets no culture, so every field stays Nothing; the registry,
		''' control and file helpers still work.
		''' </summary>
		Public Sub New()
		End Sub

		Public Sub New(ByVal Culture As System.Globalization.CultureInfo, ByVal ResourceFileName As String)
			m_CultureInfo = Culture
			m_ResourceFile = ResourceFileName
			' Changes the UI culture of the whole calling thread, which also affects later
			' resource lookups made by other code on that thread.
			Thread.CurrentThread.CurrentUICulture = m_CultureInfo
			Initialize()
		End Sub

		Public Sub New(ByVal Culture As String, ByVal ResourceFileName As String)
			' An unknown culture name makes CultureInfo throw while the argument is built, before
			' any field is set.
			Me.New(New System.Globalization.CultureInfo(Culture), ResourceFileName)
		End Sub

		Public Sub New(ByVal LCID As CultureLCID, ByVal ResourceFileName As String)
			Me.New(New System.Globalization.CultureInfo(LCID), ResourceFileName)
		End Sub

		Public Sub New(ByVal Source As CultureSource, ByVal ResourceFileName As String)
			' Set the culture info
			Select Case Source
				Case CultureSource.CurrentBrivorioCulture
					m_CultureInfo = GetCurrentBrivorioLangauge()
				Case CultureSource.BrivorioInstallCulture
					m_CultureInfo = GetBrivorioInstallLangauge()
				Case CultureSource.CurrentThreadCulture
					' This reads the thread's formatting culture (CurrentCulture) and then
					' installs it as the UI culture below.
					m_CultureInfo = CurrentThreadCulture
			End Select
			m_ResourceFile = ResourceFileName
			Thread.CurrentThread.CurrentUICulture = m_CultureInfo
			Initialize()
		End Sub

		''' <summary>
		''' Example: an assembly FullName of "Edit, Version=..., Culture=neutral" splits to "Edit",
		''' so ResourceFile "Strings" gives managers for "Strings" and "Edit.Strings". Creating a
		''' ResourceManager does not check that the resource exists; a missing one only fails later
		''' inside GetString.
		''' </summary>
		Private Sub Initialize()
			m_Assembly = System.Reflection.Assembly.GetExecutingAssembly
			Dim sNameSpace As String = String.Empty
			Dim sSplits() As String = Split(m_Assembly.FullName, ",")
			Try
				sNameSpace = sSplits(0)
			Catch ex As Exception
			End Try
			' An empty first part of the full name leaves both managers with the same plain base
			' name.
			If sNameSpace = "" Then
				sNameSpace = ResourceFile
			Else
				sNameSpace &= "." & ResourceFile
			End If
			m_ResourceManager = New ResourceManager(ResourceFile, m_Assembly)
			m_EmbeddedResourceManager = New ResourceManager(sNameSpace, m_Assembly)
		End Sub

		''' <summary>
		''' Maps an index from 0 to 14 to a culture, and anything else to English. The order differs
		''' from GetCultureFromBrivorioRegistrySetting: 2 is Italian here and German there. Use the
		''' table that matches where the number came from.
		''' </summary>
		Public Function GetCultureFromEspLangauge(ByVal BrivorioLanguageId As Integer) As System.Globalization.CultureInfo
			Select Case BrivorioLanguageId
				Case 0 'English
					Return New System.Globalization.CultureInfo(CultureLCID.English)

				Case 1 ' French
					Return New System.Globalization.CultureInfo(CultureLCID.French)

				Case 2 ' Italian
					Return New System.Globalization.CultureInfo(CultureLCID.Italian)

				Case 3 ' Spanish
					Return New System.Globalization.CultureInfo(CultureLCID.Spanish)

				Case 4 ' German
					Return New System.Globalization.CultureInfo(CultureLCID.German)

				Case 5 ' Japanese
					Return New System.Globalization.CultureInfo(CultureLCID.Japanese)

				Case 6 ' Chinese_Taiwan
					Return New System.Globalization.CultureInfo(CultureLCID.Chinese_Taiwan)

				Case 7 ' Chinese_PRC
					Return New System.Globalization.CultureInfo(CultureLCID.Chinese_PeoplesRepublicofChina)

				Case 8 ' Turkish
					Return New System.Globalization.CultureInfo(CultureLCID.Turkish)

				Case 9 ' Korean
					Return New System.Globalization.CultureInfo(CultureLCID.Korean)

				Case 10 ' Polish
					Return New System.Globalization.CultureInfo(CultureLCID.Polish)

				Case 11 ' Czech
					Return New System.Globalization.CultureInfo(CultureLCID.Czech)

				Case 12 ' Swedish
					Return New System.Globalization.CultureInfo(CultureLCID.Swedish)

				Case 13 ' PortugueseBrazil
					Return New System.Globalization.CultureInfo(CultureLCID.PortugueseBrazil)

				Case 14 ' Russian
					Return New System.Globalization.CultureInfo(CultureLCID.Russian)

				Case Else
					Return New System.Globalization.CultureInfo(CultureLCID.English)
			End Select
		End Function

		''' <summary>
		''' Maps the LanguageOption value read by GetCurrentBrivorioLangauge. Besides 2 and 3,
		''' positions 6 to 10 also differ from the other table (6 is Turkish here, Chinese_Taiwan
		''' there). Values outside 0 to 14 give English.
		''' </summary>
		Public Function GetCultureFromBrivorioRegistrySetting(ByVal LanguageId As Integer) As System.Globalization.CultureInfo
			Select Case LanguageId
				Case 0 ' "English"
					Return New System.Globalization.CultureInfo(CultureLCID.English)

				Case 1 ' "French"
					Return New System.Globalization.CultureInfo(CultureLCID.French)

				Case 2 ' "German"
					Return New System.Globalization.CultureInfo(CultureLCID.German)

				Case 3 ' "Italian"
					Return New System.Globalization.CultureInfo(CultureLCID.Italian)

				Case 4 ' "Spanish"
					Return New System.Globalization.CultureInfo(CultureLCID.Spanish)

				Case 5 ' "Japanese"
					Return New System.Globalization.CultureInfo(CultureLCID.Japanese)

				Case 6 ' "Turkish"
					Return New System.Globalization.CultureInfo(CultureLCID.Turkish)

				Case 7 ' "Chinese_Taiwan"
					Return New System.Globalization.CultureInfo(CultureLCID.Chinese_Taiwan)

				Case 8 ' "Chinese_PRC"
					Return New System.Globalization.CultureInfo(CultureLCID.Chinese_PeoplesRepublicofChina)

				Case 9 ' "Polish"
					Return New System.Globalization.CultureInfo(CultureLCID.Polish)

				Case 10 ' "Korean"
					Return New System.Globalization.CultureInfo(CultureLCID.Korean)

				Case 11 ' "Czech"
					Return New System.Globalization.CultureInfo(CultureLCID.Czech)

				Case 12 ' "Swedish"
					Return New System.Globalization.CultureInfo(CultureLCID.Swedish)

				Case 13 ' PortugueseBrazil
					Return New System.Globalization.CultureInfo(CultureLCID.PortugueseBrazil)

				Case 14 ' "Russian"
					Return New System.Globalization.CultureInfo(CultureLCID.Russian)

				Case Else
					Return New System.Globalization.CultureInfo(CultureLCID.English)
			End Select
		End Function

		Default Public ReadOnly Property GetString(ByVal Id As String) As String
			Get
				' GetString() returns "" when it can't find the resource
				Dim sRes As String = String.Empty
				If sRes = String.Empty Then
					Try
						' In VB, Nothing compares equal to "", so a key missing from an existing
						' embedded resource returns Id here and never reaches m_ResourceManager.
						sRes = m_EmbeddedResourceManager.GetString(Id, m_CultureInfo)
						If sRes = "" Then
							Return Id
						Else
							Return sRes
						End If
					Catch ex As Exception
					End Try
				End If
				' Reached only when the first lookup threw, for example when no resource with the
				' prefixed base name is embedded or the managers were never built. Any failure
				' here also yields Id, so a missing key "btnOK" comes back as "btnOK".
				Try
					sRes = m_ResourceManager.GetString(Id, m_CultureInfo)
					If sRes = "" Then
						Return Id
					Else
						Return sRes
					End If
				Catch ex As Exception
					Return Id
				End Try
			End Get
		End Property

		''' <summary>
		''' Returns the formatting culture, not the UI culture that the constructors set.
		''' </summary>
		Public ReadOnly Property CurrentThreadCulture() As System.Globalization.CultureInfo
			Get
				Return System.Threading.Thread.CurrentThread.CurrentCulture
			End Get
		End Property

		Public ReadOnly Property ResourceFile() As String
			Get
				Return m_ResourceFile
			End Get
		End Property

		Public ReadOnly Property Culture() As System.Globalization.CultureInfo
			Get
				Return m_CultureInfo
			End Get
		End Property

		''' <summary>
		''' Tries the per-user key, then the Wow6432Node path. Only when neither opens does it fall
		''' back to the machine-wide install language. Finally closes the key even after a Return.
		''' </summary>
		Public Function GetCurrentBrivorioLangauge() As System.Globalization.CultureInfo
			Dim reg As Microsoft.Win32.RegistryKey = Nothing
			Dim LanguageId As Integer = 0
			Try
				reg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\CallaNia\brivorio\Config")
			Catch ex As Exception
			End Try
			If reg Is Nothing Then
				Try
					reg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Wow6432Node\CallaNia\brivorio\Config")
				Catch ex As Exception
				End Try
			End If
			If Not reg Is Nothing Then
				Try
					' A missing value gives Nothing, which CInt turns into 0 and therefore
					' English; a value CInt cannot convert throws, and the Catch returns culture
					' 1033.
					LanguageId = CInt(reg.GetValue("LanguageOption"))
					Return GetCultureFromBrivorioRegistrySetting(LanguageId)
				Catch ex As Exception
					Return New System.Globalization.CultureInfo(1033)
				Finally
					reg.Close()
				End Try
			Else
				Return GetBrivorioInstallLangauge()
			End If
		End Function

		''' <summary>
		''' Reads LanguageID from the machine key, or its Wow6432Node twin, and uses it directly as
		''' an LCID rather than mapping it through either index table.
		''' </summary>
		Public Function GetBrivorioInstallLangauge() As System.Globalization.CultureInfo
			Dim NewLangId As Integer
			Dim reg As Microsoft.Win32.RegistryKey = Nothing
			NewLangId = 1033
			Try
				reg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CallaNia\BRIVORIO\Setup")
			Catch ex As Exception
			End Try
			If reg Is Nothing Then
				Try
					reg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Wow6432Node\CallaNia\BRIVORIO\Setup")
				Catch ex As Exception
				End Try
			End If
			If Not reg Is Nothing Then
				Try
					' 1033 is used when the value is absent, when conversion fails and when no key
					' opens.
					NewLangId = CInt(reg.GetValue("LanguageID", 1033))
				Catch ex As Exception
					NewLangId = 1033
				Finally
					reg.Close()
				End Try
			End If
			' This is outside the Try, so an LCID the runtime does not know throws to the caller.
			Return New System.Globalization.CultureInfo(NewLangId)
		End Function

		''' <summary>
		''' Writes one "TypeName,Name,Text" line per descendant, with parents before their children.
		''' For example, a Panel "pnl" holding Button "btnOK" gives "Panel,pnl," then
		''' "Button,btnOK,OK". A control whose Text fails is skipped. A failure of the whole loop
		''' shows a message box. A write failure is discarded, so the caller gets no signal.
		''' </summary>
		Public Sub PrintControls(ByVal ParentControl As Control, ByVal FileName As String, ByVal bAppend As Boolean)
			Dim c As Control
			Dim x As Integer
			Dim sText As String
			Dim Ctrls As New List(Of Control)
			Dim sb As New System.Text.StringBuilder
			Dim sbSub As New System.Text.StringBuilder
			Dim sbFoot As New System.Text.StringBuilder
			Dim e As Exception
			Dim exWriteFile As Exception
			Dim exPrintControls As Exception

			EnumerateControls(ParentControl, Ctrls)

			Try
				For x = 0 To Ctrls.Count - 1
					c = CType(Ctrls(x), Control)

					Try
						sText = c.Text

						With sb
							.Append(c.GetType().Name).Append(",")
							.Append(c.Name).Append(",")
							.Append(sText)
							.AppendLine()
						End With
					Catch e
					End Try
				Next
			Catch exPrintControls
				MsgBox(exPrintControls.Message, MsgBoxStyle.Critical, vbNullString)
			End Try

			Try
				WriteTextFile(FileName, sb.ToString, bAppend)
			Catch exWriteFile
			End Try
		End Sub

		''' <summary>
		''' Appends to the caller's list without clearing it, and does not add ParentControl itself.
		''' </summary>
		Public Sub EnumerateControls(ByVal ParentControl As Control, ByVal Crtls As List(Of Control))
			RecurseControls(ParentControl, Crtls)
		End Sub

		Private Sub RecurseControls(ByVal ParentControl As Control, ByRef Ctrls As List(Of Control))
			' Depth-first pre-order: each control is added before its own children, and recursion
			' depth equals nesting depth.
			For Each c As Control In ParentControl.Controls
				Ctrls.Add(c)
				RecurseControls(c, Ctrls)
			Next
		End Sub

#Region "IDisposable Support"

		''' <summary>
		''' Releases the managers built by a culture constructor, if any. After it runs, the indexer
		''' returns each Id unchanged.
		''' </summary>
		Public Sub Dispose() Implements IDisposable.Dispose
			' The null checks let Dispose run on a parameterless-constructed instance and run
			' again after a first call.
			If m_ResourceManager IsNot Nothing Then m_ResourceManager.ReleaseAllResources()
			m_ResourceManager = Nothing
			If m_EmbeddedResourceManager IsNot Nothing Then m_EmbeddedResourceManager.ReleaseAllResources()
			m_EmbeddedResourceManager = Nothing
			m_Assembly = Nothing
			m_CultureInfo = Nothing
		End Sub
#End Region

		''' <summary>
		''' append True adds to an existing file and False overwrites it; a missing file is created
		''' either way. A bad path throws from the constructor, before the Try.
		''' </summary>
		Private Sub WriteTextFile(ByVal Filename As String, ByVal sContents As String, ByVal append As Boolean)
			Dim sWriter As StreamWriter
			sWriter = New StreamWriter(Filename, append, System.Text.Encoding.Default)
			Try
				sWriter.Write(sContents)
			Finally
				sWriter.Close()
			End Try
			sWriter = Nothing
		End Sub

		' Gets the namespace defined.  It is required when extracting Embbeded file
		Friend Function GetNamespace() As String
			' Gives the same prefix Initialize takes from the assembly's full name; embedded names
			' are this prefix, a dot, then the file name.
			GetNamespace = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name.ToString
		End Function

		' Copies a file which is embedded within the current assembly namespace so it can be used. The
		' file is copied to the given output folder
		Friend Sub ExtractEmbeddedFile(ByVal EmbbeddedFileName As String, ByVal OutputFolder As String)
			Dim retArray() As Byte
			Dim DirInfo As New DirectoryInfo(OutputFolder)
			If Not DirInfo.Exists Then
				Throw New System.IO.DirectoryNotFoundException("Folder " & OutputFolder & " does not exist.")
			End If
			Dim l As Long
			Dim Out As System.IO.FileStream
			Dim file As System.IO.Stream
			' Open embedded stream 'file' into l.
			Try
				' Example: file "help.txt" in assembly "Edit" is read from resource
				' "Edit.help.txt". A missing resource returns Nothing, so Length throws and that
				' exception is rethrown.
				file = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(GetNamespace() & "." & EmbbeddedFileName)
				l = file.Length
			Catch ex As Exception
				Throw ex
			End Try
			' Read file to end (the array holds exactly l bytes).
			Try
				' An upper bound of Length - 1 makes an array of exactly Length bytes.
				ReDim retArray((file.Length - 1))
				file.Read(retArray, 0, l)
				file.Close()
			Catch ex As Exception
				file.Close()
				Throw ex
			End Try
			' Create disk file 'Out'.
			Try
				' FileMode.Create overwrites any existing file with the same name in OutputFolder.
				Out = New System.IO.FileStream(OutputFolder & "\" & EmbbeddedFileName, IO.FileMode.Create)
				Out.Write(retArray, 0, retArray.Length)
				Out.Close()
			Catch ex As Exception
				' Out is still Nothing here if the FileStream constructor itself threw.
				If Out IsNot Nothing Then Out.Close()
				Throw ex
			End Try
		End Sub
	End Class
End Namespace
