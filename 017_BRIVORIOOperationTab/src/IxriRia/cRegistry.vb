' Wraps Microsoft.Win32.Registry for the four root hives chosen by RootNode, giving typed reads,
' writes, deletes and a write-access probe. GetRegValue first reads a value under the key as
' given. If nothing comes back, it retries under the Wow6432node path built by FixKey, then
' converts the raw data to the runtime type of the default the caller passed. SetRegValue is the
' counterpart: it rewrites the key with FixKey first and encodes Boolean and Color values in forms
' that GetRegValue decodes. Most failures are swallowed, so reads fall back to the default and
' writes or deletes quietly do nothing.
Imports Microsoft.Win32
Imports System.Drawing

Namespace IxriRia
''' <summary>
''' Description of cRegistry.
''' </summary>
Friend Class cRegistry

    ''' <summary>
    ''' Members start at 1, so 0 is not a named member. RootNodeFromString hands back 0 for a name
    ''' it does not recognise.
    ''' </summary>
    Public Enum RootNode
        LocalMachine = 1
        CurrentUser
        CurrentConfig
        ClassesRoot
    End Enum

    ''' <summary>
    ''' Tests write access by creating and then deleting Software\AdminTest under the chosen hive.
    ''' Any exception, such as access being denied, turns into False.
    ''' </summary>
    Public Function CanWriteKeys(ByVal Root As RootNode) As Boolean
        Try
            Select Case Root
                Case RootNode.ClassesRoot
                    Registry.ClassesRoot.CreateSubKey("Software\AdminTest").Close()
                    Registry.ClassesRoot.DeleteSubKey("Software\AdminTest")
                Case RootNode.CurrentConfig
                    Registry.CurrentConfig.CreateSubKey("Software\AdminTest").Close()
                    Registry.CurrentConfig.DeleteSubKey("Software\AdminTest")
                Case RootNode.CurrentUser
                    Registry.CurrentUser.CreateSubKey("Software\AdminTest").Close()
                    Registry.CurrentUser.DeleteSubKey("Software\AdminTest")
                Case RootNode.LocalMachine
                    Registry.LocalMachine.CreateSubKey("Software\AdminTest").Close()
                    Registry.LocalMachine.DeleteSubKey("Software\AdminTest")
            End Select
            CanWriteKeys = True
        Catch ex As Exception
            CanWriteKeys = False
        End Try
    End Function

    Function IsX64() As Boolean
        Dim Version As String = System.Environment.OSVersion.Version.ToString()
        If Version.StartsWith("5.2") Then ': 64-bit version of Windows Server 2003 or XP Professional x64 Edition
            IsX64 = True
        Else
            IsX64 = False
        End If
    End Function

    ''' <summary>
    ''' Only keys that begin with "software\" (case-insensitive), with IsX64 True and no wow6432node
    ''' already present, are changed. Every "Software\" is replaced, ignoring case. Example:
    ''' "Software\App\Opt" becomes "Software\Wow6432node\App\Opt". Any other key is returned
    ''' unchanged.
    ''' </summary>
    Public Function FixKey(ByVal KeyName As String) As String
        Dim AddWow6432Node As Boolean = False
        Try
            If LCase(Mid(KeyName, 1, 9)) = "software\" Then AddWow6432Node = True
        Catch ex As Exception
            AddWow6432Node = False
        End Try
        If AddWow6432Node = True Then
            If IsX64() = True Then
                If InStr(LCase(KeyName), "wow6432node") = 0 Then KeyName = Replace(KeyName, "Software\", "Software\Wow6432node\", 1, -1, CompareMethod.Text)
            End If
        End If
        FixKey = KeyName
    End Function

    ''' <summary>
    ''' KeyName is ByRef, so when the fallback runs the caller's variable ends up holding the FixKey
    ''' form. RetDefault must be a non-Nothing value once data is found, because its GetType picks
    ''' the conversion below.
    ''' </summary>
    Public Function GetRegValue(ByRef Root As RootNode, ByRef KeyName As String, ByRef ValueName As String, ByRef RetDefault As Object) As Object
        Dim Ret As Object
        Dim RegKey As RegistryKey = Nothing
        GetRegValue = RetDefault
        Ret = Nothing
        Select Case Root
            Case RootNode.ClassesRoot
                RegKey = Registry.ClassesRoot.OpenSubKey(KeyName)
            Case RootNode.CurrentConfig
                RegKey = Registry.CurrentConfig.OpenSubKey(KeyName)
            Case RootNode.CurrentUser
                RegKey = Registry.CurrentUser.OpenSubKey(KeyName)
            Case RootNode.LocalMachine
                RegKey = Registry.LocalMachine.OpenSubKey(KeyName)
        End Select
        If Not (RegKey Is Nothing) Then
            Try
                ' Close in Finally releases the handle whether or not GetValue throws; a read
                ' error is treated the same as a missing value.
                Ret = RegKey.GetValue(ValueName)
            Catch ex As Exception
                Ret = Nothing
            Finally
                RegKey.Close()
                RegKey = Nothing
            End Try
        End If
        ' The second attempt only differs when FixKey actually rewrites the key. Otherwise it
        ' repeats the same lookup and Ret stays Nothing.
        If Ret Is Nothing Then
            ' Try with Wow6432node
            KeyName = FixKey(KeyName)
            Select Case Root
                Case RootNode.ClassesRoot
                    RegKey = Registry.ClassesRoot.OpenSubKey(KeyName)
                Case RootNode.CurrentConfig
                    RegKey = Registry.CurrentConfig.OpenSubKey(KeyName)
                Case RootNode.CurrentUser
                    RegKey = Registry.CurrentUser.OpenSubKey(KeyName)
                Case RootNode.LocalMachine
                    RegKey = Registry.LocalMachine.OpenSubKey(KeyName)
            End Select
            If Not (RegKey Is Nothing) Then
                Try
                    Ret = RegKey.GetValue(ValueName)
                Catch ex As Exception
                Finally
                    RegKey.Close()
                    RegKey = Nothing
                End Try
            End If
        End If
        ' A missing value in both places returns the caller's default untouched, with no
        ' conversion applied.
        If Ret Is Nothing Then
            GetRegValue = RetDefault
            Exit Function
        End If
        ' Define method to retrieve 1, 2, or 4 bytes for Integers
        ' Define method to retrieve True/False for booleans
        ' Define method to retrieve doubles for double, decimal, float
        ' Define method to retrieve Point
        ' Define method to retrieve Size
        ' Define method to retrieve Color
        ' This detects what type of value you're expecting!
        If RetDefault.GetType.Equals(GetType(Size)) Then
            ' Parses the ToString form of a Size. For example "{Width=10, Height=20}" loses its
            ' braces and labels to become "10, 20", splits on the comma, and gives Size(10, 20).
            ' An empty or unparsable string yields Size(0, 0) rather than RetDefault.
            Dim TempRes As String = CType(Ret, String)
            Ret = Nothing
            If TempRes <> "" Then
                TempRes = Replace(TempRes, "{", "")
                TempRes = Replace(TempRes, "}", "")
                TempRes = Replace(TempRes, "Width=", "")
                TempRes = Replace(TempRes, "Height=", "")
                Dim Ops() As String = Split(TempRes, ",")
                Try
                    Ret = New Size(CType(Ops(0), Integer), CType(Ops(1), Integer))
                Catch ex As Exception
                    'Who cares
                End Try
            End If
            If Ret Is Nothing Then Ret = New Size(0, 0)
        End If
        If RetDefault.GetType.Equals(GetType(Point)) Then
            ' Same approach for Point: "{X=5,Y=7}" becomes "5,7" and gives Point(5, 7). Failure
            ' yields Point(0, 0).
            Dim TempRes As String = CType(Ret, String)
            Ret = Nothing
            If TempRes <> "" Then
                TempRes = Replace(TempRes, "{", "")
                TempRes = Replace(TempRes, "}", "")
                TempRes = Replace(TempRes, "X=", "")
                TempRes = Replace(TempRes, "Y=", "")
                Dim Ops() As String = Split(TempRes, ",")
                Try
                    Ret = New Point(CType(Ops(0), Integer), CType(Ops(1), Integer))
                Catch ex As Exception
                    'Who cares
                End Try
            End If
            If Ret Is Nothing Then Ret = New Point(0, 0)
        End If
        If RetDefault.GetType.Equals(GetType(Color)) Then
            ' A DWORD is taken as a Win32 COLORREF through FromWin32. After that Ret is a Color,
            ' so the string branch below is skipped.
            If Ret.GetType.Equals(GetType(Integer)) Then
                Try
                    Ret = System.Drawing.ColorTranslator.FromWin32(CType(Ret, Integer))
                Catch ex As Exception
                    'Who Cares
                End Try
                ' Purposely don't exit function so the next check will catch strings
            End If
            ' Strings are read as "R,G,B,A", the order SetRegValue writes. For example
            ' "255,0,0,255" gives opaque red. Parts that are missing stay 0, so "10,20,30" gives
            ' FromArgb(0,10,20,30), which is fully transparent. A string without a comma is left
            ' as the raw string.
            If Ret.GetType.Equals(GetType(String)) Then
                Try
                    Dim TempRes As String = CType(Ret, String)
                    Dim R As Integer = 0
                    Dim G As Integer = 0
                    Dim B As Integer = 0
                    Dim A As Integer = 0
                    If InStr(TempRes, ",") Then
                        Dim Ops() As String = Split(TempRes, ",")
                        Try
                            R = CType(Ops(0), Integer)
                            G = CType(Ops(1), Integer)
                            B = CType(Ops(2), Integer)
                            A = CType(Ops(3), Integer)
                        Catch ex As Exception
                            'Who Cares
                        End Try
                        ' Special End Case for Color.Empty
                        If (((R = 0) And (G = 0) And (B = 0)) And (A = 0)) Then
                            ' All four parts at zero map back to Color.Empty, matching what
                            ' SetRegValue stores for an empty colour.
                            Ret = System.Drawing.Color.Empty
                        Else
                            Ret = System.Drawing.Color.FromArgb(A, R, G, B)
                        End If
                    End If
                Catch ex As Exception
                    'Who Cares 
                End Try
            End If
        End If
        ' These VB conversions sit outside any Try, so stored data that cannot convert, such as
        ' "abc" read with an Integer default, throws to the caller. Booleans stored by SetRegValue
        ' as 1 or 0 come back as True or False.
        If RetDefault.GetType.Equals(GetType(Boolean)) Then
            Ret = CType(Ret, Boolean)
        ElseIf RetDefault.GetType.Equals(GetType(Double)) Then
            Ret = CType(Ret, Double)
        ElseIf RetDefault.GetType.Equals(GetType(Single)) Then
            Ret = CType(Ret, Single)
        ElseIf RetDefault.GetType.Equals(GetType(Integer)) Then
            Ret = CType(Ret, Integer)
        ElseIf RetDefault.GetType.Equals(GetType(Short)) Then
            Ret = CType(Ret, Short)
        ElseIf RetDefault.GetType.Equals(GetType(Integer)) Then
            Ret = CType(Ret, Integer)
        ElseIf RetDefault.GetType.Equals(GetType(Long)) Then
            Ret = CType(Ret, Long)
        ElseIf RetDefault.GetType.Equals(GetType(Decimal)) Then
            Ret = CType(Ret, Decimal)
        End If
        ' Return
        GetRegValue = Ret
    End Function

    ''' <summary>
    ''' The key goes through FixKey before writing, and because KeyName is ByRef the caller sees the
    ''' rewritten key. Reads try the plain key first. A value of Nothing writes nothing at all.
    ''' </summary>
    Public Sub SetRegValue(ByRef Root As RootNode, ByRef KeyName As String, ByRef ValueName As String, ByRef Value As Object)
        Dim RegKey As RegistryKey = Nothing
        KeyName = FixKey(KeyName)
        If Value Is Nothing Then Exit Sub
        If Value.GetType.Equals(GetType(Boolean)) Then
            ' True converts to -1 in VB, so Math.Abs stores 1; False stores 0. GetRegValue turns
            ' these integers back into Booleans.
            Value = Math.Abs(CType(Value, Integer))
        End If
        ' Handle colors special
        If (Not Value Is Nothing) AndAlso (Value.GetType.Equals(GetType(Color))) Then
            Dim MyColor As Color = CType(Value, Color)
            ' Color.Empty is written as "0,0,0,0", which GetRegValue reads back as
            ' Color.Empty.
            If Not MyColor.Equals(System.Drawing.Color.Empty) Then
                ' Written in R,G,B,A order, which is the order the string branch of GetRegValue
                ' parses.
                Value = MyColor.R.ToString & "," & MyColor.G.ToString & "," & MyColor.B.ToString & "," & MyColor.A.ToString
            Else
                Value = "0,0,0,0"
            End If
        End If
        If (Not Value Is Nothing) AndAlso (Value.GetType.Equals(GetType(Boolean))) Then
            Value = CType(Value, Boolean)
        End If
        RegKey = Nothing
        Select Case Root
            Case RootNode.ClassesRoot
                RegKey = Registry.ClassesRoot.CreateSubKey(KeyName)
            Case RootNode.CurrentConfig
                RegKey = Registry.CurrentConfig.CreateSubKey(KeyName)
            Case RootNode.CurrentUser
                RegKey = Registry.CurrentUser.CreateSubKey(KeyName)
            Case RootNode.LocalMachine
                RegKey = Registry.LocalMachine.CreateSubKey(KeyName)
        End Select
        ' Types other than Color and Boolean reach SetValue as they are. Size and Point are stored
        ' as their ToString text, which the Size and Point parsers in GetRegValue accept.
        If (Not RegKey Is Nothing) Then
            Try
                ' Any SetValue error is dropped, and Finally closes the key either way.
                If (Not Value Is Nothing) Then RegKey.SetValue(ValueName, Value)
            Catch ex As Exception
                ' Ignore
            Finally
                RegKey.Close()
                RegKey = Nothing
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Walks the tree depth-first, so each key is followed by all of its descendants. It adds the
    ''' opened RegistryKey objects, not their names, and leaves them open for the caller to close.
    ''' SubKeys is ByRef, so a list created here is returned to the caller.
    ''' </summary>
    Public Sub EnumSubKeyNames(ByVal RootKey As RegistryKey, ByRef SubKeys As ArrayList)
        If (SubKeys Is Nothing) Then
            SubKeys = New ArrayList
        End If
        Dim SubKeyName As String
        For Each SubKeyName In RootKey.GetSubKeyNames
            Dim NewKey As RegistryKey = RootKey.OpenSubKey(SubKeyName)
            SubKeys.Add(NewKey)
            EnumSubKeyNames(NewKey, SubKeys)
        Next SubKeyName
    End Sub


    Public Sub DeleteValue(ByVal Root As RootNode, ByVal KeyName As String, ByVal ValueName As String)
        KeyName = FixKey(KeyName)

        Dim RegKey As RegistryKey = Nothing
        If KeyName Is Nothing Then Exit Sub
        Select Case Root
            Case RootNode.ClassesRoot
                ' CreateSubKey opens the key or creates it if it is missing, so deleting from an
                ' absent key leaves an empty key behind.
                RegKey = Registry.ClassesRoot.CreateSubKey(KeyName)
            Case RootNode.CurrentConfig
                RegKey = Registry.CurrentConfig.CreateSubKey(KeyName)
            Case RootNode.CurrentUser
                RegKey = Registry.CurrentUser.CreateSubKey(KeyName)
            Case RootNode.LocalMachine
                RegKey = Registry.LocalMachine.CreateSubKey(KeyName)
        End Select
        If Not (RegKey Is Nothing) = True Then
            Try
                ' A value that does not exist makes DeleteValue throw, and the Catch turns that
                ' into a no-op.
                RegKey.DeleteValue(ValueName)
            Catch ex As Exception
                ' Ignore
            Finally
                RegKey.Close()
                RegKey = Nothing
            End Try
        End If

    End Sub


    Public Sub DeleteKey(ByVal Root As RootNode, ByVal KeyName As String)
        KeyName = FixKey(KeyName)
        If KeyName Is Nothing Then Exit Sub
        Try
            Select Case Root
                Case RootNode.ClassesRoot
                    ' DeleteSubKey throws when the key is missing or still has subkeys. Those
                    ' errors are swallowed, so nothing is deleted in either case.
                    Registry.ClassesRoot.DeleteSubKey(KeyName)
                Case RootNode.CurrentConfig
                    Registry.CurrentConfig.DeleteSubKey(KeyName)
                Case RootNode.CurrentUser
                    Registry.CurrentUser.DeleteSubKey(KeyName)
                Case RootNode.LocalMachine
                    Registry.LocalMachine.DeleteSubKey(KeyName)
            End Select
        Catch ex As Exception
            ' ignore
        End Try
    End Sub


    Public Function RootNodeFromString(ByVal Node As String) As RootNode
        Dim Ret As RootNode
        ' UCase makes the match case-insensitive, so "hkey_current_user" maps to CurrentUser. Any
        ' other name falls to the uninitialised Ret, which holds 0.
        Select Case UCase(Node)
            Case "HKEY_CLASSES_ROOT"
                RootNodeFromString = RootNode.ClassesRoot
            Case "HKEY_CURRENT_CONFIG"
                RootNodeFromString = RootNode.CurrentConfig
            Case "HKEY_LOCAL_MACHINE"
                RootNodeFromString = RootNode.LocalMachine
            Case "HKEY_CURRENT_USER"
                RootNodeFromString = RootNode.CurrentUser
            Case Else
                RootNodeFromString = Ret
        End Select
    End Function


End Class
End Namespace
