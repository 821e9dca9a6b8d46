' Copy of 061's IxriRia.cRegistry (that part does not build yet), in this part's IxriRia namespace.
Namespace ESPRIT.RenneNex.IxriRia
''' <summary>
''' Wraps the Microsoft.Win32.Registry API for one of four hives chosen by RootNode. It reads typed
''' values, writes them, deletes values or whole keys, lists subkeys and probes write access. Key
''' paths pass through FixKey, which on a system whose OS version string starts with "5.2" moves
''' keys beginning with "Software\" under "Software\Wow6432node\". GetRegValue reads the path as
''' given, then the moved one, and uses the type of the default it is handed to turn stored strings
''' back into Size, Point, Color or numbers. SetRegValue writes Booleans as 0 or 1 and colors as
''' "R,G,B,A" strings, which GetRegValue reads back. Each method opens and closes its own keys,
''' except EnumSubKeyNames, which hands open keys to its caller.
''' </summary>
Friend Class cRegistry
    ''' <summary>
    ''' Values start at 1, so a RootNode variable left at its default of 0 matches no Case in the
    ''' methods below, and they then act on no hive.
    ''' </summary>
    Enum RootNode
        LocalMachine = 1
        CurrentUser = 2
        CurrentConfig = 3
        ClassesRoot = 4
    End Enum


    ''' <summary>
    ''' Probes write access by creating and then deleting Software\AdminTest under the chosen hive;
    ''' any exception from either step, such as denied access, gives False. A Root outside the four
    ''' members skips the probe and returns True.
    ''' </summary>
    Public Function CanWriteKeys(ByVal Root As RootNode) As Boolean
        ' this just tests writing the the root of the SOFTWARE branch
        Try
            Select Case Root
                Case RootNode.ClassesRoot
                    ' Close releases the handle from CreateSubKey before DeleteSubKey removes the
                    ' key.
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
    Public Function IsX64() As Boolean
        Dim OsVerStr As String = Environment.OSVersion.Version.ToString
        If OsVerStr.StartsWith("5.2") = True Then Return True
        Return False
    End Function

    Public Function FixKey(ByVal KeyName As String) As String
        Dim bWantsToModifyAllUsers = False

        Try
            ' Mid takes the first nine characters and LCase makes the test case-insensitive, so
            ' "SOFTWARE\Tool" and "software\Tool" both qualify while "Classes\Software\Tool" does
            ' not.
            If LCase(Mid(KeyName, 1, 9)) = "software\" Then
                bWantsToModifyAllUsers = True
            End If
        Catch ex As Exception
            bWantsToModifyAllUsers = False
        End Try
        If bWantsToModifyAllUsers = True Then
            If IsX64() = True Then
                ' A path that already contains wow6432node anywhere, in any case, is left as is,
                ' so applying FixKey twice gives the same result as applying it once.
                If InStr(LCase(KeyName), "wow6432node") = 0 Then
                    ' CompareMethod.Text matches case-insensitively and Replace rewrites every
                    ' occurrence: on a "5.2" system "SOFTWARE\Tool\Opts" becomes
                    ' "Software\Wow6432node\Tool\Opts".
                    KeyName = Replace(KeyName, "Software\", "Software\Wow6432node\", , , CompareMethod.Text)
                End If
            End If
        End If
        Return KeyName
    End Function

    ''' <summary>
    ''' All parameters are ByRef: the second attempt assigns the moved path back to KeyName, so the
    ''' caller's variable can come back changed. RetDefault is returned when neither path yields a
    ''' value, and its runtime type picks the conversion applied to a found value.
    ''' </summary>
    Public Function GetRegValue(ByRef Root As RootNode, ByRef KeyName As String, ByRef ValueName As String, ByRef RetDefault As Object) As Object
        Dim rkResult As Microsoft.Win32.RegistryKey = Nothing
        Dim objRet As Object = Nothing
        Dim arrSize() As String
        Dim arrPoint() As String
        Dim strSize As String
        Dim strPoint As String


        ' make 1st attempt in not FIXed KeyName first 
        ' in case calling code went one direct 
        ' to get to 64-bit
        ' if in HKEY_LOCAL_MACHINE or in\software registry.

        objRet = Nothing
        ' The first attempt uses the path unchanged; OpenSubKey returns Nothing for a missing key,
        ' which skips the read.
        Select Case Root
            Case RootNode.ClassesRoot
                rkResult = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName)
            Case RootNode.CurrentConfig
                rkResult = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName)
            Case RootNode.CurrentUser
                rkResult = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
            Case RootNode.LocalMachine
                rkResult = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
        End Select

        If rkResult IsNot Nothing Then
            Try

                ' A missing value name also gives Nothing here, which leads on to the second
                ' attempt.
                objRet = rkResult.GetValue(ValueName)
            Catch ex As Exception
                objRet = Nothing
            Finally
                rkResult.Close()
                rkResult = Nothing
            End Try
        End If

        ' make second attempt with FIXED key 
        If objRet Is Nothing Then
            ' Runs only when the first attempt found nothing; if FixKey leaves the path unchanged,
            ' this repeats the same lookup.
            KeyName = FixKey(KeyName)

            Select Case Root
                Case RootNode.ClassesRoot
                    rkResult = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName)
                Case RootNode.CurrentConfig
                    rkResult = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName)
                Case RootNode.CurrentUser
                    rkResult = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
                Case RootNode.LocalMachine
                    rkResult = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
            End Select

            If rkResult IsNot Nothing Then
                Try
                    objRet = rkResult.GetValue(ValueName)
                Catch ex As Exception

                Finally
                    rkResult.Close()
                    rkResult = Nothing
                End Try
            End If

        End If
        ' if ISNOTHING TO RETURN THEN just return the default value
        If objRet Is Nothing Then Return RetDefault

        ' test for special classes
        If RetDefault.GetType.Equals(GetType(Size)) = True Then
            ' CType turns whatever is stored into a string; a stored "{Width=640,Height=480}" is
            ' stripped to "640,480" and becomes Size(640, 480).
            strSize = CType(objRet, String)
            objRet = Nothing
            If strSize <> "" Then
                strSize = Replace(strSize, "{", "")
                strSize = Replace(strSize, "}", "")
                strSize = Replace(strSize, "Width=", "")
                strSize = Replace(strSize, "Height=", "")
                arrSize = Split(strSize, ",")
                Try

                    ' Fewer than two parts or a non-numeric part throws here; a stored number, for
                    ' example, yields one part. The exception is dropped, and the check below
                    ' substitutes Size(0, 0) rather than RetDefault.
                    objRet = New System.Drawing.Size(CType(arrSize(0), Integer), CType(arrSize(1), Integer))
                Catch ex As Exception

                End Try
            End If
            If objRet Is Nothing Then
                objRet = New System.Drawing.Size(0, 0)
            End If
        End If

        If RetDefault.GetType.Equals(GetType(Point)) = True Then
            ' Same parsing as for Size: "{X=10,Y=20}" becomes "10,20" and then Point(10, 20),
            ' while an empty or unparsable string gives Point(0, 0).
            strPoint = CType(objRet, String)
            objRet = Nothing
            If strPoint <> "" Then
                strPoint = Replace(strPoint, "{", "")
                strPoint = Replace(strPoint, "}", "")
                strPoint = Replace(strPoint, "X=", "")
                strPoint = Replace(strPoint, "Y=", "")
                arrPoint = Split(strPoint, ",")
                Try

                    objRet = New System.Drawing.Point(CType(arrPoint(0), Integer), CType(arrPoint(1), Integer))
                Catch ex As Exception

                End Try
            End If
            If objRet Is Nothing Then
                objRet = New System.Drawing.Point(0, 0)
            End If
        End If

        If RetDefault.GetType.Equals(GetType(Color)) = True Then
            ' a common mistake is to write a color as an Integer value
            ' this code will convert it back to the proper format
            If objRet.GetType.Equals(GetType(Integer)) = True Then
                Try
                    ' A DWORD value is read as a Win32 color number and converted by
                    ' ColorTranslator; objRet is then a Color, so the string branch below is
                    ' skipped.
                    objRet = ColorTranslator.FromWin32(CType(objRet, Integer))
                Catch ex As Exception

                End Try
            End If

            ' A string without a comma passes through untouched and is returned as a String, not a
            ' Color.
            If objRet.GetType.Equals(GetType(String)) = True Then
                ' this will read the color name like 0,0,0,255
                ' and convert it to a usable color object
                Dim strArray() As String
                Dim strRet As String
                Dim R As Integer
                Dim G As Integer
                Dim B As Integer
                Dim A As Integer

                Try
                    strRet = CType(objRet, String)
                    R = 0
                    G = 0
                    B = 0
                    A = 0
                    If InStr(strRet, ",") <> 0 Then
                        strArray = Split(strRet, ",")
                        Try
                            ' Parts are converted in order, and the first failure stops the rest
                            ' while keeping what was already read: "10,20,30" leaves A at 0 and
                            ' gives FromArgb(0, 10, 20, 30).
                            R = CType(strArray(0), Integer)
                            G = CType(strArray(1), Integer)
                            B = CType(strArray(2), Integer)
                            A = CType(strArray(3), Integer)
                        Catch ex As Exception

                        End Try
                        ' All four zero is the form SetRegValue writes for Color.Empty, so it maps
                        ' back to Color.Empty; "255,0,0,255" instead gives FromArgb(255, 255, 0,
                        ' 0).
                        If R = 0 AndAlso G = 0 AndAlso B = 0 AndAlso A = 0 Then
                            objRet = Color.Empty
                        Else
                            objRet = Color.FromArgb(A, R, G, B)
                        End If
                    End If
                Catch ex As Exception

                End Try
            End If
        End If

        ' This final cast to the default's type has no Try, so a stored value that does not
        ' convert, such as text for an Integer default, throws to the caller. A Boolean stored by
        ' SetRegValue as 1 comes back True.
        If RetDefault.GetType.Equals(GetType(Boolean)) = True Then
            objRet = CType(objRet, Boolean)
        ElseIf RetDefault.GetType.Equals(GetType(Double)) = True Then
            objRet = CType(objRet, Double)
        ElseIf RetDefault.GetType.Equals(GetType(Single)) = True Then
            objRet = CType(objRet, Single)
        ElseIf RetDefault.GetType.Equals(GetType(Integer)) = True Then
            objRet = CType(objRet, Integer)
        ElseIf RetDefault.GetType.Equals(GetType(Int16)) = True Then
            objRet = CType(objRet, Int16)
        ElseIf RetDefault.GetType.Equals(GetType(Int32)) = True Then
            objRet = CType(objRet, Int32)
        ElseIf RetDefault.GetType.Equals(GetType(Int64)) = True Then
            objRet = CType(objRet, Int64)
        ElseIf RetDefault.GetType.Equals(GetType(Decimal)) = True Then
            objRet = CType(objRet, Decimal)
        End If
        Return objRet
    End Function
    ''' <summary>
    ''' Parameters are ByRef: KeyName receives the FixKey path and Value is replaced by its stored
    ''' form, so the caller sees both changes. A Value of Nothing returns before any key is created,
    ''' though KeyName has already been rewritten.
    ''' </summary>
    Public Sub SetRegValue(ByRef Root As RootNode, ByRef KeyName As String, ByRef ValueName As String, ByRef Value As Object)
        Dim rkResult As Microsoft.Win32.RegistryKey
        Dim strRet As String
        ' convert special values to strings
        KeyName = FixKey(KeyName)
        If Value Is Nothing Then Exit Sub

        If Value.GetType.Equals(GetType(Boolean)) = True Then
            ' VB converts True to -1, so Math.Abs stores True as 1 and False as 0, the forms the
            ' Boolean cast in GetRegValue reads back.
            Value = Math.Abs(CType(Value, Integer))
        End If

        If Value IsNot Nothing Then
            If Value.GetType.Equals(GetType(Color)) = True Then
                Dim c As Color = CType(Value, Color)

                ' A color is stored as "R,G,B,A", for example Color.Red as "255,0,0,255".
                ' Color.Empty is written as "0,0,0,0", which GetRegValue reads back as Color.Empty.
                If c.Equals(Color.Empty) = False Then
                    strRet = c.R.ToString & "," & c.G.ToString & "," & c.B.ToString & "," & c.A.ToString
                    Value = strRet
                Else
                    Value = "0,0,0,0"
                End If
            End If
        End If

        ' force to the most available type from system.object
        If Value IsNot Nothing Then
            If Value.GetType.Equals(GetType(Boolean)) = True Then
                Value = CType(Value, Boolean)
            End If
        End If

        rkResult = Nothing

        ' CreateSubKey opens the key for writing or creates it with any missing parents; errors
        ' here are outside the Try and reach the caller.
        Select Case Root
            Case RootNode.ClassesRoot
                rkResult = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(KeyName)
            Case RootNode.CurrentConfig
                rkResult = Microsoft.Win32.Registry.CurrentConfig.CreateSubKey(KeyName)
            Case RootNode.CurrentUser
                rkResult = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KeyName)
            Case RootNode.LocalMachine
                rkResult = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(KeyName)
        End Select

        If rkResult IsNot Nothing Then
            Try
                ' SetValue picks the registry kind from the runtime type; a failed write is
                ' dropped without notice, and the key is still closed.
                If Value IsNot Nothing Then rkResult.SetValue(ValueName, Value)
            Catch ex As Exception

            Finally
                rkResult.Close()
                rkResult = Nothing
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Walks the tree depth-first, adding each subkey just before its own children, so a parent
    ''' always precedes its descendants in SubKeys. The entries are open RegistryKey objects, not
    ''' names, and RootKey itself is not added. Passing Nothing gets a new list back through the
    ''' ByRef SubKeys.
    ''' </summary>
    Public Sub EnumSubKeyNames(ByVal RootKey As Microsoft.Win32.RegistryKey, ByRef SubKeys As System.Collections.ArrayList)
        If SubKeys Is Nothing Then SubKeys = New System.Collections.ArrayList
        Dim s As String
        Dim sk As Microsoft.Win32.RegistryKey

        Dim arrKeyNames() As String = RootKey.GetSubKeyNames
        For Each s In arrKeyNames
            sk = RootKey.OpenSubKey(s)
            SubKeys.Add(sk)
            EnumSubKeyNames(sk, SubKeys)
        Next
    End Sub

    ''' <summary>
    ''' A missing key is left alone. A missing value is ignored.
    ''' </summary>
    Public Sub DeleteValue(ByVal Root As RootNode, ByVal KeyName As String, ByVal ValueName As String)
        Dim rkResult As Microsoft.Win32.RegistryKey = Nothing

        ' FixKey returns a Nothing path unchanged, so the check that follows still catches it.
        KeyName = FixKey(KeyName)
        If KeyName Is Nothing Then Exit Sub

        Select Case Root
            Case RootNode.ClassesRoot
                ' The second argument opens the key writable, which DeleteValue requires.
                rkResult = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName, True)
            Case RootNode.CurrentConfig
                rkResult = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName, True)
            Case RootNode.CurrentUser
                rkResult = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName, True)
            Case RootNode.LocalMachine
                rkResult = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName, True)
        End Select

        If rkResult IsNot Nothing Then
            Try
                rkResult.DeleteValue(ValueName)
            Catch ex As Exception

            Finally
                rkResult.Close()
                rkResult = Nothing
            End Try
        End If
    End Sub
    Public Sub DeleteKey(ByVal Root As RootNode, ByVal KeyName As String)
        ' deletes an entire key and all sub keys
        KeyName = FixKey(KeyName)
        If KeyName Is Nothing Then Exit Sub
        Try
            Select Case Root
                Case RootNode.ClassesRoot
                    ' DeleteSubKeyTree removes the key and every subkey; a missing key or denied
                    ' access throws and is dropped by the Catch, so the caller gets no sign of
                    ' failure.
                    Microsoft.Win32.Registry.ClassesRoot.DeleteSubKeyTree(KeyName)
                Case RootNode.CurrentConfig
                    Microsoft.Win32.Registry.CurrentConfig.DeleteSubKeyTree(KeyName)
                Case RootNode.CurrentUser
                    Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(KeyName)
                Case RootNode.LocalMachine
                    Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree(KeyName)
            End Select
        Catch ex As Exception

        End Try
    End Sub
    Public Function RootNodeFromString(ByVal Node As String) As RootNode
        ' given a string name of a root node
        ' return the RootNode enum
        Select Case UCase(Node)
            ' UCase makes the match case-insensitive; any other name, including a short form,
            ' falls past the Select and returns 0, which is none of the four members.
            Case "HKEY_CLASSES_ROOT"
                Return RootNode.ClassesRoot
            Case "HKEY_CURRENT_CONFIG"
                Return RootNode.CurrentConfig
            Case "HKEY_LOCAL_MACHINE"
                Return RootNode.LocalMachine
            Case "HKEY_CURRENT_USER"
                Return RootNode.CurrentUser
        End Select
    End Function
End Class
End Namespace
