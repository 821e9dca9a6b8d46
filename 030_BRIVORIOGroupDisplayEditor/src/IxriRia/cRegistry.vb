' Wraps the Microsoft.Win32 registry for the four hives named by RootNode. Reads go through
' GetRegValue, which tries the key as given, then the name FixKey rewrites under Wow6432node, and
' converts what it finds to the type of the caller's default. Writes go through SetRegValue, which
' stores Boolean and Color values in forms GetRegValue turns back, and which always writes to the
' FixKey name. FixKey changes only names starting with Software\ and only when IsX64 returns True.
' Many registry calls sit in Try blocks that swallow failures, so callers mostly see a default, a
' False or no effect instead of an exception.
Imports Microsoft.Win32
Namespace IxriRia
    Friend Class cRegistry

        ''' <summary>
        ''' No member is 0. The enum's default value, which RootNodeFromString returns for an
        ''' unknown name, matches no Select Case below, so such calls open or change nothing.
        ''' </summary>
        Public Enum RootNode As Integer
            LocalMachine = 1
            CurrentUser = 2
            CurrentConfig = 3
            ClassesRoot = 4
        End Enum


        ''' <summary>
        ''' Probes write access by creating and then deleting a Software\AdminTest subkey under the
        ''' chosen hive. Any exception, for example access denied, yields False. The probe name is
        ''' not passed through FixKey.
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
                Return True
            Catch ex As Exception
                Return False
            Finally

            End Try
        End Function

        Public Function IsX64() As Boolean
            Dim sOsVersion As String = Environment.OSVersion.Version.ToString()
            ' Returns True only when the version string begins with "5.2", for example
            ' "5.2.3790.0". A version such as "6.1.7601.65536" gives False, and FixKey then leaves
            ' every name unchanged.
            If sOsVersion.StartsWith("5.2") Then Return True
            Return False
        End Function

        Public Function FixKey(ByVal KeyName As String) As String
            ' Catch condition where we allow user to look up HKLM,"Software\" and we
            ' need to handle returning the proper key value from Wow6432Node for 64bit systems
            Dim bIsSoftwareKey As Boolean = False
            Try
                ' Compares the first nine characters case-insensitively, so both "SOFTWARE\Foo"
                ' and "software\foo" qualify. The Try turns any failure in Mid or LCase into a
                ' non-match.
                If LCase(Mid(KeyName, 1, 9)) = "software\" Then bIsSoftwareKey = True

            Catch ex As Exception
                bIsSoftwareKey = False
            Finally

            End Try
            If bIsSoftwareKey AndAlso Me.IsX64 Then
                ' Names that already contain wow6432node in any case are returned unchanged, so
                ' calling FixKey twice gives the same result as calling it once.
                If InStr(LCase(KeyName), "wow6432node") = 0 Then
                    ' Start 1 with the count omitted replaces every case-insensitive match, each
                    ' written with the casing given here. So "SOFTWARE\Foo\Bar" becomes
                    ' "Software\Wow6432node\Foo\Bar".
                    KeyName = Replace$(KeyName, "Software\", "Software\Wow6432node\", 1, , CompareMethod.Text)
                End If
                Return KeyName
            Else
                Return KeyName
            End If
        End Function

        ''' <summary>
        ''' KeyName is ByRef, so after a failed first read the caller's variable holds the FixKey
        ''' form. RetDefault is returned when nothing is found in either place. Otherwise only its
        ''' type is used to convert the result, so it must not be Nothing whenever a value exists.
        ''' </summary>
        Public Function GetRegValue(ByRef Root As RootNode, ByRef KeyName As String, ByRef ValueName As String, ByRef RetDefault As Object) As Object
            Dim reg As RegistryKey = Nothing
            Dim RetVal As Object = Nothing
            'First try the 64bit key
            Select Case Root
                Case RootNode.ClassesRoot
                    reg = Registry.ClassesRoot.OpenSubKey(KeyName)
                Case RootNode.CurrentConfig
                    reg = Registry.CurrentConfig.OpenSubKey(KeyName)
                Case RootNode.CurrentUser
                    reg = Registry.CurrentUser.OpenSubKey(KeyName)
                Case RootNode.LocalMachine
                    reg = Registry.LocalMachine.OpenSubKey(KeyName)
            End Select
            ' GetValue returns Nothing for a missing value. That, like a missing key, sends
            ' control on to the second lookup.
            If reg IsNot Nothing Then
                Try
                    RetVal = reg.GetValue(ValueName)
                Catch ex As Exception
                    RetVal = Nothing
                Finally
                    reg.Close()
                    reg = Nothing
                End Try
            End If
            'Then try 32 bit key
            If RetVal Is Nothing Then
                ' Where FixKey changes nothing, this second lookup reads the same key again.
                KeyName = Me.FixKey(KeyName)
                Select Case Root
                    Case RootNode.ClassesRoot
                        reg = Registry.ClassesRoot.OpenSubKey(KeyName)
                    Case RootNode.CurrentConfig
                        reg = Registry.CurrentConfig.OpenSubKey(KeyName)
                    Case RootNode.CurrentUser
                        reg = Registry.CurrentUser.OpenSubKey(KeyName)
                    Case RootNode.LocalMachine
                        reg = Registry.LocalMachine.OpenSubKey(KeyName)
                End Select
                If reg IsNot Nothing Then
                    Try
                        RetVal = reg.GetValue(ValueName)
                    Catch ex As Exception

                    Finally
                        reg.Close()
                        reg = Nothing
                    End Try
                End If
            End If
            If RetVal Is Nothing Then
                Return RetDefault
            End If
            'Fixes for return values based on data type of return default
            'Point and Size
            If RetDefault.GetType.Equals(GetType(Drawing.Size)) Then
                Dim sTempString As String = CType(RetVal, String)
                RetVal = Nothing
                If sTempString <> "" Then
                    sTempString = Replace(sTempString, "{", "")
                    sTempString = Replace(sTempString, "}", "")
                    sTempString = Replace(sTempString, "Width=", "")
                    sTempString = Replace(sTempString, "Height=", "")
                    Dim sTempSize() As String = Split(sTempString, ",")
                    Try
                        Dim retSize As New Drawing.Size(CType(sTempSize(0), Integer), CType(sTempSize(1), Integer))
                        RetVal = retSize
                    Catch ex As Exception

                    End Try
                End If
                If RetVal Is Nothing Then
                    Dim retSize As New Drawing.Size(0, 0)
                    RetVal = retSize
                End If
            End If
            ' Points are parsed the same way, so "{X=3, Y=4}" gives Point(3, 4), and a bad string
            ' gives Point(0, 0).
            If RetDefault.GetType.Equals(GetType(Drawing.Point)) Then
                Dim sTempString As String = CType(RetVal, String)
                RetVal = Nothing
                If sTempString <> "" Then
                    sTempString = Replace(sTempString, "{", "")
                    sTempString = Replace(sTempString, "}", "")
                    sTempString = Replace(sTempString, "X=", "")
                    sTempString = Replace(sTempString, "Y=", "")
                    Dim sTempSize() As String = Split(sTempString, ",")
                    Try
                        Dim retPoint As New Drawing.Point(CType(sTempSize(0), Integer), CType(sTempSize(1), Integer))
                        RetVal = retPoint
                    Catch ex As Exception

                    End Try
                End If
                If RetVal Is Nothing Then
                    Dim retPoint As New Drawing.Point(0, 0)
                    RetVal = retPoint
                End If
            End If
            'Color
            If RetDefault.GetType.Equals(GetType(Drawing.Color)) Then
                ' An Integer is read as a Win32 color value, the form ColorMapDatas.GetColorMap
                ' also produces.
                If RetVal.GetType.Equals(GetType(Integer)) = True Then
                    Try
                        RetVal = CType(ColorTranslator.FromWin32(CType(RetVal, Integer)), Drawing.Color)
                    Catch ex As Exception
                    End Try
                End If
                If RetVal.GetType.Equals(GetType(String)) = True Then
                    Try
                        Dim sRetColor As String = CType(RetVal, String)
                        Dim r As Integer = 0
                        Dim g As Integer = 0
                        Dim b As Integer = 0
                        Dim a As Integer = 0
                        ' "255,0,0,255" is read as R, G, B, A and gives opaque red. Parsing stops
                        ' at the first part that fails and leaves the remaining channels 0, so
                        ' "255,0,0" gives red with alpha 0. A string without a comma stays a
                        ' string.
                        If InStr(sRetColor, ",") Then
                            Dim sTemp() As String = Split(sRetColor, ",")
                            Try
                                r = CType(sTemp(0), Integer)
                                g = CType(sTemp(1), Integer)
                                b = CType(sTemp(2), Integer)
                                a = CType(sTemp(3), Integer)
                            Catch ex As Exception

                            End Try
                            ' "0,0,0,0" maps back to Color.Empty, which SetRegValue writes so.
                            If r = 0 And g = 0 And b = 0 And a = 0 Then
                                RetVal = Drawing.Color.Empty
                            Else
                                RetVal = Drawing.Color.FromArgb(a, r, g, b)
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                End If
            End If
            'Finally make sure the return defaults are properly cast to requested object types
            If RetDefault.GetType.Equals(GetType(Boolean)) = True Then
                RetVal = CBool(RetVal)
            ElseIf RetDefault.GetType.Equals(GetType(Double)) = True Then
                RetVal = CDbl(RetVal)
            ElseIf RetDefault.GetType.Equals(GetType(Single)) = True Then
                RetVal = CSng(RetVal)
            ElseIf RetDefault.GetType.Equals(GetType(Integer)) = True Then
                RetVal = CInt(RetVal)
            ElseIf RetDefault.GetType.Equals(GetType(Short)) = True Then
                RetVal = CShort(RetVal)
            ElseIf RetDefault.GetType.Equals(GetType(Int32)) = True Then
                RetVal = CInt(RetVal)
            ElseIf RetDefault.GetType.Equals(GetType(Int64)) = True Then
                RetVal = CLng(RetVal)
            ElseIf RetDefault.GetType.Equals(GetType(Decimal)) = True Then
                RetVal = CDec(RetVal)
            End If
            Return RetVal
        End Function

        ''' <summary>
        ''' KeyName and Value are both ByRef and are rewritten in the caller. KeyName takes its
        ''' FixKey form even when Value is Nothing and nothing gets written. Value becomes the
        ''' Integer or String that is stored.
        ''' </summary>
        Public Sub SetRegValue(ByRef Root As RootNode, ByRef KeyName As String, ByRef ValueName As String, ByRef Value As Object)
            KeyName = Me.FixKey(KeyName)
            If Value Is Nothing Then Exit Sub
            'Fix for booleans
            If Value.GetType.Equals(GetType(Boolean)) = True Then
                ' CInt(True) is -1 in Visual Basic, so taking the absolute value stores True as 1
                ' and False as 0.
                Value = CInt(Math.Abs(CInt(Value)))
            End If
            'Fix for color
            If Value IsNot Nothing AndAlso Value.GetType.Equals(GetType(Drawing.Color)) = True Then
                Dim cTemp As Color = CType(Value, Drawing.Color)
                If Not cTemp.Equals(Drawing.Color.Empty) Then
                    ' Example: Color.Red is stored as "255,0,0,255". Color.Empty is stored as
                    ' "0,0,0,0", which GetRegValue reads back as Color.Empty.
                    Dim sTemp As String = cTemp.R.ToString & "," & cTemp.G.ToString & "," & cTemp.B.ToString & "," & cTemp.A.ToString
                    Value = sTemp
                Else
                    Value = "0,0,0,0"
                End If
            End If
            'Fix for boolean
            If Value IsNot Nothing AndAlso Value.GetType.Equals(GetType(Boolean)) = True Then
                Value = CType(Value, Boolean)
            End If
            Dim reg As RegistryKey = Nothing
            ' CreateSubKey opens the key, or creates it together with any missing parents. It sits
            ' outside the Try, so a failure here propagates to the caller.
            Select Case Root
                Case RootNode.ClassesRoot
                    reg = Registry.ClassesRoot.CreateSubKey(KeyName)
                Case RootNode.CurrentConfig
                    reg = Registry.CurrentConfig.CreateSubKey(KeyName)
                Case RootNode.CurrentUser
                    reg = Registry.CurrentUser.CreateSubKey(KeyName)
                Case RootNode.LocalMachine
                    reg = Registry.LocalMachine.CreateSubKey(KeyName)
            End Select
            If reg IsNot Nothing Then
                Try
                    ' A failing SetValue is swallowed, and the Finally still closes the key.
                    If Value IsNot Nothing Then reg.SetValue(ValueName, Value)
                Catch ex As Exception

                Finally
                    reg.Close()
                    reg = Nothing
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Walks the tree depth-first, adding each descendant as an open RegistryKey rather than a
        ''' name, with each parent before its children. RootKey itself is not added. A Nothing list
        ''' is created and handed back through ByRef. The caller owns every key in SubKeys and is
        ''' left to close them.
        ''' </summary>
        Public Sub EnumSubKeyNames(ByVal RootKey As RegistryKey, ByRef SubKeys As ArrayList)
            If SubKeys Is Nothing Then SubKeys = New ArrayList
            For Each item As String In RootKey.GetSubKeyNames
                Dim tempKey As RegistryKey = RootKey.OpenSubKey(item)
                SubKeys.Add(tempKey)
                EnumSubKeyNames(tempKey, SubKeys)
            Next
        End Sub

        ''' <summary>
        ''' A missing key is left alone. A missing value throws inside the Try and is ignored.
        ''' </summary>
        Public Sub DeleteValue(ByVal Root As RootNode, ByVal KeyName As String, ByVal ValueName As String)
            KeyName = Me.FixKey(KeyName)
            Dim reg As RegistryKey = Nothing
            If KeyName Is Nothing Then Exit Sub
            Select Case Root
                Case RootNode.ClassesRoot
                    ' The key must be opened writable for DeleteValue to succeed.
                    reg = Registry.ClassesRoot.OpenSubKey(KeyName, True)
                Case RootNode.CurrentConfig
                    reg = Registry.CurrentConfig.OpenSubKey(KeyName, True)
                Case RootNode.CurrentUser
                    reg = Registry.CurrentUser.OpenSubKey(KeyName, True)
                Case RootNode.LocalMachine
                    reg = Registry.LocalMachine.OpenSubKey(KeyName, True)
            End Select
            If reg IsNot Nothing Then
                Try
                    reg.DeleteValue(ValueName)
                Catch ex As Exception

                Finally
                    reg.Close()
                    reg = Nothing
                End Try
            End If
        End Sub

        Public Sub DeleteKey(ByVal Root As RootNode, ByVal KeyName As String)
            KeyName = Me.FixKey(KeyName)
            If KeyName Is Nothing Then Exit Sub
            ' DeleteSubKey throws when the key still has subkeys or does not exist. Both are
            ' swallowed, so in the first case the key survives without any report.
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
            Catch ex As Exception

            Finally

            End Try
        End Sub

        ''' <summary>Returns type RootNode from a RootNode as string</summary>
        ''' <param name="Node">A string value of a RootNode</param>
        ''' <returns>A RootNode or Default Registry Node type.  
        ''' Supports HKEY_LOCAL_MACHINE,HKEY_CURRENT_USER,
        ''' HKEY_CLASSES_ROOT and HKEY_CURRENT_CONFIG</returns>
        ''' <remarks>Use this to quickly convert a value typed
        ''' as a string into a RootNode. This is useful especially 
        ''' for user values and configuration files.</remarks>
        Public Function RootNodeFromString(ByVal Node As String) As RootNode
            ' UCase makes the match case-insensitive, so "hkey_current_user" gives CurrentUser.
            ' Any other string, including short forms such as "HKLM", falls through and returns 0.
            Dim CmpNode As String = UCase(Node)
            If CmpNode = "HKEY_CLASSES_ROOT" Then Return RootNode.ClassesRoot
            If CmpNode = "HKEY_CURRENT_CONFIG" Then Return RootNode.CurrentConfig
            If CmpNode = "HKEY_LOCAL_MACHINE" Then Return RootNode.LocalMachine
            If CmpNode = "HKEY_CURRENT_USER" Then Return RootNode.CurrentUser

        End Function

    End Class
End Namespace
