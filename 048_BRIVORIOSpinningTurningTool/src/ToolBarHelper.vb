''' <summary>
''' Adds buttons and separators to an Esprit toolbar, giving each button small and large bitmaps
''' copied out of this assembly's embedded resources into a temp folder for the add-in. TempDir
''' builds that folder path once from the application's temp directory plus the assembly name,
''' creates the folder and caches the path in m_tempdir. The shorter AddToolbarButton overloads fill
''' in Position -1 and reuse Name as help string and screen tip, then pass everything to the full
''' overload. That overload adds the control, extracts both bitmaps and points the button at the
''' written files.
''' </summary>
Friend Class ToolBarHelper
    Private m_tempdir As String = String.Empty
    Friend ReadOnly Property TempDir() As String
        Get
            ' An empty cache means the path has not been built yet, so later calls skip the lookup
            ' and the directory check.
            If m_tempdir.Equals(String.Empty) Then
                ' The trailing backslash lets callers append a bare file name directly, as
                ' AddToolbarButton does when it builds the bitmap paths.
                m_tempdir = DirectCast(Connect.AddInApp.espApplication, Esprit.IDualApplication).TempDir & GetNamespace() & "\"
                If Not System.IO.Directory.Exists(m_tempdir) Then
                    Try
                        System.IO.Directory.CreateDirectory(m_tempdir)
                    Catch ex As Exception
                        ' The thrown message names the directory that could not be created, in
                        ' place of the underlying exception.
                        Throw New Exception("Cannot create directory" & vbNewLine & vbNewLine & m_tempdir)
                    End Try
                End If
            End If
            Return m_tempdir
        End Get
    End Property
    Friend Sub AddToolbarButton(ByRef TB As Esprit.ToolBar, ByVal Name As String, ByVal Cmd As Integer, ByVal SmallBitmapResource As String, ByVal LargeBitmapResource As String)
        AddToolbarButton(TB, Name, Cmd, SmallBitmapResource, LargeBitmapResource, -1, Name, Name)
    End Sub
    Friend Sub AddToolbarButton(ByRef TB As Esprit.ToolBar, ByVal Name As String, ByVal Cmd As Integer, ByVal SmallBitmapResource As String, ByVal LargeBitmapResource As String, ByVal Position As Integer)
        AddToolbarButton(TB, Name, Cmd, SmallBitmapResource, LargeBitmapResource, Position, Name, Name)
    End Sub
    Friend Sub AddToolbarButton(ByRef TB As Esprit.ToolBar, ByVal Name As String, ByVal Cmd As Integer, ByVal SmallBitmapResource As String, ByVal LargeBitmapResource As String, ByVal HelpString As String, ByVal ScreenTip As String)
        AddToolbarButton(TB, Name, Cmd, SmallBitmapResource, LargeBitmapResource, -1, HelpString, ScreenTip)
    End Sub
    Friend Sub AddToolbarButton(ByRef TB As Esprit.ToolBar, ByVal Name As String, ByVal Cmd As Integer, ByVal SmallBitmapResource As String, ByVal LargeBitmapResource As String, ByVal Position As Integer, ByVal HelpString As String, ByVal ScreenTip As String)
        Dim ib As Esprit.ToolBarControl
        ' Any negative Position appends the button with the three-argument Add; zero or more
        ' inserts it at that position.
        If Position > -1 Then
            ib = TB.Add(EspritConstants.espToolBarControl.espButtonControl, Name, Cmd, Position)
        Else
            ib = TB.Add(EspritConstants.espToolBarControl.espButtonControl, Name, Cmd)
        End If
        ib.HelpString = HelpString
        ib.ScreenTip = ScreenTip
        Dim TempBitmapPathSmall, TempBitmapPathLarge As String
        TempBitmapPathSmall = TempDir & SmallBitmapResource
        TempBitmapPathLarge = TempDir & LargeBitmapResource
        ' Both bitmaps must be written before SetBitmap reads them. Each call rewrites the files,
        ' so a button added again gets fresh copies.
        ExtractEmbeddedFile(SmallBitmapResource, TempDir)
        ExtractEmbeddedFile(LargeBitmapResource, TempDir)
        ib.SetBitmap(TempBitmapPathSmall, TempBitmapPathLarge)
        ib = Nothing
    End Sub

    Friend Sub AddToolbarSeperator(ByRef TB As Esprit.ToolBar)
        TB.Add(EspritConstants.espToolBarControl.espSeperatorControl, "Seperator", -1)
    End Sub

    Friend Sub AddToolbarSeperator(ByRef TB As Esprit.ToolBar, ByVal Position As Integer)
        ' Negative positions are passed as -1, the same value the one-argument overload uses.
        If Position > -1 Then
            TB.Add(EspritConstants.espToolBarControl.espSeperatorControl, "Seperator", Position)
        Else
            TB.Add(EspritConstants.espToolBarControl.espSeperatorControl, "Seperator", -1)
        End If
    End Sub

    Private Function GetNamespace() As String
        ' The assembly's simple name serves both as the temp subfolder name and as the prefix of
        ' embedded resource names.
        Return System.Reflection.Assembly.GetExecutingAssembly().GetName().Name.ToString()
    End Function

    Private Sub ExtractEmbeddedFile(ByVal EmbbeddedFileName As String, ByVal OutputFolder As String)
        ' The DirectoryInfo Object allows us to check the directory exists.
        Dim FPath As New System.IO.DirectoryInfo(OutputFolder)
        ' The folder is checked before any resource is opened, so a missing folder fails without
        ' reading anything.
        If Not FPath.Exists Then
            Throw New System.IO.DirectoryNotFoundException("Directory Not Found" & vbNewLine & vbNewLine & OutputFolder)
        End If

        ' Where we get the data

        Dim DLLLen As Long
        Dim FStrm As System.IO.FileStream = Nothing
        Dim DLLStream As System.IO.Stream
        Try
            ' Resources are looked up as "AssemblyName.FileName". An unknown name returns Nothing,
            ' and reading Length then throws, which is rethrown here.
            DLLStream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(GetNamespace() & "." & EmbbeddedFileName)
            DLLLen = DLLStream.Length
        Catch ByE As Exception
            'Error getting a stream for the embedded resource (ie GetManifestResourceStream Probably failed)
            Throw ByE
        End Try

        ' A try catch block to read the stream of data into the byte array
        Dim DLLBytes() As [Byte]
        Try
            ' The buffer is sized from the stream length, so a zero-length resource gives an empty
            ' array and an empty output file.
            ReDim DLLBytes(DLLStream.Length - 1)
            DLLStream.Read(DLLBytes, 0, DLLLen)
            DLLStream.Close()
        Catch ByE As Exception
            DLLStream.Close()
            'Error - Reading stream has failed.
            Throw ByE
        End Try

        ' Try To write the data to a file
        Try
            ' FileMode.Create overwrites an existing file of the same name.
            FStrm = New System.IO.FileStream(OutputFolder & "\" & EmbbeddedFileName, System.IO.FileMode.Create)
            FStrm.Write(DLLBytes, 0, DLLBytes.Length)
            FStrm.Close()
        Catch ByE As Exception
            'Error - Writing file has failed.
            If FStrm IsNot Nothing Then FStrm.Close()
            Throw ByE
        End Try
    End Sub
End Class
