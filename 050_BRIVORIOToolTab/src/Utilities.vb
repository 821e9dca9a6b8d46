' Shared helpers for a tool-list add-in inside ESPRIT: they turn technology type codes into
' localized names, build case-insensitive unique names, pick .etl tool-list files by dialog or
' drag-and-drop, and show message boxes captioned with the add-in's name. The tool helpers walk
' AddInApp.espApplication.Document.Tools, reading each technology's "498" value for name checks or
' its tool database GUID through TechnologyUtilities.Tooling for matching. GetUniqueName is the
' common core, fed by the two unique-tool-name helpers with the values already in the document.
' The open and save dialogs each keep their last folder in a static local, so that folder lasts
' across calls for the life of the process.
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.ToolTab.Commands
Imports System.IO
Imports Esprit

Public Class Utilities

#Region "Enums"

    ''' <summary>
    ''' Values are Windows language identifiers: mostly neutral-language codes, with the two Chinese
    ''' entries using full locale identifiers so mainland and Taiwan stay distinct.
    ''' </summary>
    Friend Enum CultureLCID
        Czech = 5
        Chinese_PeoplesRepublicofChina = 2052
        Chinese_Taiwan = 1028
        English = 9
        French = 12
        German = 7
        Italian = 16
        Japanese = 17
        Korean = 18
        Polish = 21
        Spanish = 10
        Swedish = 29
        Turkish = 31
    End Enum

#End Region

#Region "Technology"

#Region "Tooling"

    ''' <summary>
    ''' Looks up the localized resource string for a technology type code; any code not listed
    ''' returns an empty string, so callers test for "" rather than handle an error.
    ''' </summary>
    Friend Shared Function NameFromTechType(ByVal TechType As Integer) As String
        Select Case TechType
            Case 264 : Return My.Resources.TechName264
            Case 162 : Return My.Resources.TechName162
            Case 163 : Return My.Resources.TechName163
            Case 159 : Return My.Resources.TechName159
            Case 266 : Return My.Resources.TechName266
            Case 267 : Return My.Resources.TechName267
            Case 101 : Return My.Resources.TechName101
            Case 268 : Return My.Resources.TechName268
            Case 156 : Return My.Resources.TechName156
            Case 155 : Return My.Resources.TechName155
            Case 164 : Return My.Resources.TechName164
            Case 167 : Return My.Resources.TechName167
            Case 157 : Return My.Resources.TechName157
            Case 261 : Return My.Resources.TechName261
            Case 282 : Return My.Resources.TechName282
            Case 281 : Return My.Resources.TechName281
            Case 280 : Return My.Resources.TechName280
            Case 260 : Return My.Resources.TechName260
            Case 137 : Return My.Resources.TechName137
            Case 158 : Return My.Resources.TechName158
            Case 239 : Return My.Resources.TechName239
            Case 166 : Return My.Resources.TechName166
            Case 161 : Return My.Resources.TechName161
            Case 160 : Return My.Resources.TechName160
            Case 265 : Return My.Resources.TechName265
            Case 269 : Return My.Resources.TechName269
            Case 393 : Return My.Resources.TechName393
            Case Else : Return ""
        End Select
    End Function

#End Region

