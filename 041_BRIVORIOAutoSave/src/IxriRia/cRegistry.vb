' Wraps Microsoft.Win32.Registry access for four root hives chosen by the RootNode enum, and each
' method maps the enum to a hive with its own Select Case. Reads try the key name as given, then a
' variant rewritten by FixKey, which inserts Wow6432node after a leading Software\ when IsX64
' reports True; writes and deletes use only the rewritten name. GetRegValue converts what it reads
' to the type of the caller's default. SetRegValue writes Booleans, Colors, Sizes and Points in
' forms that GetRegValue parses back. Most registry failures are caught and ignored, so callers
' see defaults or no-ops instead.
Imports Microsoft.Win32
Namespace IxriRia
    Friend Class cRegistry

        ''' <summary>
        ''' Values 1 to 4 are the ones every method's Select Case matches; any other value, such as
        ''' the 0 that RootNodeFromString returns for an unknown name, matches no case and leaves
        ''' the operation without a key.
        ''' </summary>
        Enum RootNode
            LocalMachine = 1
            CurrentUser = 2
            CurrentConfig = 3
            ClassesRoot = 4
        End Enum

        ''' <summary>
        ''' Probes write access by creating, closing and deleting a throwaway Software\AdminTest
        ''' subkey under the hive; any exception in those steps yields False.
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
                'OK
                CanWriteKeys = True
            Catch ex As System.Exception
                CanWriteKeys = False
            End Try
        End Function

        ''' <summary>
        ''' Compares only the leading text of the OS version string: 5.2.3790.0 gives True, while
        ''' 6.1.7601.0 or 10.0.19045.0 give False.
        ''' </summary>
        Public Function IsX64() As Boolean
            Dim Version As String
            Version = Environment.OSVersion.Version.ToString
            If Version.StartsWith("5.2") Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' A name is rewritten only when its first nine characters are software\ in any case, IsX64
        ''' is True, and wow6432node is not already present; for example Software\Vendor\App becomes
        ''' Software\Wow6432node\Vendor\App. Replace matches case-insensitively and replaces every
        ''' occurrence, and any other name comes back unchanged.
        ''' </summary>
        Public Function FixKey(ByVal KeyName As String) As String
            Dim IsSoftware As Boolean = False
            Try
                If LCase(Mid(KeyName, 1, 9)) = "software\" Then IsSoftware = True
            Catch ex As System.Exception
                IsSoftware = False
            End Try

            If IsSoftware AndAlso IsX64() AndAlso InStr(LCase(KeyName), "wow6432node") = 0 Then
                KeyName = Replace(KeyName, "Software\", "Software\Wow6432node\", , , CompareMethod.Text)
            End If

            Return KeyName
        End Function

        ''' <summary>
        ''' Reads one value and coerces it to the type of RetDefault, which must not be Nothing once
        ''' a value is found, because its type picks the conversion. KeyName is ByRef, so after the
        ''' fallback lookup the caller's variable holds the FixKey form.
        ''' </summary>
        Public Function GetRegValue(ByRef Root As RootNode, ByRef KeyName As String, ByRef ValueName As String, ByRef RetDefault As Object) As Object
            Dim Key As RegistryKey = Nothing
            Dim Ret As Object = Nothing
            Dim RetString As String
            Dim RetArray() As String

            GetRegValue = Nothing
            Ret = Nothing

            Select Case Root
                Case RootNode.ClassesRoot
                    Key = Registry.ClassesRoot.OpenSubKey(KeyName)
                Case RootNode.CurrentConfig
                    Key = Registry.CurrentConfig.OpenSubKey(KeyName)
                Case RootNode.CurrentUser
                    Key = Registry.CurrentUser.OpenSubKey(KeyName)
                Case RootNode.LocalMachine
                    Key = Registry.LocalMachine.OpenSubKey(KeyName)
            End Select
            ' A missing key leaves Ret as Nothing, which triggers the second lookup below.
            If Not Key Is Nothing Then
                Try
                    Ret = Key.GetValue(ValueName)
                Catch ex As System.Exception
                    Ret = Nothing
                Finally
                    Key.Close()
                    Key = Nothing
                End Try
            End If
            ' Falls back to the rewritten name only when the plain name gave no value; if FixKey
            ' changes nothing, the same key is simply read twice.
            If Ret Is Nothing Then
                KeyName = FixKey(KeyName)
                Select Case Root
                    Case RootNode.ClassesRoot
                        Key = Registry.ClassesRoot.OpenSubKey(KeyName)
                    Case RootNode.CurrentConfig
                        Key = Registry.CurrentConfig.OpenSubKey(KeyName)
                    Case RootNode.CurrentUser
                        Key = Registry.CurrentUser.OpenSubKey(KeyName)
                    Case RootNode.LocalMachine
                        Key = Registry.LocalMachine.OpenSubKey(KeyName)
                End Select
                If Not Key Is Nothing Then
                    Try
                        Ret = Key.GetValue(ValueName)
                    Catch ex As System.Exception
                    Finally
                        Key.Close()
                        Key = Nothing
                    End Try
                End If
            End If
            ' The default comes back unconverted only when neither lookup found the value.
            If Ret Is Nothing Then
                Return RetDefault
            End If
            ' Parses the text Size.ToString produces, such as {Width=300, Height=200}: braces and
            ' labels are stripped and the rest is split on the comma. An empty string, fewer than
            ' two pieces or a failed conversion gives Size(0, 0), not RetDefault.
            If RetDefault.GetType.Equals(GetType(Size)) Then
                RetString = Ret
                Ret = Nothing
                If Not RetString = "" Then
                    RetString = Replace(RetString, "{", "")
                    RetString = Replace(RetString, "}", "")
                    RetString = Replace(RetString, "Width=", "")
                    RetString = Replace(RetString, "Height=", "")
                    RetArray = Split(RetString, ",")
                    Try
                        Ret = New Size(RetArray(0), RetArray(1))
                    Catch ex As System.Exception
                    End Try
                End If
                If Ret Is Nothing Then
                    Ret = New Size(0, 0)
                End If
            End If
            ' Same parsing for Point text such as {X=10, Y=20}; any failure gives Point(0, 0).
            If RetDefault.GetType.Equals(GetType(Point)) Then
                RetString = Ret
                Ret = Nothing
                If Not RetString = "" Then
                    RetString = Replace(RetString, "{", "")
                    RetString = Replace(RetString, "}", "")
                    RetString = Replace(RetString, "X=", "")
                    RetString = Replace(RetString, "Y=", "")
                    RetArray = Split(RetString, ",")
                    Try
                        Ret = New Point(RetArray(0), RetArray(1))
                    Catch ex As System.Exception
                    End Try
                End If
                If Ret Is Nothing Then
                    Ret = New Point(0, 0)
                End If
            End If
            ' A DWORD value arrives as an Integer and is translated as a Win32 color; a string
            ' value is read as R,G,B,A, the order SetRegValue writes.
            If RetDefault.GetType.Equals(GetType(Color)) Then
                If Ret.GetType.Equals(GetType(Integer)) Then
                    Try
                        Ret = ColorTranslator.FromWin32(Ret)
                    Catch ex As System.Exception
                    End Try
                End If
                If Ret.GetType.Equals(GetType(String)) Then
                    Try
                        RetString = Ret
                        Dim R As Integer = 0
                        Dim G As Integer = 0
                        Dim B As Integer = 0
                        Dim A As Integer = 0
                        ' Text without a comma is left as the raw string. Missing trailing pieces
                        ' keep their 0, so 255,0,0 gives alpha 0, a fully transparent red.
                        If InStr(RetString, ",") Then
                            RetArray = Split(RetString, ",")
                            Try
                                R = RetArray(0)
                                G = RetArray(1)
                                B = RetArray(2)
                                A = RetArray(3)
                            Catch ex As System.Exception
                            End Try
                            ' An all-zero quadruple maps back to Color.Empty, mirroring how
                            ' SetRegValue stores Color.Empty; 255,0,0,255 instead gives
                            ' FromArgb(255, 255, 0, 0), opaque red.
                            If R = 0 And G = 0 And B = 0 And A = 0 Then
                                Ret = Color.Empty
                            Else
                                Ret = Color.FromArgb(A, R, G, B)
                            End If
                        End If
                    Catch ex As System.Exception
                    End Try
                End If
            End If
            ' Registry values arrive as strings or Integers, so they are coerced to the default's
            ' Boolean or numeric type; a Boolean stored by SetRegValue as DWORD 1 reads back as
            ' True. Text that cannot convert throws here.
            If RetDefault.GetType.Equals(GetType(Boolean)) Then
                Ret = CBool(Ret)
            ElseIf RetDefault.GetType.Equals(GetType(Double)) Then
                Ret = CDbl(Ret)
            ElseIf RetDefault.GetType.Equals(GetType(Single)) Then
                Ret = CSng(Ret)
            ElseIf RetDefault.GetType.Equals(GetType(Integer)) Then
                Ret = CInt(Ret)
            ElseIf RetDefault.GetType.Equals(GetType(Short)) Then
                Ret = CShort(Ret)
            ElseIf RetDefault.GetType.Equals(GetType(Int32)) Then
                Ret = CInt(Ret)
            ElseIf RetDefault.GetType.Equals(GetType(Long)) Then
                Ret = CLng(Ret)
            ElseIf RetDefault.GetType.Equals(GetType(Decimal)) Then
                Ret = CDec(Ret)
            End If
            Return Ret
        End Function

        ''' <summary>
        ''' Writes one value under the FixKey form of KeyName, creating the key if needed. KeyName
        ''' is ByRef, so the caller's variable is rewritten too, and a Nothing value writes nothing.
        ''' </summary>
        Public Sub SetRegValue(ByRef Root As RootNode, ByRef KeyName As String, ByRef ValueName As String, ByRef Value As Object)
            Dim Key As RegistryKey
            Dim RetStr As String
            Dim C As Color

            KeyName = FixKey(KeyName)
            If Value Is Nothing Then Exit Sub
            If Value.GetType.Equals(GetType(Boolean)) Then
                ' True becomes Abs(-1) = 1 and False becomes 0, so Booleans are stored as DWORD 1
                ' or 0.
                Value = Math.Abs(CInt(Value))
            End If
            If Not Value Is Nothing Then
                If Value.GetType.Equals(GetType(Color)) Then
                    C = Value
                    ' Colors are stored as "R,G,B,A" text. Color.Empty is stored as "0,0,0,0",
                    ' which GetRegValue reads back as Color.Empty.
                    If Not C.Equals(Color.Empty) Then
                        ' For example, an opaque red is stored as 255,0,0,255.
                        RetStr = C.R.ToString & "," & C.G.ToString & "," & C.B.ToString & "," & C.A.ToString
                        Value = RetStr
                    Else
                        Value = "0,0,0,0"
                    End If
                End If
            End If
            If Not Value Is Nothing Then
                If Value.GetType.Equals(GetType(Boolean)) Then
                    Value = CBool(Value)
                End If
            End If
            ' CreateSubKey opens an existing key or creates a missing one, and returns it
            ' writable.
            Key = Nothing
            Try
                Select Case Root
                    Case RootNode.ClassesRoot
                        Key = Registry.ClassesRoot.CreateSubKey(KeyName)
                    Case RootNode.CurrentConfig
                        Key = Registry.CurrentConfig.CreateSubKey(KeyName)
                    Case RootNode.CurrentUser
                        Key = Registry.CurrentUser.CreateSubKey(KeyName)
                    Case RootNode.LocalMachine
                        Key = Registry.LocalMachine.CreateSubKey(KeyName)
                End Select
            Catch ex As System.Exception
                ' A key that can't be created (no write access) is ignored like a failed write.
            End Try
            If Not Key Is Nothing Then
                Try
                    ' SetValue picks the registry kind from the runtime type: an Integer becomes a
                    ' DWORD, while a plain object such as a Size or Point is stored as its
                    ' ToString text, the form GetRegValue parses.
                    Key.SetValue(ValueName, Value)
                Catch ex As System.Exception
                    'Typically we are not running as an administrator so we can't write the key for local machine or classes root
                    'so we just ignore this
                Finally
                    Key.Close()
                    Key = Nothing
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Walks the tree depth-first and appends each opened RegistryKey, not its name, in
        ''' pre-order: for a key whose subkeys are B, holding C, and then D, the list gets B, C, D.
        ''' The keys are opened read-only and left open, so the caller must close every one in the
        ''' list. A Nothing list is replaced by a new one that the caller receives through ByRef,
        ''' and the recursive calls share it.
        ''' </summary>
        Public Sub EnumSubKeyNames(ByVal RootKey As RegistryKey, ByRef SubKeys As ArrayList)
            If SubKeys Is Nothing Then SubKeys = New ArrayList
            Dim CurSubKey As RegistryKey
            Dim L() As String = RootKey.GetSubKeyNames
            For Each S As String In L
                CurSubKey = RootKey.OpenSubKey(S)
                SubKeys.Add(CurSubKey)
                EnumSubKeyNames(CurSubKey, SubKeys)
            Next
        End Sub

        ''' <summary>
        ''' Only the FixKey form of the name is tried, opened writable; unlike GetRegValue, there is
        ''' no fallback to the name as given.
        ''' </summary>
        Public Sub DeleteValue(ByVal Root As RootNode, ByVal KeyName As String, ByVal ValueName As String)
            Dim Key As RegistryKey
            KeyName = FixKey(KeyName)
            Key = Nothing
            If KeyName Is Nothing Then Exit Sub
            Select Case Root
                Case RootNode.ClassesRoot
                    ' A missing key is left alone. A missing value is ignored.
                    Key = Registry.ClassesRoot.OpenSubKey(KeyName, True)
                Case RootNode.CurrentConfig
                    Key = Registry.CurrentConfig.OpenSubKey(KeyName, True)
                Case RootNode.CurrentUser
                    Key = Registry.CurrentUser.OpenSubKey(KeyName, True)
                Case RootNode.LocalMachine
                    Key = Registry.LocalMachine.OpenSubKey(KeyName, True)
            End Select
            If Not Key Is Nothing Then
                Try
                    Key.DeleteValue(ValueName)
                Catch ex As System.Exception
                Finally
                    Key.Close()
                    Key = Nothing
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Only the FixKey form is deleted. DeleteSubKey throws for a missing key or for one that
        ''' still has subkeys, and that exception is swallowed, so only a childless key is removed
        ''' and a failure is silent.
        ''' </summary>
        Public Sub DeleteKey(ByVal Root As RootNode, ByVal KeyName As String)
            KeyName = FixKey(KeyName)
            If KeyName Is Nothing Then Exit Sub
            Try
                Select Case Root
                    Case RootNode.ClassesRoot
                        Registry.ClassesRoot.DeleteSubKey(KeyName)
                    Case RootNode.CurrentConfig
                        Registry.CurrentConfig.DeleteSubKey(KeyName)
                    Case RootNode.CurrentUser
                        Registry.CurrentUser.DeleteSubKey(KeyName)
                    Case RootNode.LocalMachine
                        Registry.LocalMachine.DeleteSubKey(KeyName)
                End Select
            Catch ex As System.Exception
            End Try
        End Sub

        ''' <summary>
        ''' Matches the full HKEY_ names case-insensitively; an abbreviation such as HKCU, or any
        ''' other text, returns the enum's default 0.
        ''' </summary>
        Public Function RootNodeFromString(ByVal Node As String) As RootNode
            Select Case UCase(Node)
                Case "HKEY_CLASSES_ROOT"
                    RootNodeFromString = RootNode.ClassesRoot
                Case "HKEY_CURRENT_CONFIG"
                    RootNodeFromString = RootNode.CurrentConfig
                Case "HKEY_LOCAL_MACHINE"
                    RootNodeFromString = RootNode.LocalMachine
                Case "HKEY_CURRENT_USER"
                    RootNodeFromString = RootNode.CurrentUser
            End Select
        End Function
    End Class
End Namespace
