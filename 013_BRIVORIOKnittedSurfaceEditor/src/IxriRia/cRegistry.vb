' Wraps Microsoft.Win32.Registry for the four hives named by RootNode, reading, writing and
' deleting values and keys. Reads and writes share one value format: Boolean is stored as 0 or 1
' and Color as R,G,B,A text. GetRegValue parses text back into Size, Point and Color and converts
' numbers to the type of the supplied default. FixKey inserts Wow6432node after a leading
' Software\ whenever IsX64 reports True. SetRegValue, DeleteValue and DeleteKey always apply
' FixKey, while GetRegValue tries the plain path first and the redirected one only when nothing
' was found. Registry errors raised inside the Try blocks are swallowed, giving the default, a
' skipped write or no deletion.
Imports System.Windows.Forms
Imports System.IO
Imports Microsoft.Win32
Imports System.Runtime.InteropServices

Namespace IxriRia

    Friend Class cRegistry
        '@class_description: Registry Management Class
        '
        '''<summary>
        '''  Default Root HKEY to use in our registry routines
        ''' </summary>
        '''<remarks></remarks>
        Public Enum RootNode
            LocalMachine = 1
            CurrentUser = 2
            CurrentConfig = 3
            ClassesRoot = 4
        End Enum

        '
        ''' <summary>
        ''' Indication whether user has sufficient access rights to writing to registry
        ''' </summary>
        ''' <param name="Root"></param>
        ''' <returns></returns>
        Public Function CanWriteKeys(ByVal Root As RootNode) As Boolean
            '
            Try
                ' Write access is probed by creating and then deleting Software\AdminTest under
                ' the chosen hive. Any exception, such as denied access, makes the result False.
                ' The probe path does not go through FixKey.
                Select Case Root
                    Case RootNode.ClassesRoot
                        Registry.ClassesRoot.CreateSubKey("Software\AdminTest").Close()
                        ' Clean up since we are testing
                        Registry.ClassesRoot.DeleteSubKey("Software\AdminTest")
                    Case RootNode.CurrentConfig
                        Registry.CurrentConfig.CreateSubKey("Software\AdminTest").Close()
                        ' Clean up since we are testing
                        Registry.CurrentConfig.DeleteSubKey("Software\AdminTest")
                    Case RootNode.CurrentUser
                        Registry.CurrentUser.CreateSubKey("Software\AdminTest").Close()
                        ' Clean up since we are testing
                        Registry.CurrentUser.DeleteSubKey("Software\AdminTest")
                    Case RootNode.LocalMachine
                        Registry.LocalMachine.CreateSubKey("Software\AdminTest").Close()
                        ' Clean up since we are testing
                        Registry.LocalMachine.DeleteSubKey("Software\AdminTest")
                End Select
                CanWriteKeys = True
            Catch ex As Exception
                CanWriteKeys = False
            End Try

        End Function

        ''' <summary>
        ''' The decision rests only on the OS version string: it is True only when the string begins
        ''' with 5.2, and False for any other start such as 6 or 10.
        ''' </summary>
        Public Function IsX64() As Boolean
            Dim strOSVersion As String = Environment.OSVersion.Version.ToString()
            If strOSVersion.StartsWith("5.2") Then
                Return True
            Else
                Return False
            End If
        End Function

        '''<summary>
        ''' Fix Key by redirecting a key that starts with
        '''  Software\ to Software\Wow6432node\ on 64 bit systems.
        ''' </summary>
        Public Function FixKey(ByVal KeyName As String) As String

            ' Proper formatting would have a
            '  Software first but just in case

            Dim flag As Boolean = False
            Try
                ' The first nine characters are compared without regard to case. A KeyName shorter
                ' than nine characters just fails the comparison, because Mid returns what is
                ' there.
                If LCase(Mid(KeyName, 1, 9)) = "software\" Then
                    flag = True
                End If
            Catch ex As Exception
                flag = False
            End Try
            ' Redirection needs three things: the key starts with Software\, IsX64 is True, and
            ' the name does not already contain wow6432node, so a key is never redirected twice.
            ' Replace ignores case and rewrites every occurrence of Software\. Example:
            ' Software\Vendor\App becomes Software\Wow6432node\Vendor\App.
            If (flag = True) AndAlso (Me.IsX64 = True) AndAlso (InStr(LCase(KeyName), "wow6432node") = 0) Then
                KeyName = Replace(KeyName, "Software\", "Software\Wow6432node\", , , CompareMethod.Text)
            End If
            Return KeyName

        End Function

        '''<summary>
        ''' Retrieve any value from the Registry
        ''' </summary>
        ''' <param name="Root">
        ''' Registry Root to use
        ''' </param>
        ''' <param name="KeyName">
        ''' Registry Sub Path (everything after root)
        ''' </param>
        ''' <param name="ValueName">
        ''' Value Name to Retrieve
        ''' </param>
        ''' <param name="RetDefault">
        ''' Default value if not found
        ''' </param>
        ''' <returns></returns>
        Public Function GetRegValue(ByRef Root As RootNode, ByRef KeyName As String, ByRef ValueName As String, ByRef RetDefault As Object) As Object
            Dim RetBool As Boolean
            Dim RetVal As Object
            Dim tsPlace As String
            Dim sPlace() As String
            Dim RegKey As RegistryKey = Nothing
            '
            RetVal = Nothing
            '
            Select Case Root
                ' The first attempt uses KeyName exactly as given. A Root outside the four members
                ' leaves RegKey Nothing and the value Nothing.
                Case RootNode.ClassesRoot
                    RegKey = Registry.ClassesRoot.OpenSubKey(KeyName)
                Case RootNode.CurrentConfig
                    RegKey = Registry.CurrentConfig.OpenSubKey(KeyName)
                Case RootNode.CurrentUser
                    RegKey = Registry.CurrentUser.OpenSubKey(KeyName)
                Case RootNode.LocalMachine
                    RegKey = Registry.LocalMachine.OpenSubKey(KeyName)
            End Select
            If Not RegKey Is Nothing Then
                Try
                    RetVal = RegKey.GetValue(ValueName)
                Catch ex As Exception
                    RetVal = Nothing
                Finally
                    ' The key is closed in Finally, so it is released even when GetValue throws.
                    RegKey.Close()
                    RegKey = Nothing
                End Try
            End If
            If RetVal Is Nothing Then
                ' The second attempt uses the redirected path. Because KeyName is ByRef, the
                ' caller's variable now holds the FixKey result.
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
                If Not RegKey Is Nothing Then
                    Try
                        RetVal = RegKey.GetValue(ValueName)
                    Catch generatedExceptionName As Exception
                    Finally
                        RegKey.Close()
                        RegKey = Nothing
                    End Try
                End If
            End If
            '
            If RetVal Is Nothing Then
                'Not Found
                GetRegValue = RetDefault
                ' Nothing was found in either location, so the default is returned as is and none
                ' of the parsing below runs. When a value is found, RetDefault must not be
                ' Nothing, because its type selects the parsing and conversion.
                Exit Function
            End If
            '
            If RetDefault.GetType.Equals(GetType(System.Drawing.Size)) = True Then
                'Size
                tsPlace = CStr(RetVal)
                ' vbNullString is Nothing, so if the parse below fails, RetVal stays Nothing and
                ' the following check substitutes Size(0, 0) rather than the default.
                RetVal = vbNullString
                If tsPlace <> "" Then
                    tsPlace = Replace(tsPlace, "{", "")
                    tsPlace = Replace(tsPlace, "}", "")
                    tsPlace = Replace(tsPlace, "Width=", "")
                    tsPlace = Replace(tsPlace, "Height=", "")
                    ' Braces and labels are stripped from the Size text. Example: {Width=120,
                    ' Height=80} becomes 120, 80 and splits into 120 and 80, and CInt accepts the
                    ' leading space. Text with fewer than two numeric parts fails inside the Try.
                    sPlace = Split(tsPlace, ",")
                    Try
                        Dim FormSize As Size
                        FormSize = New Size(CInt(sPlace(0)), CInt(sPlace(1)))
                        RetVal = FormSize
                    Catch ex As Exception
                        ' Failed
                    End Try
                End If
                If RetVal Is Nothing Then
                    Dim FormSize As Size
                    FormSize = New Size(0, 0)
                    RetVal = FormSize
                End If
            End If
            '
            If RetDefault.GetType.Equals(GetType(System.Drawing.Point)) = True Then
                'Point
                tsPlace = CStr(RetVal)
                RetVal = vbNullString
                If tsPlace <> "" Then
                    tsPlace = Replace(tsPlace, "{", "")
                    tsPlace = Replace(tsPlace, "}", "")
                    tsPlace = Replace(tsPlace, "X=", "")
                    tsPlace = Replace(tsPlace, "Y=", "")
                    ' Point text follows the same scheme: {X=10,Y=20} gives Point(10, 20), and a
                    ' failed parse gives Point(0, 0).
                    sPlace = Split(tsPlace, ",")
                    Try
                        Dim FormPos As Point
                        FormPos = New Point(CInt(sPlace(0)), CInt(sPlace(1)))
                        RetVal = FormPos
                    Catch ex As Exception
                        ' Failed
                    End Try
                End If
                If RetVal Is Nothing Then
                    Dim FormPos As Point
                    FormPos = New Point(0, 0)
                    RetVal = FormPos
                End If
            End If
            If RetDefault.GetType.Equals(GetType(System.Drawing.Color)) = True Then
                'Color
                If RetVal.GetType.Equals(GetType(Integer)) = True Then
                    Try
                        ' A stored Integer is read as a Win32 color number; a failed conversion
                        ' leaves the Integer in RetVal.
                        RetVal = ColorTranslator.FromWin32(CInt(RetVal))
                    Catch ex As Exception

                    End Try
                End If
                If RetVal.GetType.Equals(GetType(String)) = True Then
                    Try
                        Dim tsColor As String = CStr(RetVal)
                        Dim lRed As Integer = 0
                        Dim lGreen As Integer = 0
                        Dim lBlue As Integer = 0
                        Dim lAlpha As Integer = 0
                        ' Text is read as R,G,B,A, the order SetRegValue writes. Missing parts
                        ' stay 0 because the index error is swallowed, so 255,0,0 gives
                        ' FromArgb(0, 255, 0, 0), a fully transparent red. All four zero gives
                        ' Color.Empty, and text with no comma is returned still as a string.
                        If InStr(tsColor, ",") Then
                            Dim sColors As String() = Split(tsColor, ",")
                            Try
                                lRed = sColors(0)
                                lGreen = sColors(1)
                                lBlue = sColors(2)
                                lAlpha = sColors(3)
                            Catch Ex As Exception
                            End Try

                            If lRed = 0 AndAlso lGreen = 0 AndAlso lBlue = 0 AndAlso lAlpha = 0 Then
                                RetVal = Color.Empty
                            Else
                                RetVal = Color.FromArgb(lAlpha, lRed, lGreen, lBlue)
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                End If
            End If
            '
            GetRegValue = RetVal
            If RetDefault.GetType.Equals(GetType(Boolean)) = True Then
                Try
                    ' A Boolean default turns any nonzero number into True: a stored 1 or -1 gives
                    ' True and 0 gives False. A value that is not numeric falls back to the
                    ' default.
                    RetBool = CBool((Math.Abs(CInt(RetVal))))
                    GetRegValue = RetBool
                Catch ex As Exception
                    GetRegValue = RetDefault
                End Try
            ElseIf RetDefault.GetType.Equals(GetType(Double)) = True Then
                ' The remaining numeric defaults convert the found value to their own type. Text
                ' that cannot convert throws to the caller, unlike the Boolean case. Any default
                ' type not listed, String included, keeps the raw or parsed value assigned just
                ' above.
                GetRegValue = CDbl(RetVal)
            ElseIf RetDefault.GetType.Equals(GetType(Single)) = True Then
                GetRegValue = CSng(RetVal)
            ElseIf RetDefault.GetType.Equals(GetType(Integer)) = True Then
                GetRegValue = CInt(RetVal)
            ElseIf RetDefault.GetType.Equals(GetType(Short)) = True Then
                GetRegValue = CShort(RetVal)
            ElseIf RetDefault.GetType.Equals(GetType(Integer)) = True Then
                GetRegValue = CInt(RetVal)
            ElseIf RetDefault.GetType.Equals(GetType(Long)) = True Then
                GetRegValue = CLng(RetVal)
            ElseIf RetDefault.GetType.Equals(GetType(Decimal)) = True Then
                GetRegValue = CDec(RetVal)
            End If
        End Function

        '''<summary>
        ''' Write any value type to the registry
        ''' </summary>
        ''' <param name="Root">
        ''' Registry Root to use
        ''' </param>
        ''' <param name="KeyName">
        ''' Registry Sub Path (everything after root)
        ''' </param>
        ''' <param name="ValueName">
        ''' Value Name to Write Value to
        ''' </param>
        ''' <param name="Value">
        ''' Value to Store
        ''' </param>
        ''' <remarks></remarks>
        Public Sub SetRegValue(ByRef Root As RootNode, ByRef KeyName As String, ByRef ValueName As String, ByRef Value As Object)
            ' KeyName goes through FixKey before anything else, so writes land on the redirected
            ' path on IsX64 systems, and the caller's ByRef variable sees the change. A Nothing
            ' Value then returns before any key is created.
            Dim Newvalue As String
            Dim RegKey As RegistryKey
            KeyName = FixKey(KeyName)
            '
            If Value Is Nothing Then Exit Sub
            '
            If Value.GetType.Equals(GetType(Boolean)) = True Then
                ' Booleans are stored as 0 or 1: True converts to -1 and Math.Abs makes it 1,
                ' which GetRegValue reads back as True.
                Value = Math.Abs(CInt(Value))
            End If
            '
            If Not Value Is Nothing Then
                If Value.GetType.Equals(GetType(Color)) = True Then
                    Dim mColor As Color = CType(Value, Color)
                    If mColor.Equals(Color.Empty) = False Then
                        ' Colors are written as R,G,B,A text, the order GetRegValue parses.
                        ' Color.Empty becomes Nothing, so no value is written, although the key
                        ' below is still created.
                        Newvalue = mColor.R.ToString & "," & mColor.G.ToString & "," & mColor.B.ToString & "," & mColor.A.ToString
                        Value = Newvalue
                    Else
                        Value = Nothing
                    End If
                End If
            End If
            '
            '
            If Not Value Is Nothing Then
                If Value.GetType.Equals(GetType(Boolean)) = True Then
                    Value = CBool(Value)
                End If
            End If
            '
            RegKey = Nothing
            '
            Select Case Root
                Case RootNode.ClassesRoot
                    ' CreateSubKey opens the key, or creates it together with any missing parent
                    ' keys.
                    RegKey = Registry.ClassesRoot.CreateSubKey(KeyName)
                Case RootNode.CurrentConfig
                    RegKey = Registry.CurrentConfig.CreateSubKey(KeyName)
                Case RootNode.CurrentUser
                    RegKey = Registry.CurrentUser.CreateSubKey(KeyName)
                Case RootNode.LocalMachine
                    RegKey = Registry.LocalMachine.CreateSubKey(KeyName)
            End Select
            '
            If Not RegKey Is Nothing Then
                Try
                    ' Write errors are swallowed, and the key is closed in Finally either way.
                    If Not Value Is Nothing Then RegKey.SetValue(ValueName, Value)
                Catch ex As Exception

                Finally
                    RegKey.Close()
                    RegKey = Nothing
                End Try
            End If

        End Sub



        ''' <summary>
        ''' Enumerate ALL subkeys of a given key
        ''' </summary>
        ''' <param name="RootKey"></param>
        ''' <param name="SubKeys"></param>
        ''' <remarks></remarks>
        Public Sub EnumSubKeyNames(ByVal RootKey As RegistryKey, ByRef SubKeys As ArrayList)
            ' The tree is walked depth-first, and each subkey is added, opened read-only, before
            ' its own children. Example: keys A (with child B) and C are added as A, A\B, C. The
            ' keys stay open in the list for the caller to close. A Nothing list is replaced by a
            ' new one, which the caller receives through ByRef.
            If SubKeys Is Nothing Then SubKeys = New ArrayList
            '
            Dim keyName As String
            Dim keyNames() As String = RootKey.GetSubKeyNames()
            '
            Dim SubKey As RegistryKey
            For Each keyName In keyNames
                SubKey = RootKey.OpenSubKey(keyName)
                SubKeys.Add(SubKey)
                EnumSubKeyNames(SubKey, SubKeys)
            Next keyName
        End Sub


        ''' <summary>
        ''' Delete the specified value type from the registry
        ''' </summary>
        ''' <param name="Root">
        ''' Registry Root to use, Default  'LocalMachine'
        ''' </param>
        ''' <param name="KeyName">
        ''' Registry Sub Path (everything after root) to Delete
        ''' </param>
        ''' <param name="ValueName">
        ''' Value Name to Delete
        ''' </param>
        ''' <remarks></remarks>
        Public Sub DeleteValue(ByVal Root As RootNode, ByVal KeyName As String, ByVal ValueName As String)
            ' A missing key is left alone and nothing is deleted. A missing
            ' value makes DeleteValue throw, and that is swallowed.
            KeyName = FixKey(KeyName)
            Dim RegKey As RegistryKey = Nothing
            If Not KeyName Is Nothing Then
                Select Case Root
                    Case RootNode.ClassesRoot
                        ' The second argument opens the key writable, which
                        ' RegistryKey.DeleteValue requires.
                        RegKey = Registry.ClassesRoot.OpenSubKey(KeyName, True)
                    Case RootNode.CurrentConfig
                        RegKey = Registry.CurrentConfig.OpenSubKey(KeyName, True)
                    Case RootNode.CurrentUser
                        RegKey = Registry.CurrentUser.OpenSubKey(KeyName, True)
                    Case RootNode.LocalMachine
                        RegKey = Registry.LocalMachine.OpenSubKey(KeyName, True)
                End Select

                If (Not (RegKey Is Nothing)) Then
                    Try
                        RegKey.DeleteValue(ValueName)
                    Catch e As Exception
                    Finally
                        RegKey.Close()
                        RegKey = Nothing
                    End Try
                End If
            End If

        End Sub

        ''' <summary>
        ''' Delete a given Key
        ''' </summary>
        ''' <param name="Root">
        ''' Registry Root to use, Default  'LocalMachine'
        ''' </param>
        ''' <param name="KeyName">
        ''' Registry Sub Path (everything after root) to Delete
        ''' </param>
        ''' <remarks></remarks>
        Public Sub DeleteKey(ByVal Root As RootNode, ByVal KeyName As String)
            ' DeleteSubKey removes only a key that has no subkeys. A key with children, a missing
            ' key or denied access raises an exception that is swallowed, leaving the registry
            ' unchanged.
            KeyName = FixKey(KeyName)
            If Not KeyName Is Nothing Then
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
                Catch e As Exception
                End Try
            End If
        End Sub

        Public Function RootNodeFromString(ByVal Node As String) As RootNode

            ' Hive names are matched without regard to case, so hkey_current_user gives
            ' CurrentUser. Any other text makes the function return 0, which is no RootNode
            ' member.
            Select Case UCase(Node)
                Case "HKEY_CLASSES_ROOT"
                    Return (RootNode.ClassesRoot)
                Case "HKEY_CURRENT_CONFIG"
                    Return (RootNode.CurrentConfig)
                Case "HKEY_LOCAL_MACHINE"
                    Return (RootNode.LocalMachine)
                Case "HKEY_CURRENT_USER"
                    Return (RootNode.CurrentUser)
                Case Else
                    ' To Return Nothing here, you would make the return value RootNode?
                    ' (that means "Nullable(Of RootNode)")
            End Select

        End Function

    End Class
End Namespace