#End Region

    ''' <summary>
    ''' Rescans the whole list after every rename, because a generated candidate such as Name(1) may
    ''' itself already be taken; all comparisons ignore case.
    ''' </summary>
    Friend Shared Function GetUniqueName(ByRef List As List(Of String), ByVal Name As String) As String
        ' With an empty list the name comes back unchanged and nothing is added to the list.
        If List.Count = 0 Then
            Return Name
        End If
        Dim Found As Boolean
        Dim Count As Integer = 1
        Dim BaseName As String = Name
        Do
            Found = False
            For Each ExistingName As String In List
                If String.Compare(ExistingName, Name, True) = 0 Then
                    ' Example: with the list {"Drill", "drill(1)"} and the name "Drill", the first
                    ' pass hits "Drill" and tries "Drill(1)" with Count 2, the second pass hits
                    ' "drill(1)" and tries "Drill(2)" with Count 3, and the third pass finds
                    ' nothing, so "Drill(2)" is added and returned.
                    Name = BaseName & "(" & Count.ToString & ")"
                    Count += 1
                    Found = True
                    Exit For
                End If
            Next
            ' Caps the search: once the candidate Name(2000) is built, Count reaches 2001 and the
            ' plain base name is returned, even though it is known to clash.
            If Count > 2000 Then
                Return BaseName
            End If
            If Not Found Then
                ' Only a generated name is added to the caller's list; a name that was free from
                ' the start is returned without being recorded.
                If String.Compare(Name, BaseName, True) <> 0 Then
                    List.Add(Name)
                End If
                Return Name
            End If
        Loop
    End Function

    ''' <summary>
    ''' Keeps only dropped paths whose extension is ".etl", whatever the case; the order follows the
    ''' dropped file list.
    ''' </summary>
    Public Shared Function GetFilesfromDataObject(ByRef data As IDataObject, ByVal [extension] As String) As Specialized.StringCollection
        Dim dropFiles() As String
        Dim sc As New Specialized.StringCollection
        If data.GetDataPresent("FileDrop") Then
            ' If the drop data is not a string array, or a path makes GetExtension throw, the
            ' exception is swallowed and the collection is returned empty or partly filled.
            Try
                dropFiles = DirectCast(data.GetData("FileDrop"), String())
                For Each FileName As String In dropFiles
                    If LCase(Path.GetExtension(FileName)) = ".etl" Then
                        sc.Add(FileName)
                    End If
                Next
            Catch ex As Exception

            End Try
        Else
            Return sc
        End If
        Return sc
    End Function

    Friend Shared Function GetOpenFileNames(ByVal Owner As System.Windows.Forms.Form) As List(Of String)
        Dim Config As Esprit.Configuration
        Dim FileNames As New List(Of String)
        ' Static, so the folder survives between calls; it starts empty and is seeded from the
        ' ESPRIT configuration on first use.
        Static ToolListDir As String = ""
        Dim fileName As String
        Config = AddInApp.espApplication.Configuration
        If ToolListDir = "" Then
            ToolListDir = Config.GetFileDirectory(CType(7, EspritConstants.espFileType))
        End If
        Config = Nothing
        Dim fd As New Windows.Forms.OpenFileDialog
        With fd
            .InitialDirectory = ToolListDir
            .Filter = My.Resources.ESPRITToolList & " (*.etl)|*.etl"
            .RestoreDirectory = True
            .Title = My.Resources.SelectToolLibraryFile
            .AddExtension = True
            .CheckFileExists = True
            .Multiselect = True
        End With

        If fd.ShowDialog(Owner) = Windows.Forms.DialogResult.OK Then
            ' The remembered folder becomes the folder of the first selected file; on cancel it is
            ' left as it was and an empty list is returned.
            ToolListDir = Path.GetDirectoryName(fd.FileName)

            For Each fileName In fd.FileNames
                FileNames.Add(fileName)
            Next
        End If
        fd.Dispose()
        Return FileNames
    End Function

    Friend Shared Sub ShowError(ByVal Message As String)
        MessageBox.Show(Message, AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Friend Shared Function ShowYesNoQuestion(ByVal Message As String) As DialogResult
        Return MessageBox.Show(Message, AddInApp.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function

    Friend Shared Function ShowYesNoCancelQuestion(ByVal Message As String) As DialogResult
        Return MessageBox.Show(Message, AddInApp.ApplicationName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
    End Function

    Friend Shared Sub ShowInformation(ByVal Message As String)
        MessageBox.Show(Message, AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Friend Shared Sub ShowWarning(ByVal Message As String)
        MessageBox.Show(Message, AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Friend Shared Function GetSaveFilename(ByVal Owner As System.Windows.Forms.Form) As String
        Dim Config As Esprit.Configuration
        Dim FileName As String = ""
        ' Separate from the open dialog's folder, so opening and saving each remember their own
        ' last location.
        Static FileDir As String = ""

        Config = AddInApp.espApplication.Configuration
        If FileDir = "" Then
            FileDir = Config.GetFileDirectory(CType(7, EspritConstants.espFileType))
        End If
        Config = Nothing
        Dim fd As New System.Windows.Forms.SaveFileDialog
        With fd
            .InitialDirectory = FileDir
            .Filter = My.Resources.ESPRITToolList & " (*.etl)|*.etl"
            .RestoreDirectory = True
            .Title = My.Resources.SaveToolList
            .DefaultExt = "etl"
            .AddExtension = True
        End With

        ' On cancel the result stays an empty string, which callers must treat as no file chosen.
        If fd.ShowDialog(Owner) = System.Windows.Forms.DialogResult.OK Then
            FileName = fd.FileName
            FileDir = Path.GetDirectoryName(FileName)
        End If
        fd.Dispose()

        Return FileName
    End Function

    ''' <summary>
    ''' Same lookup as GetUniqueToolName, but it writes the unique value back into the technology's
    ''' "498" entry instead of returning it.
    ''' </summary>
    Friend Shared Sub SetEspritUniqueToolName(ByRef ToolTech As ValvaFen.Technology)
        'see if the ESPRIT Tool name has already been set and it is unique
        'if it in unique, just return it, else we need to make a new, unique name
        'we would rather set the tool name from the current tool name within the library 
        'more so than doing something automatic.
        Dim EspTools As EspritTools.Tools = AddInApp.espApplication.Document.Tools
        Dim ToolNames As New List(Of String)
        Dim Technology As ValvaFen.Technology

        ' Gathers the "498" value of every tool in the current document, so uniqueness is judged
        ' against that document only.
        For Each Technology In EspTools
            ToolNames.Add(CStr(Technology("498").Value))
            Technology = Nothing
        Next
        EspTools = Nothing

        Dim ToolName As String = GetUniqueName(ToolNames, CStr(ToolTech("498").Value))
        ToolTech("498").Value = ToolName
    End Sub

    Friend Shared Sub RemoveToolDBId(ByRef Tech As ValvaFen.Technology)
        TechnologyUtilities.Tooling.RemoveToolDatabaseId(Tech)
    End Sub

    ''' <summary>
    ''' Leaves the technology untouched and only returns the value that would be unique among the
    ''' document's tools.
    ''' </summary>
    Friend Shared Function GetUniqueToolName(ByRef ToolTech As ValvaFen.Technology) As String
        'see if the ESPRIT Tool name has already been set and it is unique
        'if it in unique, just return it, else we need to make a new, unique name
        'we would rather set the tool name from the current tool name within the library 
        'more so than doing something automatic.
        Dim EspTools As EspritTools.Tools = AddInApp.espApplication.Document.Tools
        Dim ToolNames As New List(Of String)
        Dim Technology As ValvaFen.Technology

        For Each Technology In EspTools
            ToolNames.Add(CStr(Technology("498").Value))
            Technology = Nothing
        Next
        EspTools = Nothing

        Return GetUniqueName(ToolNames, CStr(ToolTech("498").Value))
    End Function

    ''' <summary>
    ''' Borrows a name from the system temp folder, then builds a path with the requested extension
    ''' under ESPRIT's temp folder.
    ''' </summary>
    Friend Shared Function GetUniqueFileName(ByVal Extension As String) As String
        Dim strExt As String
        strExt = Path.GetTempFileName
        ' GetTempFileName creates an empty file, so it is removed here and only its generated name
        ' is kept.
        File.Delete(strExt)
        strExt = Path.GetFileName(strExt)
        strExt = Path.ChangeExtension(strExt, Extension)
        ' Plain concatenation, so TempDir must already end with a path separator for the result to
        ' be a valid path.
        strExt = AddInApp.espApplication.TempDir & strExt
        Return strExt
    End Function


    Friend Shared Function FindMatchDBToolInEsprit(ByRef Tech As ValvaFen.Technology) As ValvaFen.Technology
        Dim DBToolId As Guid = TechnologyUtilities.Tooling.GetToolDatabaseId(Tech)
        ' A technology with no database id gives Guid.Empty, which is never searched, so tools
        ' without ids never match one another.
        If DBToolId.Equals(Guid.Empty) Then
            Return Nothing
        Else
            Return FindMatchDBToolInEsprit(DBToolId)
        End If
    End Function

    ''' <summary>
    ''' Returns the first document tool whose database GUID equals the given one, in enumeration
    ''' order, or Nothing when none does.
    ''' </summary>
    Friend Shared Function FindMatchDBToolInEsprit(ByVal DBid As Guid) As ValvaFen.Technology
        Dim EspTools As EspritTools.Tools = AddInApp.espApplication.Document.Tools

        For Each Tech As ValvaFen.Technology In EspTools
            Dim TechDBId As Guid = TechnologyUtilities.Tooling.GetToolDatabaseId(Tech)
            If TechDBId.Equals(DBid) Then
                Return Tech
            End If
        Next
        EspTools = Nothing
        Return Nothing
    End Function

    Friend Shared Function ToolExistsInESPRIT(ByVal ToolId As String) As Boolean
        Dim blnValue As Boolean = False
        Dim EspTools As EspritTools.Tools = AddInApp.espApplication.Document.Tools

        For Each Tech As ValvaFen.Technology In EspTools
            ' LCase on both sides makes the check case-insensitive; the loop stops at the first
            ' match.
            If LCase(CStr(Tech("498").Value)).Equals(LCase(ToolId)) Then
                Tech = Nothing
                blnValue = True
                Exit For
            End If
            Tech = Nothing
        Next
        EspTools = Nothing
        Return blnValue
    End Function

End Class

''' <summary>
''' Contract for command windows: Show receives the host application as a plain Object, and Refresh
''' and Dispose let the owner update or release the window.
''' </summary>
Public Interface iCommands

    Sub Dispose()

    Sub Show(ByVal App As Object)

    Sub Refresh()

End Interface

<Flags()> Public Enum DropLinePosition
    None = 0
    OnRow = 1
    AboveRow = 2
    BelowRow = 4
    ''' <summary>
    ''' All is 7, the bitwise OR of OnRow (1), AboveRow (2) and BelowRow (4).
    ''' </summary>
    All = 7
End Enum

''' <summary>
''' Chooses whether a drop lands between rows or onto a row.
''' </summary>
Public Enum DropStyle
    BeforeAfterRow = 0
    OnRow = 1
End Enum
