Namespace IxriRia
''' <summary>
''' Reads, writes and deletes registry values and keys under four roots. Key names pass through
''' FixKey, except in CanWriteKeys and EnumSubKeyNames.
''' </summary>
Friend Class cRegistry

#Region " Enums "
    'Constants used to specify the root node
    'Can also use the Win32 API constants here, but 
    'these are easier for my purposes
    Friend Enum RootNode
        ''' <summary>
        ''' Numbering starts at 1, so 0 matches no Case in this class. With 0, reads return the
        ''' default, writes and deletes do nothing, and CanWriteKeys returns True.
        ''' </summary>
        LocalMachine = 1
        CurrentUser
        CurrentConfig
        ClassesRoot
    End Enum
#End Region

    ' ============================================================================
    ' Name: CanWriteKeys 
    ' Type: Function
    ' ============================================================================
    ' Purpose: Checks if a user has permission to edit the root registry key
    ' ====================================================================
    ' Return: boolean - True key can be written False cannot
    ' ====================================================================
    ' Parameters:
    '   Root - cRegistry.RootNode that contains the structure to be checked for read/write permission
    ' ============================================================================
    Friend Function CanWriteKeys(ByVal Root As RootNode) As Boolean
        ' Probes by creating and deleting a throwaway subkey, and any exception gives False. If
        ' Software is missing under the root, it is created and left in place.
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
            'Since an exception was thrown, user did not have permissions to write in the registry key
            Return False
        End Try
    End Function

    ' ============================================================================
    ' Name: IsX64 
    ' Type: Function
    ' ============================================================================
    ' Purpose: Checks if a user is running a X64 Operating System
    ' ====================================================================
    ' Return: boolean - True OS is x64 False OS is not x64
    ' ====================================================================
    ' Parameters:
    '   None
    ' ============================================================================
    Friend Function IsX64() As Boolean
        ' Only a version string starting with "5.2" counts as x64. For example "6.1.7601.65536"
        ' returns False, and FixKey then leaves keys unchanged.
        Dim OS_Version As String = Environment.OSVersion.Version.ToString
        If OS_Version.StartsWith("5.2") Then  ' X64 Version of Windows Server 2003 or Windows XP 64 Bit
            Return True
        End If

        ' Default Response of False
        Return False

    End Function


    ' ============================================================================
    ' Name: FixKey 
    ' Type: Function
    ' ============================================================================
    ' Purpose: Fix (if necessary) the key name base on windows and this assembly being either x86 or x64
    ' ====================================================================
    ' Return: String - KeyName
    ' ====================================================================
    ' Parameters:
    '   KeyName - reference string that will be changed as necessary based on system
    ' ============================================================================
    Friend Function FixKey(ByVal KeyName As String) As String
        Dim FixNeeded As Boolean = False

        Try
            If LCase(Mid(KeyName, 1, 9)) = "software\" Then FixNeeded = True
        Catch
            'Assume false if exception
            FixNeeded = False
        End Try

        If FixNeeded Then
            If IsX64() Then
                ' Names that already contain Wow6432node are skipped, so running FixKey twice
                ' gives the same result.
                If InStr(LCase(KeyName), "wow6432node") = 0 Then
                    ' The match ignores case and replaces every occurrence. For example
                    ' "SOFTWARE\Vendor\App" becomes "Software\Wow6432node\Vendor\App".
                    KeyName = Replace(KeyName, "Software\", "Software\Wow6432node\", Compare:=CompareMethod.Text)
                End If
            End If
        End If

        Return KeyName
    End Function


    ' ============================================================================
    ' Name: GetRegValue 
    ' Type: Function
    ' ============================================================================
    ' Purpose: Get the value associated with a particular value name in the context of a particular Registry Key
    ' ====================================================================
    ' Return: Object - Value (passed in default if not found)
    ' ====================================================================
    ' Parameters:
    '   Root - cRegistry.RootNode that contains the structure
    '   KeyName - string containing the full path of the key. Forward slashes or back slashes may be used interchangeably
    '   ValueName - The value name that we want to set the value for
    '   RetDefault -  Default (data type also determines return data type)
    ' ============================================================================
    Friend Function GetRegValue(ByRef Root As RootNode, ByRef KeyName As String, ByRef ValueName As String, ByRef RetDefault As Object) As Object

        'Ret as default
        Dim RetVal As Object = Nothing

        ' open the specified section for read access
        Dim rk As Microsoft.Win32.RegistryKey = Nothing
        RetVal = Nothing

        'First try to find in original key
        Select Case Root
            ' The plain key is tried first. The FixKey form is tried only when the value is
            ' missing or can't be read.
            Case RootNode.ClassesRoot
                rk = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName)
            Case RootNode.CurrentConfig
                rk = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName)
            Case RootNode.CurrentUser
                rk = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
            Case RootNode.LocalMachine
                rk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
        End Select

        If Not rk Is Nothing Then
            Try
                'Access the requested value
                RetVal = rk.GetValue(ValueName)
            Catch ex As Exception
                RetVal = Nothing
            Finally
                ' Closed in Finally, so the key is released even when GetValue throws.
                rk.Close()
                rk = Nothing
            End Try
        End If

        'If RetVal Is Nothing then try alternate locations of key
        If RetVal Is Nothing Then

            'Fix key for X64 machines
            KeyName = FixKey(KeyName)

            'try to open fixed location of key
            Select Case Root
                ' KeyName is ByRef, so after FixKey the caller's variable holds the rewritten
                ' name.
                Case RootNode.ClassesRoot
                    rk = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName)
                Case RootNode.CurrentConfig
                    rk = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName)
                Case RootNode.CurrentUser
                    rk = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
                Case RootNode.LocalMachine
                    rk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
            End Select

            If Not rk Is Nothing Then
                Try
                    'Access the requested value
                    RetVal = rk.GetValue(ValueName)
                Catch ex As Exception
                Finally
                    rk.Close()
                    rk = Nothing
                End Try
            End If
        End If

        'Return Default if no value found
        If RetVal Is Nothing Then Return RetDefault


        'Convert the return value to the requested RetDefault datatype
        'Special cases:
        'With commandbar info:  Latch Position:  RetDefault is Size with RetVal as a string "{Width=123, Height=456}"
        'With commandbar info:  Float Position:  RetDefault is Point with RetVal as a string "{X=123, Y=456}"
        'With commandbar info:  Color properties:  RetDefault is Color with RetVal as an integer (using long for compatability)
        'where these values are commandbar properties and retDefault indicates the required data type to return

        If RetDefault.GetType.Equals(GetType(System.Drawing.Size)) Then
            ' Text such as "{Width=123, Height=456}" is reduced to "123, 456" and then split on
            ' the comma. Text that can't be parsed, or has only one part, gives Size(0, 0) rather
            ' than RetDefault.
            Dim s As String = CType(RetVal, String)
            RetVal = Nothing
            If s <> "" Then
                s = Replace(s, "{", "")
                s = Replace(s, "}", "")
                s = Replace(s, "Width=", "")
                s = Replace(s, "Height=", "")
                Dim ss() As String = Split(s, ",")
                Try
                    RetVal = New System.Drawing.Size(CType(ss(0), Integer), CInt(ss(1)))
                Catch ex As Exception
                    'Not enough info
                End Try
            End If

            If RetVal Is Nothing Then
                RetVal = New System.Drawing.Size(0, 0)
            End If
        End If

        If RetDefault.GetType.Equals(GetType(System.Drawing.Point)) Then
            ' Same parsing for text such as "{X=10, Y=20}". A failure gives Point(0, 0), not
            ' RetDefault.
            Dim s As String = CType(RetVal, String)
            RetVal = Nothing
            If s <> "" Then
                s = Replace(s, "{", "")
                s = Replace(s, "}", "")
                s = Replace(s, "X=", "")
                s = Replace(s, "Y=", "")
                Dim ss() As String = Split(s, ",")
                Try
                    RetVal = New System.Drawing.Point(CInt(ss(0)), CInt(ss(1)))
                Catch ex As Exception
                    'Not enough info
                End Try
            End If

            If RetVal Is Nothing Then
                RetVal = New System.Drawing.Point(0, 0)
            End If
        End If


        If RetDefault.GetType.Equals(GetType(System.Drawing.Color)) Then
            ' A DWORD is read as a Win32 COLORREF, with red in the low byte. For example 255 gives
            ' opaque red.
            If RetVal.GetType.Equals(GetType(System.Int32)) Then
                Try
                    RetVal = System.Drawing.ColorTranslator.FromWin32(CInt(RetVal))
                Catch ex As Exception
                End Try
            End If
            If RetVal.GetType.Equals(GetType(System.String)) Then
                Try
                    Dim s As String = CType(RetVal, String)
                    Dim r As Integer = 0
                    Dim g As Integer = 0
                    Dim b As Integer = 0
                    Dim a As Integer = 0
                    ' Expects "R,G,B,A" as written by SetRegValue, for example "255,0,0,255".
                    ' Parts that fail to parse stay 0, and all zeros gives Color.Empty. Text with
                    ' no comma, or a part outside 0 to 255, is returned as the raw String.
                    If InStr(s, ",") Then
                        Dim ss() As String = Split(s, ",")
                        Try
                            r = CInt(ss(0))
                            g = CInt(ss(1))
                            b = CInt(ss(2))
                            a = CInt(ss(3))
                        Catch ex As Exception
                        End Try
                        If r = 0 AndAlso g = 0 AndAlso b = 0 AndAlso a = 0 Then
                            RetVal = System.Drawing.Color.Empty
                        Else
                            RetVal = System.Drawing.Color.FromArgb(a, r, g, b)
                        End If
                    End If

                Catch ex As Exception
                End Try
            End If
        End If


        'Boolean datatype stored as integer
        If RetDefault.GetType.Equals(GetType(System.Boolean)) Then
            ' These conversions are outside any Try. A value that cannot convert, such as
            ' non-numeric text with an Int32 default, throws to the caller. For Boolean, 0 gives
            ' False and any other number gives True.
            RetVal = CBool(RetVal)
        ElseIf RetDefault.GetType.Equals(GetType(System.Double)) Then
            RetVal = CDbl(RetVal)
        ElseIf RetDefault.GetType.Equals(GetType(System.Single)) Then
            RetVal = CSng(RetVal)
        ElseIf RetDefault.GetType.Equals(GetType(System.Int32)) Then
            RetVal = CInt(RetVal)
        ElseIf RetDefault.GetType.Equals(GetType(System.Int16)) Then
            RetVal = CShort(RetVal)
        ElseIf RetDefault.GetType.Equals(GetType(System.Int32)) Then
            RetVal = CInt(RetVal)
        ElseIf RetDefault.GetType.Equals(GetType(System.Int64)) Then
            RetVal = CLng(RetVal)
        ElseIf RetDefault.GetType.Equals(GetType(System.Decimal)) Then
            RetVal = CDec(RetVal)
        End If

        Return RetVal

    End Function


    ' ============================================================================
    ' Name: SetRegValue 
    ' Type: Sub
    ' ============================================================================
    ' Purpose: Write to the registry
    ' ====================================================================
    ' Return: None
    ' ====================================================================
    ' Parameters:
    '   Root - cRegistry.RootNode that contains the structure
    '   KeyName - string containing the full path of the key. Forward slashes or back slashes may be used interchangeably
    '   ValueName - The value name that we want to set the value for
    '   Value -  Value to be stored.  If this is an object type, serialize it before passing in here.
    '            Allowable datatypes for round trips include String, Integer, Boolean and Byte().
    '            Other datatypes will need to be converted to these types - Doubles and Singles converted to Integer (use CSng()),
    '            Int16 and Int32 to Integer (using CInt()) and Int64 to String (Use CStr()) before passing in.
    ' ============================================================================
    Friend Sub SetRegValue(ByRef Root As RootNode, ByRef KeyName As String, ByRef ValueName As String, ByRef Value As Object)

        'Added for X64 bit machines
        KeyName = FixKey(KeyName)

        'Special handling for null value
        If Value Is Nothing Then Exit Sub


        'Types not handled by the Microsoft Registry class (boolean, color, point and size) have 
        'special handling here to convert them to a type that is handled by the registry class 
        'and then have special handling on the get to convert them back from how they are stored
        'here to their proper type

        If Value.GetType.Equals(GetType(System.Boolean)) Then
            ' CInt(True) is -1 in VB, so Abs stores True as 1 and False as 0. KeyName was already
            ' passed through FixKey and, being ByRef, is changed for the caller too.
            Value = Math.Abs(CInt(Value))
        End If
        If Not Value Is Nothing Then
            ' A color is stored as "R,G,B,A" text, for example "255,0,0,255" for opaque red, which
            ' GetRegValue parses back. Color.Empty is written as "0,0,0,0", which it reads as Empty.
            If Value.GetType.Equals(GetType(System.Drawing.Color)) Then
                Dim c As System.Drawing.Color = CType(Value, System.Drawing.Color)
                If Not c.Equals(System.Drawing.Color.Empty) Then
                    Value = c.R.ToString & "," & c.G.ToString & "," & c.B.ToString & "," & c.A.ToString
                Else
                    Value = "0,0,0,0"
                End If
            End If
        End If
        'Boolean datatype stored as integer
        If Not Value Is Nothing Then
            If Value.GetType.Equals(GetType(System.Boolean)) Then
                Value = CBool(Value)
            End If
        End If


        ' CreateSubKey opens the key, creating it and any missing parents first.
        Dim rk As Microsoft.Win32.RegistryKey = Nothing

        Select Case Root
            Case RootNode.ClassesRoot
                rk = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(KeyName)
            Case RootNode.CurrentConfig
                rk = Microsoft.Win32.Registry.CurrentConfig.CreateSubKey(KeyName)
            Case RootNode.CurrentUser
                rk = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KeyName)
            Case RootNode.LocalMachine
                rk = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(KeyName)
        End Select

        If Not rk Is Nothing Then
            Try
                ' Point and Size are not converted above. SetValue stores them as their
                ' ToString text, such as "{X=10,Y=20}", which is the form GetRegValue parses
                ' back. Write failures are swallowed.
                If Not Value Is Nothing Then rk.SetValue(ValueName, Value)
            Catch ex As Exception
            Finally
                rk.Close()
                rk = Nothing
            End Try
        End If

    End Sub


    ' ============================================================================
    ' Name: EnumSubKeyNames 
    ' Type: Sub
    ' ============================================================================
    ' Purpose: Get the value names for a given key of the registry
    ' ====================================================================
    ' Return: None
    ' ====================================================================
    ' Parameters:
    '   RootKey - RegistryKey to be enumerated.  Use CurrentConfig, CurrentUser                  
    '               ClassesRoot or LocalMachine Keys Only.
    '   SubKeys - ArrayList of SubKeys each as Microsoft.Win32.RegistryKey. 
    ' ============================================================================
    Friend Sub EnumSubKeyNames(ByVal RootKey As Microsoft.Win32.RegistryKey, ByRef SubKeys As ArrayList)

        'Initialize ArrayList
        If SubKeys Is Nothing Then
            ' A list passed in is appended to, not cleared.
            SubKeys = New ArrayList
        End If

        'Enumerate subkeys
        For Each ValueName As String In RootKey.GetSubKeyNames
            ' Depth first: each subkey is added before its own children. The opened keys stay open
            ' and belong to the caller.
            Dim sbk As Microsoft.Win32.RegistryKey = RootKey.OpenSubKey(ValueName)
            SubKeys.Add(sbk)
            EnumSubKeyNames(sbk, SubKeys)
        Next

    End Sub

    ' ============================================================================
    ' Name: DeleteValue 
    ' Type: Sub
    ' ============================================================================
    ' Purpose: Delete a value name for a particular key in the registry
    ' ====================================================================
    ' Return: None
    ' ====================================================================
    ' Parameters:
    '   Root - cRegistry.RootNode that contains the structure
    '   KeyName - string containing the full path of the key. Forward slashes or back slashes may be used interchangeably
    '   ValueName - The value name that we want to set the value for
    ' ============================================================================
    Friend Sub DeleteValue(ByVal Root As RootNode, ByVal KeyName As String, ByVal ValueName As String)

        'Added for X64 bit machines
        KeyName = FixKey(KeyName)

        'Ret as default
        Dim rk As Microsoft.Win32.RegistryKey

        If KeyName Is Nothing Then
            Exit Sub
        Else
            'Make a RegistryKey object of Root and SubKey
            rk = Nothing

            Select Case Root
                Case RootNode.ClassesRoot
                    ' A missing key is left alone. A missing value raises an exception, which is
                    ' swallowed below.
                    rk = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName, True)
                Case RootNode.CurrentConfig
                    rk = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName, True)
                Case RootNode.CurrentUser
                    rk = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName, True)
                Case RootNode.LocalMachine
                    rk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName, True)
            End Select
        End If

        If Not rk Is Nothing Then
            Try
                'Delete the value.
                rk.DeleteValue(ValueName)
            Catch ex As Exception
            Finally
                rk.Close()
                rk = Nothing
            End Try
        End If

    End Sub

    ' ============================================================================
    ' Name: DeleteKey 
    ' Type: Sub
    ' ============================================================================
    ' Purpose: Delete a key from the registry
    ' ====================================================================
    ' Return: None
    ' ====================================================================
    ' Parameters:
    '   Root - cRegistry.RootNode that contains the structure
    '   KeyName - string containing the full path of the key. Forward slashes or back slashes may be used interchangeably
    '   NOTE: cannot delete the root key
    ' ============================================================================
    Friend Sub DeleteKey(ByVal Root As RootNode, ByVal KeyName As String)
        'Added for X64 bit machines
        KeyName = FixKey(KeyName)

        If KeyName Is Nothing Then Exit Sub
        Try
            ' DeleteSubKey throws when the key is missing or still has subkeys. Both cases are
            ' swallowed, so the caller gets no sign that nothing was deleted.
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

    ' ============================================================================
    ' Name: RootNodeFromString 
    ' Type: Function
    ' ============================================================================
    ' Purpose: Convert a string to a RegistryNode constant
    ' ====================================================================
    ' Return: cRegistry.RootNode - Node
    ' ====================================================================
    ' Parameters:
    '   Node - string containing a cRegistry.RootNode name
    ' ============================================================================
    Friend Function RootNodeFromString(ByVal Node As String) As cRegistry.RootNode
        ' Case is ignored, but only the full names match, such as HKEY_CURRENT_USER. Any other
        ' name falls through and returns 0, which is not a RootNode member.
        Select Case UCase(Node)
            Case "HKEY_CLASSES_ROOT" : Return RootNode.ClassesRoot
            Case "HKEY_CURRENT_CONFIG" : Return RootNode.CurrentConfig
            Case "HKEY_LOCAL_MACHINE" : Return RootNode.LocalMachine
            Case "HKEY_CURRENT_USER" : Return RootNode.CurrentUser
        End Select
    End Function

End Class
End Namespace
