' Wraps the .NET registry API for the four hives named in RootNode and applies WOW64 redirection
' by hand through FixKey. GetRegKeys, SetRegValue, DeleteValue and DeleteKey rewrite the path up
' front, while GetRegValue tries the path as given first and the rewritten path second. The WOW64
' answer is computed once and cached in two shared fields. Several methods swallow exceptions and
' turn them into False, defaults or silent no-ops.
Imports Microsoft.Win32
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Namespace IxriRia
	Public Class Registry

		''' <summary>
		''' This Win32 call sets isWow64 to True when a 32-bit process runs on 64-bit Windows, and
		''' it returns False if the query itself fails.
		''' </summary>
		<DllImport("kernel32.dll", SetLastError:=True)> _
		Private Shared Function IsWow64Process(handle As IntPtr, ByRef isWow64 As Boolean) As Boolean
		End Function

		Private Shared m_IsFirst As Boolean = True

		Private Shared m_IsWow64 As Boolean = False

		''' <summary>
		''' Probes write access by creating and then deleting a throwaway "Software\AdminTest"
		''' subkey in the chosen hive, so any exception, such as denied access, yields False. This
		''' path skips FixKey, and a Root outside the four cases tries nothing and returns True.
		''' </summary>
		Public Shared Function CanWriteKeys(Root As RootNode) As Boolean

			Try
				Select Case Root
					Case RootNode.ClassesRoot
						Microsoft.Win32.Registry.ClassesRoot.CreateSubKey("Software\AdminTest").Close()
						Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey("Software\AdminTest")
					Case RootNode.CurrentConfig
						Microsoft.Win32.Registry.CurrentConfig.CreateSubKey("Software\AdminTest").Close()
						Microsoft.Win32.Registry.CurrentConfig.DeleteSubKey("Software\AdminTest")
					Case RootNode.CurrentUser
						Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\AdminTest").Close()
						Microsoft.Win32.Registry.CurrentUser.DeleteSubKey("Software\AdminTest")
					Case RootNode.LocalMachine
						Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\AdminTest").Close()
						Microsoft.Win32.Registry.LocalMachine.DeleteSubKey("Software\AdminTest")
				End Select


				Return True
			Catch ex As Exception
				Return False
			End Try

		End Function

		''' <summary>
		''' Returns the cached WOW64 flag, which is True only for a 32-bit process on 64-bit Windows
		''' and False for a 64-bit process.
		''' </summary>
		Public Shared ReadOnly Property IsX64() As Boolean
			Get

				If m_IsFirst Then
					' The flag is cleared before the native call, so a failure shows the message
					' box once and later reads return the cached False.
					m_IsFirst = False

					Dim ThisProc As Process = Process.GetCurrentProcess()

					If Not IsWow64Process(ThisProc.Handle, m_IsWow64) Then
						MessageBox.Show("Failed to Run IsWow64Process API call", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
						m_IsWow64 = False
					End If

					ThisProc.Dispose()

				End If

				Return m_IsWow64
			End Get
		End Property

		''' <summary>
		''' Rewrites a path that starts with "software\" when IsX64 is True and the path contains no
		''' "wow6432node" anywhere, ignoring case. For example, "Software\MyApp\Settings" drops its
		''' first 9 characters and becomes "software\wow6432node\MyApp\Settings", while every other
		''' path comes back unchanged.
		''' </summary>
		Public Shared Function FixKey(KeyName As String) As String

			Dim IsSoftware As Boolean = False

			Try
				' Any exception here leaves IsSoftware False, so the key passes through untouched.
				If LCase(Mid(KeyName, 1, 9)) = "software\" Then IsSoftware = True
			Catch ex As Exception

			End Try

			If IsSoftware AndAlso IsX64 Then

				If InStr(KeyName, "wow6432node", CompareMethod.Text) = 0 Then

					KeyName = Mid(KeyName, 10)
					KeyName = "software\wow6432node\" & KeyName

				End If
			End If

			Return KeyName

		End Function

		''' <summary>
		''' Lists the immediate subkey names of the redirected key, or returns an empty list when
		''' the key cannot be opened or Root matches no case.
		''' </summary>
		Public Shared Function GetRegKeys(Root As RootNode, KeyName As String) As List(Of String)

			KeyName = FixKey(KeyName)

			Dim MyKey As RegistryKey = Nothing

			GetRegKeys = New List(Of String)

			Select Case Root
				Case RootNode.ClassesRoot
					MyKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName)
				Case RootNode.CurrentConfig
					MyKey = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName)
				Case RootNode.CurrentUser
					MyKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
				Case RootNode.LocalMachine
					MyKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
			End Select

			If MyKey Is Nothing Then Return GetRegKeys

			For Each s As String In MyKey.GetSubKeyNames
				GetRegKeys.Add(s)
			Next s

			MyKey.Close()

		End Function

		''' <summary>
		''' Reads the value at the path as given, then at the FixKey path if nothing came back, and
		''' finally falls back to RetDefault. Exceptions from GetValue count as not found, and when
		''' FixKey leaves the path unchanged the second lookup just repeats the first.
		''' </summary>
		Public Shared Function GetRegValue(Root As RootNode, KeyName As String, ValueName As String, RetDefault As Object) As Object
			Dim RetVal As Object
			Dim MyKey As RegistryKey = Nothing

			RetVal = Nothing

			Select Case Root
				Case RootNode.ClassesRoot
					MyKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName)
				Case RootNode.CurrentConfig
					MyKey = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName)
				Case RootNode.CurrentUser
					MyKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
				Case RootNode.LocalMachine
					MyKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
			End Select

			If MyKey IsNot Nothing Then
				Try
					RetVal = MyKey.GetValue(ValueName)
				Catch ex As Exception

				Finally
					MyKey.Close()
					MyKey = Nothing
				End Try
			End If

			If RetVal Is Nothing Then

				KeyName = FixKey(KeyName)

				Select Case Root
					Case RootNode.ClassesRoot
						MyKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName)
					Case RootNode.CurrentConfig
						MyKey = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName)
					Case RootNode.CurrentUser
						MyKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
					Case RootNode.LocalMachine
						MyKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
				End Select

				If MyKey IsNot Nothing Then
					Try
						RetVal = MyKey.GetValue(ValueName)
					Catch ex As Exception

					Finally
						MyKey.Close()
						MyKey = Nothing
					End Try
				End If

			End If

			If RetVal Is Nothing Then RetVal = RetDefault

			Return RetVal

		End Function

		''' <summary>
		''' Writes at the FixKey path and creates the key if needed, while a Nothing value writes
		''' nothing and SetValue errors are swallowed.
		''' </summary>
		Public Shared Sub SetRegValue(Root As RootNode, KeyName As String, ValueName As String, Value As Object)
			Dim MyKey As RegistryKey

			KeyName = FixKey(KeyName)

			If Value Is Nothing Then Return

			If Value.GetType.Equals(GetType(Boolean)) Then
				' CInt(True) is -1 in VB, so Abs stores True as 1 and False as 0.
				Value = Math.Abs(CInt(Value))
			End If

			If Value.GetType.Equals(GetType(Color)) Then
				' Colors become their Win32 integer, so the registry holds a number rather than
				' the Color's text.
				Value = ColorTranslator.ToWin32(CType(Value, Color))
			End If

			MyKey = Nothing

			Select Case Root
				Case RootNode.ClassesRoot
					MyKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(KeyName)
				Case RootNode.CurrentConfig
					MyKey = Microsoft.Win32.Registry.CurrentConfig.CreateSubKey(KeyName)
				Case RootNode.CurrentUser
					MyKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KeyName)
				Case RootNode.LocalMachine
					MyKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(KeyName)
			End Select

			If MyKey IsNot Nothing Then
				Try
					MyKey.SetValue(ValueName, Value)
				Catch ex As Exception

				Finally
					MyKey.Close()
					MyKey = Nothing
				End Try
			End If

		End Sub

		''' <summary>
		''' Walks the tree depth-first and adds each opened read-only RegistryKey object, rather
		''' than its name, to SubKeys, with every parent placed before its children and RootKey
		''' itself left out. A Nothing list is replaced by a new one that the caller receives
		''' through ByRef, and the keys stay open for the caller.
		''' </summary>
		Public Shared Sub EnumSubKeyNames(RootKey As RegistryKey, ByRef SubKeys As ArrayList)

			Dim SubKeyNames() As String
			Dim SubKeyName As String
			Dim SubKey As RegistryKey

			If SubKeys Is Nothing Then SubKeys = New ArrayList

			SubKeyNames = RootKey.GetSubKeyNames()

			For Each SubKeyName In SubKeyNames
				SubKey = RootKey.OpenSubKey(SubKeyName)
				SubKeys.Add(SubKey)
				EnumSubKeyNames(SubKey, SubKeys)
			Next

		End Sub

		''' <summary>
		''' Removes one value; a missing key is left alone, and a missing value raises an exception
		''' that is ignored.
		''' </summary>
		Public Shared Sub DeleteValue(Root As RootNode, KeyName As String, ValueName As String)

			KeyName = FixKey(KeyName)

			Dim MyKey As RegistryKey = Nothing

			' FixKey hands a Nothing path back unchanged, so this check still stops it.
			If KeyName Is Nothing Then Return

			Select Case Root
				Case RootNode.ClassesRoot
					MyKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName, True)
				Case RootNode.CurrentConfig
					MyKey = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName, True)
				Case RootNode.CurrentUser
					MyKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName, True)
				Case RootNode.LocalMachine
					MyKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName, True)
			End Select

			If MyKey IsNot Nothing Then
				Try
					MyKey.DeleteValue(ValueName)
				Catch ex As Exception

				Finally
					MyKey.Close()
					MyKey = Nothing
				End Try
			End If

		End Sub

		''' <summary>
		''' Only a key without subkeys can be deleted, because DeleteSubKey throws for a key with
		''' children or a missing key, and those exceptions are swallowed, so both cases silently do
		''' nothing.
		''' </summary>
		Public Shared Sub DeleteKey(Root As RootNode, KeyName As String)

			KeyName = FixKey(KeyName)

			If KeyName Is Nothing Then Return

			Try
				Select Case Root
					Case RootNode.ClassesRoot
						Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey(KeyName)
					Case RootNode.CurrentConfig
						Microsoft.Win32.Registry.CurrentConfig.DeleteSubKey(KeyName)
					Case RootNode.CurrentUser
						Microsoft.Win32.Registry.CurrentUser.DeleteSubKey(KeyName)
					Case RootNode.LocalMachine
						Microsoft.Win32.Registry.LocalMachine.DeleteSubKey(KeyName)
				End Select
			Catch ex As Exception

			End Try

		End Sub

		''' <summary>
		''' Matches the four full hive names without regard to case. Anything else, such as "HKLM",
		''' returns Dummy, which holds the enum's default 0 and is no named member, so the Select
		''' Case blocks above open nothing and GetRegValue returns RetDefault.
		''' </summary>
		Public Shared Function RootNodeFromString(Node As String) As RootNode

			Dim Dummy As RootNode

			Select Case UCase(Node)
				Case "HKEY_CLASSES_ROOT"
					Return RootNode.ClassesRoot
				Case "HKEY_CURRENT_CONFIG"
					Return RootNode.CurrentConfig
				Case "HKEY_LOCAL_MACHINE"
					Return RootNode.LocalMachine
				Case "HKEY_CURRENT_USER"
					Return RootNode.CurrentUser
			End Select

			Return Dummy

		End Function

		Public Enum RootNode
			LocalMachine = 1
			CurrentUser = 2
			CurrentConfig = 3
			ClassesRoot = 4
		End Enum

	End Class
End Namespace
