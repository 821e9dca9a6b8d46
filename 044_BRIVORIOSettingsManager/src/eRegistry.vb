' Moves the per-user settings tree Software\CallaNia between the registry and an XML file built
' from the typed dataset dsRegEntries, one row per value holding key path, value name, value as
' text and a type tag. Save gathers the root and all descendants, converts each value and appends
' esprit.MAC as comma-separated bytes; Open reads the file back, clears subkeys under
' Software\CallaNia\Esprit and recreates values by tag. The text encodings Save writes and Open
' parses must stay matched.
Imports Microsoft.Win32
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml
Imports BRIVORIO.SettingsManager.IxriRia

''' <summary>
''' Exports, imports and resets the product's settings under HKCU\Software\CallaNia, plus the
''' custom toolbar file esprit.MAC.
''' </summary>
Public Class eRegistry

    ''' <summary>
    ''' Writes every value under Software\CallaNia to an XML file with its schema embedded, so
    ''' Open can read it back with ReadSchema. An empty file name does nothing.
    ''' </summary>
    Public Shared Sub Save(ByVal Filename As String)
        Dim sValue As Object, sType As Type, sKey As String
        Dim ds As New dsRegEntries, dr As dsRegEntries.tblRegEntriesRow
        If Filename = "" Then Exit Sub

        Dim myKey As RegistryKey = Registry.CurrentUser.OpenSubKey(FixKey("Software\CallaNia"))
        ' al receives the root first and then each descendant from EnumSubKeyNames; all of these
        ' keys are opened read-only and stay open until the closing loop after the export.
        Dim al As New ArrayList
        al.Add(myKey)
        EnumSubKeyNames(myKey, al)
        For Each key As RegistryKey In al

            Dim valueNames() As String = key.GetValueNames
            Dim valueName As String
            For Each valueName In valueNames

                sValue = key.GetValue(valueName)
                ' Names arrive as "HKEY_CURRENT_USER\Software\CallaNia\Esprit"; dropping the
                ' first segment leaves "Software\CallaNia\Esprit", a path relative to HKCU as
                ' Open expects.
                sKey = Replace(key.Name, "HKEY_USERS\", "", , , CompareMethod.Binary)
                sKey = Mid(sKey, InStr(sKey, "\") + 1)

                ' Any key whose path contains "addins" in any letter case is left out of the
                ' export, and so is everything below it.
                If InStr(LCase(sKey), "addins") = 0 Then
                    dr = ds.tblRegEntries.NewtblRegEntriesRow()
                    dr.Key = sKey
                    dr.ValueName = valueName
                    Application.DoEvents()

                    ' GetValue returns String for REG_SZ (and expanded REG_EXPAND_SZ), Integer for
                    ' REG_DWORD, Long for REG_QWORD, String() for REG_MULTI_SZ and Byte() for
                    ' REG_BINARY, so the .NET type picks the tag.
                    Select Case Type.GetTypeCode(sValue.GetType)
                        Case TypeCode.String

                            dr.Value = CType(sValue, String)
                            dr.Type = "REG_SZ"

                        Case TypeCode.Int32

                            ' A DWORD is written as signed decimal text, e.g. 0xFFFFFFFF becomes
                            ' "-1", which CInt in Open turns back into the same bits.
                            dr.Value = CType(sValue, String)
                            dr.Type = "REG_DWORD"

                        Case TypeCode.Int64

                            dr.Value = CType(sValue, String)
                            dr.Type = "REG_QWORD"

                        Case Else

                            Dim sb As New StringBuilder

                            ' A multi-string's strings are joined with line feeds, which Open
                            ' splits on. Other array elements are joined as decimal text with
                            ' commas, e.g. bytes {1, 255, 0} give "1,255,0".
                            If TypeOf sValue Is String() Then

                                dr.Type = "REG_MULTI_SZ"
                                dr.Value = Join(CType(sValue, String()), vbLf)
                            ElseIf sValue.GetType.BaseType.ToString = "System.Array" Then

                                dr.Type = "REG_BINARY"
                                Dim value As Array = sValue
                                Dim top As Integer = value.GetUpperBound(0)
                                For i As Integer = 0 To top
                                    sb.Append(value(i))
                                    If i < top Then sb.Append(",")
                                Next
                                dr.Value = sb.ToString()
                            End If
                    End Select

                    ds.tblRegEntries.Rows.Add(dr)

                End If
            Next
        Next
        For Each key As RegistryKey In al
            key.Close()
        Next

        ' The toolbar row uses a key outside the registry and the BINARY_FILE tag, which Open
        ' recognises; a missing or empty file adds no row.
        Dim sTBSettings As String = GetMacFileString()
        If sTBSettings <> "" Then
            dr = ds.tblRegEntries.NewtblRegEntriesRow()
            dr.Key = "CustomToolbarSettings"
            dr.ValueName = "MacFile"
            dr.Value = sTBSettings
            dr.Type = "BINARY_FILE"
            ds.tblRegEntries.Rows.Add(dr)
        End If


        ds.WriteXml(Filename, XmlWriteMode.WriteSchema)
        ds.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the name unchanged; Save, Open, IsInSettingsTree and CanWriteKeys pass their
    ''' registry paths through it, while Reset uses literal paths.
    ''' </summary>
    Friend Shared Function FixKey(ByVal KeyName As String) As String
        Return KeyName
    End Function

    Private Shared Function FormatHex(ByVal Value As String, ByVal Places As Integer) As String
        Dim sb As New StringBuilder
        Dim lNumZeros As Integer = (Places - Len(Value))

        For i As Integer = 1 To lNumZeros
            sb.Append("0")
        Next
        sb.Append(LCase(Value))
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Reads all of Prog\esprit.MAC under EspritInfo.CurrentPath and returns its bytes as
    ''' comma-separated decimal text, e.g. bytes 0 and 200 give "0,200"; a missing or zero-length
    ''' file yields "".
    ''' </summary>
    Private Shared Function GetMacFileString() As String
        Dim fi As New FileInfo(EspritInfo.CurrentPath & "\Prog\esprit.MAC")
        If Not fi.Exists Then Return ""
        Dim fs As New FileStream(fi.FullName, FileMode.Open)
        Dim r As New BinaryReader(fs)
        Dim sb As New StringBuilder
        Dim Returnbytes(CInt(fi.Length) - 1) As Byte

        r.Read(Returnbytes, 0, fi.Length)
        r.Close()
        fs.Close()

        Dim Counter As Integer = 1
        For Each b As Byte In Returnbytes
            If Counter <> 1 Then sb.Append(",")
            sb.Append(b.ToString)
            Counter += 1
        Next

        Return sb.ToString
    End Function
    ''' <summary>
    ''' Reverses GetMacFileString: an empty string leaves any existing file untouched; otherwise the
    ''' file is deleted and recreated with one byte per comma-separated item. An item that cannot
    ''' convert to a Byte, e.g. "300" or "x", throws, and Open does not catch it.
    ''' </summary>
    Private Shared Sub WriteMacFile(ByVal sTBSettings As String)
        If sTBSettings = "" Then Exit Sub

        Dim fi As New FileInfo(EspritInfo.CurrentPath & "\Prog\esprit.MAC")
        If fi.Exists Then fi.Delete()
        Dim fs As New FileStream(fi.FullName, FileMode.CreateNew)
        Dim w As New BinaryWriter(fs)

        Dim i As Integer
        Dim s() As String = Split(sTBSettings, ",")
        Dim vals(s.GetUpperBound(0)) As Byte
        i = 0

        For Each temp As String In s
            vals(i) = temp
            w.Write(vals(i))
            i += 1
        Next
        w.Close()
        fs.Close()
    End Sub


    ''' <summary>
    ''' Replaces the settings under Software\CallaNia\Esprit with the contents of a file written
    ''' by Save.
    ''' </summary>
    Public Shared Sub Open(ByVal Filename As String)

        If Filename = "" Then Exit Sub
        ' CreateSubKey makes sure the Esprit key exists, so the writable OpenSubKey below returns
        ' a key.
        Registry.CurrentUser.CreateSubKey(FixKey("Software\CallaNia\Esprit"))
        Dim myKey As RegistryKey = Registry.CurrentUser.OpenSubKey(FixKey("Software\CallaNia\Esprit"), True)

        Dim ds As New dsRegEntries
        Dim dr As dsRegEntries.tblRegEntriesRow
        Dim sKey, sName, sValue As String

        Try
            Dim settings As New XmlReaderSettings
            settings.DtdProcessing = DtdProcessing.Prohibit
            settings.XmlResolver = Nothing
            Using reader As XmlReader = XmlReader.Create(Filename, settings)
                ds.ReadXml(reader, XmlReadMode.ReadSchema)
            End Using
        Catch ex As Exception
            MessageBox.Show("Invalid file!", StartUp.Strings("IDS_1"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ds.Dispose()
            Exit Sub
        End Try

        ' Every subkey except "addins" is removed once the file has been read, so an unreadable
        ' file leaves them in place. Values stored directly on the Esprit key stay.
        Dim subKeyNames() As String = myKey.GetSubKeyNames()
        For Each subKeyName As String In subKeyNames
            If LCase(subKeyName) <> "addins" Then
                myKey.DeleteSubKeyTree(subKeyName)
            End If

        Next



        For Each dr In ds.tblRegEntries.Rows
            With dr
                sKey = .Key
                sName = .ValueName
                sValue = .Value
            End With

            ' Rows whose key path contains "addins" or "recent file list" in any case are never
            ' written back, whatever the file holds.
            If InStr(LCase(sKey), "addins") <> 0 Then Continue For
            If InStr(LCase(sKey), "recent file list") <> 0 Then Continue For
            ' Checked before the tree test because the toolbar row's key,
            ' "CustomToolbarSettings", lies outside Software\CallaNia.
            If dr.Type = "BINARY_FILE" Then
                WriteMacFile(sValue)
                Continue For
            End If
            ' Only paths at or below Software\CallaNia are written, whatever the file
            ' contains.
            If Not IsInSettingsTree(sKey) Then Continue For
            Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(sKey)

            Select Case dr.Type

                Case "REG_SZ"

                    key.SetValue(sName, sValue)

                Case "REG_DWORD"

                    ' CInt parses the signed text written by Save; an unparsable or out-of-range
                    ' string throws here, and nothing catches it.
                    key.SetValue(sName, CInt(sValue))

                Case "REG_QWORD"

                    ' The QWord kind is passed explicitly because SetValue given only a Long
                    ' stores it as a string value.
                    key.SetValue(sName, CLng(sValue), RegistryValueKind.QWord)

                Case "REG_MULTI_SZ"

                    key.SetValue(sName, Split(sValue, vbLf))

                Case "REG_BINARY"

                    ' Each item becomes one byte; an item that fails to convert is left as 0
                    ' instead of aborting, e.g. "1,x,3" gives {1, 0, 3}.
                    Dim arrRead As Array = Split(sValue, ",")
                    Dim arr(arrRead.GetUpperBound(0)) As Byte
                    For i As Integer = 0 To arrRead.GetUpperBound(0)
                        Try
                            arr(i) = arrRead(i)
                        Catch ex As Exception
                        End Try
                    Next
                    key.SetValue(sName, arr)

                Case "BINARY_FILE"

                    WriteMacFile(sValue)
            End Select
            key.Close()
        Next

    End Sub
    ''' <summary>
    ''' True for Software\CallaNia itself or any path below it, ignoring case and trailing
    ''' backslashes. "Software\CallaNiaOther" is false because a backslash must follow the root.
    ''' </summary>
    Private Shared Function IsInSettingsTree(ByVal KeyName As String) As Boolean
        If KeyName Is Nothing Then Return False
        Dim root As String = FixKey("Software\CallaNia").TrimEnd("\"c)
        Dim name As String = KeyName.TrimEnd("\"c)
        ' A leading backslash is rejected, so "\Software\CallaNia" is false, while
        ' "software\callania\esprit\" passes once its trailing backslash is trimmed.
        If name.StartsWith("\") Then Return False
        If String.Equals(name, root, StringComparison.OrdinalIgnoreCase) Then Return True
        Return name.StartsWith(root & "\", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Adds descendants depth-first, each parent before its children: if A has children B and D and
    ''' B has child C, the list gains B, C, D. Subkeys stay open for the caller to close.
    ''' </summary>
    Private Shared Sub EnumSubKeyNames(ByVal RootKey As RegistryKey, ByRef SubKeys As ArrayList)

        If SubKeys Is Nothing Then SubKeys = New ArrayList
        Dim sNames() As String = RootKey.GetSubKeyNames

        Dim SubKey As RegistryKey
        For Each sKeyName As String In sNames
            SubKey = RootKey.OpenSubKey(sKeyName)
            SubKeys.Add(SubKey)
            EnumSubKeyNames(SubKey, SubKeys)
        Next
    End Sub

    ''' <summary>
    ''' Deletes each subkey of Software\CallaNia\esprit except addins, then each subkey of
    ''' Software\CallaNia except esprit, keeping values stored directly on both keys. If the esprit
    ''' key cannot be opened, nothing is changed. Afterwards it starts the setup program with
    ''' /resetdefaults when that file exists, without waiting for it.
    ''' </summary>
    Public Shared Sub Reset()

        Dim myKey As RegistryKey = Nothing
        Try
            myKey = Registry.CurrentUser.OpenSubKey("Software\CallaNia\esprit", True)
        Catch ex As Exception
        End Try

        If myKey Is Nothing Then Exit Sub

        Dim sNames() As String = myKey.GetSubKeyNames()
        ' The Try wraps the whole loop, so one failed delete skips the remaining names, shows the
        ' error and moves on to the second phase.
        Try
            For Each sName As String In sNames
                If LCase(sName) <> "addins" Then
                    myKey.DeleteSubKeyTree(sName)
                End If

            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, StartUp.Strings("IDS_1"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        myKey = Registry.CurrentUser.OpenSubKey("Software\CallaNia", True)
        sNames = myKey.GetSubKeyNames

        Try
            For Each sName As String In sNames
                If LCase(sName) <> "esprit" Then
                    myKey.DeleteSubKeyTree(sName)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, StartUp.Strings("IDS_1"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Dim startInfo As ProcessStartInfo
        Dim newProcess As Process

        ' If the setup program is absent, Reset ends after the registry changes with no message.
        Dim sFilename As String = EspritInfo.CurrentPath & "prog\ESPRIT.RunOnceSetup.exe"
        If Not File.Exists(sFilename) Then
            Exit Sub
        End If

        startInfo = New ProcessStartInfo
        With startInfo
            .CreateNoWindow = True
            .WorkingDirectory = Path.GetDirectoryName(sFilename)
            .FileName = sFilename
            .UseShellExecute = False
            .Arguments = "/resetdefaults"
        End With
        newProcess = Nothing

        Try
            newProcess = Process.Start(startInfo)
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.IDS_1, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Creates and then deletes the probe key Software\CallaNia\AdminTest; any exception, such as
    ''' denied access, gives False. If AdminTest already exists with subkeys, DeleteSubKey throws,
    ''' so the result is also False.
    ''' </summary>
    Public Shared Function CanWriteKeys() As Boolean
        Try
            Registry.CurrentUser.CreateSubKey(FixKey("Software\CallaNia\AdminTest"))
            Registry.CurrentUser.DeleteSubKey(FixKey("Software\CallaNia\AdminTest"))
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
