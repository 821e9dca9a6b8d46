' Loads HTML report templates from a folder and splits each into a main body, named section bodies
' and a block of settings. ReportTemplates builds four ReportTemplate objects from fixed file
' names. Each ReportTemplate reads its file once, in its constructor, and only when the file
' exists. SetSections then cuts the settings and six section blocks out of one shared list of
' lines. Each cut shrinks that list, and the lines left over become MainBody. The settings are
' parsed into typed values, and any value that is missing or unreadable keeps its default.
Imports System.IO
Imports System.Text

''' <summary>
''' Groups the four templates that share one folder and gives read-only access to them.
''' </summary>
Friend Class ReportTemplates
    Private mvarTemplateFolder As String
    Private mvarToolSummaryTemplate As ReportTemplate
    Private mvarToolDetailTemplate As ReportTemplate
    Private mvarOpSummaryTemplate As ReportTemplate
    Private mvarOpDetailTemplate As ReportTemplate


    ''' <summary>
    ''' Each path is the folder name plus a backslash and a fixed file name, so Folder should not
    ''' end in a separator. A missing file still gives a ReportTemplate, with Exists False and every
    ''' body empty.
    ''' </summary>
    Friend Sub New(ByVal Folder As String)
        mvarTemplateFolder = Folder
        mvarToolSummaryTemplate = New ReportTemplate(TemplateFolder & "\toolsummary.htm")
        mvarToolDetailTemplate = New ReportTemplate(TemplateFolder & "\tooldetailed.htm")
        mvarOpSummaryTemplate = New ReportTemplate(TemplateFolder & "\opsummary.htm")
        mvarOpDetailTemplate = New ReportTemplate(TemplateFolder & "\opdetailed.htm")
    End Sub

    Friend ReadOnly Property TemplateFolder() As String
        Get
            TemplateFolder = mvarTemplateFolder
        End Get
    End Property

    Friend ReadOnly Property ToolSummaryTemplate() As ReportTemplate
        Get
            ToolSummaryTemplate = mvarToolSummaryTemplate
        End Get
    End Property

    Friend ReadOnly Property ToolDetailTemplate() As ReportTemplate
        Get
            ToolDetailTemplate = mvarToolDetailTemplate
        End Get
    End Property

    Friend ReadOnly Property OpSummaryTemplate() As ReportTemplate
        Get
            OpSummaryTemplate = mvarOpSummaryTemplate
        End Get
    End Property

    Friend ReadOnly Property OpDetailTemplate() As ReportTemplate
        Get
            OpDetailTemplate = mvarOpDetailTemplate
        End Get
    End Property

End Class

Friend Class ReportTemplate
    Private mvarExists As Boolean
    ''' <summary>
    ''' The body fields stay empty when the file is missing or when the template has no such
    ''' section.
    ''' </summary>
    Private mvarTemplateFile As String = ""
    Private mvarMainBody As String = ""
    Private mvarTurningTechBody As String = ""
    Private mvarEDMTechBody As String = ""
    Private mvarMillTechBody As String = ""
    Private mvarMillToolBody As String = ""
    Private mvarTurningToolBody As String = ""
    Private mvarPartSetUpBody As String = ""

    ''' <summary>
    ''' These initial values are the defaults that InitSettings keeps when a key is absent or its
    ''' value will not convert.
    ''' </summary>
    Private mvarCreateSimulationPictures As Boolean = False
    Private mvarSimulationPictureWidth As Integer = 200
    Private mvarSimulationPictureHeight As Integer = 200
    Private mvarCreatePartPicture As Boolean = True
    Private mvarPartPictureWidth As Integer = 400
    Private mvarPartPictureHeight As Integer = 400
    Private mvarCreateToolingPictures As Boolean = True
    Private mvarSimulationTolerance As Double = 0.05
    Private mvarCreateToolingHolderPictures As Boolean = False
    Private mvarLoadReportInViewer As Boolean
    Private mvarNAReplacementString As String = "N\A"

    ''' <summary>
    ''' Parsing happens only here, so a file created after construction is never read.
    ''' </summary>
    Friend Sub New(ByVal TemplateFile As String)
        mvarTemplateFile = TemplateFile
        mvarExists = File.Exists(mvarTemplateFile)
        If Exists Then
            SetSections()
        End If
    End Sub

    ''' <summary>
    ''' The order matters because each GetSection call removes its block from aReportLines. Settings
    ''' and sections come out first, and MainBody is built last from whatever lines are left.
    ''' </summary>
    Friend Sub SetSections()
        Dim aReportLines As New ArrayList
        aReportLines = Utilities.GetTextFileArray(TemplateFile)
        InitSettings(GetSection(aReportLines, "BEGIN_SETTINGS", "END_SETTINGS", ""))
        mvarPartSetUpBody = GetSection(aReportLines, "BEGIN_PARTSETUP", "END_PARTSETUP", "")
        mvarMillTechBody = GetSection(aReportLines, "BEGIN_MILLINGOP", "END_MILLINGOP", "")
        mvarTurningTechBody = GetSection(aReportLines, "BEGIN_TURNINGOP", "END_TURNINGOP", "")
        mvarEDMTechBody = GetSection(aReportLines, "BEGIN_EDMOP", "END_EDMOP", "")
        mvarMillToolBody = GetSection(aReportLines, "BEGIN_MILLTOOL", "END_MILLTOOL", "")
        mvarTurningToolBody = GetSection(aReportLines, "BEGIN_TURNINGTOOL", "END_TURNINGTOOL", "")
        mvarMainBody = ArrayListToString(aReportLines)
    End Sub

    ''' <summary>
    ''' Each key is looked up in the lowercased settings text and converted with CDbl, CBool or
    ''' CInt. A failed conversion is caught, so one bad entry never stops the others from loading.
    ''' </summary>
    Private Sub InitSettings(ByVal Settings As String)
        Dim s As String

        ' Lowercasing here, together with GetSettingsValue lowercasing the key, makes lookups
        ' case-insensitive. It also means string values such as NAReplacementString come back in
        ' lowercase.
        Settings = Settings.ToLower

        s = GetSettingsValue(Settings, "simulationtolerance")
        If s <> "" Then
            Try
                mvarSimulationTolerance = CDbl(s)
            Catch ex As Exception
                'Invalid setting - use default.
                mvarSimulationTolerance = 0.05
            End Try
        End If


        s = GetSettingsValue(Settings, "createsimulationpictures")
        If s <> "" Then
            Try
                mvarCreateSimulationPictures = CBool(s)
            Catch ex As Exception
                'Invalid setting - use default.
                mvarCreateSimulationPictures = False
            End Try
        End If

        s = GetSettingsValue(Settings, "simulationpicturewidth")
        If s <> "" Then
            Try
                mvarSimulationPictureWidth = CInt(s)
            Catch ex As Exception
                'Invalid setting - use default.
            End Try
        End If
        s = GetSettingsValue(Settings, "simulationpictureheight")
        If s <> "" Then
            Try
                mvarSimulationPictureHeight = CInt(s)
            Catch ex As Exception
                'Invalid setting - use default.
            End Try
        End If

        ' Mixed-case key names work because GetSettingsValue lowercases Prop before searching.
        s = GetSettingsValue(Settings, "CreatePartPicture")
        If s <> "" Then
            Try
                mvarCreatePartPicture = CBool(s)
            Catch ex As Exception
                'Invalid setting - use default.
            End Try
        End If

        s = GetSettingsValue(Settings, "Partpicturewidth")
        If s <> "" Then
            Try
                mvarPartPictureWidth = CInt(s)
            Catch ex As Exception
                'Invalid setting - use default.
            End Try
        End If

        s = GetSettingsValue(Settings, "Partpictureheight")
        If s <> "" Then
            Try
                mvarPartPictureHeight = CInt(s)
            Catch ex As Exception
                'Invalid setting - use default.
            End Try
        End If

        s = GetSettingsValue(Settings, "CreateToolingPictures")
        If s <> "" Then
            Try
                mvarCreateToolingPictures = CBool(s)
            Catch ex As Exception
                'Invalid setting - use default.
            End Try
        End If

        s = GetSettingsValue(Settings, "CreateToolingHolderPictures")
        If s <> "" Then
            Try
                mvarCreateToolingHolderPictures = CBool(s)
            Catch ex As Exception
                'Invalid setting - use default.
            End Try
        End If

        s = GetSettingsValue(Settings, "LoadReportInViewer")
        If s <> "" Then
            Try
                mvarLoadReportInViewer = CBool(s)
            Catch ex As Exception
                'Invalid setting - use default.
            End Try
        End If

        ' This value is assigned even when it is empty, so a template whose settings lack this key
        ' ends up with an empty string instead of "N\A".
        s = GetSettingsValue(Settings, "NAReplacementString")
        Try
            mvarNAReplacementString = s
        Catch ex As Exception
            'Invalid setting - use default.
        End Try
    End Sub

    ''' <summary>
    ''' Finds the first occurrence of Prop and skips the key plus one separator character. It takes
    ''' the next five characters and cuts them at the first "&lt;". For example, in
    ''' "&lt;simulationtolerance&gt;0.1&lt;/simulationtolerance&gt;" the key is at 2 and n is 20, so
    ''' reading starts at 22 and "0.1&lt;/" becomes "0.1". A value can therefore be at most four
    ''' characters long.
    ''' </summary>
    Private Function GetSettingsValue(ByVal Settings As String, ByVal Prop As String) As String
        Dim i As Integer, n As Integer
        Dim s As String
        Prop = Prop.ToLower()
        n = Prop.Length + 1
        ' InStr finds the key anywhere in the text, so an earlier string that contains the key
        ' also matches.
        i = InStr(Settings, Prop)
        If i > 0 Then
            i = i + n
            s = Mid(Settings, i, 5)
            s = Mid(s, 1, InStr(s, "<") - 1)
            GetSettingsValue = s
        Else
            GetSettingsValue = ""
        End If

    End Function

    ''' <summary>
    ''' Returns the lines strictly between the begin and end markers, joined with CRLF. It also
    ''' edits ReportLines in place: the body lines and the end-marker line are removed, and the
    ''' begin line is replaced with SectionInsertTag. When the markers are not found, iStart and
    ''' iEnd stay 0, RemoveRange(1, 0) removes nothing, and the result is "".
    ''' </summary>
    Private Function GetSection(ByRef ReportLines As ArrayList, ByVal SectionBegin As String, ByVal SectionEnd As String, ByVal SectionInsertTag As String) As String
        Dim iStart As Integer
        Dim iEnd As Integer
        Dim iEndLine As Integer
        Dim bInSection As Boolean
        Dim sLine As String
        Dim sb As New StringBuilder

        For Each sLine In ReportLines
            If InStr(sLine.ToString, SectionBegin) > 0 Then
                'Beginning of this section.
                bInSection = True
                ' iStart and iEnd are 0-based list indexes. If a marker appears more than once,
                ' the last occurrence wins.
                iStart = iEndLine
            End If
            If InStr(sLine.ToString, SectionEnd) > 0 Then
                'End of the section
                bInSection = False
                iEnd = iEndLine
            End If

            If bInSection Then
                'Need to check for oneliner.. Do not include begin and end tags if in same line.
                If InStr(sLine.ToString, SectionBegin) < 1 And InStr(sLine.ToString, SectionEnd) < 1 Then
                    sb.Append(sLine.ToString)
                    sb.Append(vbCrLf)
                End If
            End If

            iEndLine += 1
        Next

        ' For example, begin at index 3 and end at 6 removes 3 items, indexes 4 to 6, which are
        ' the two body lines and the end line. The begin line at 3 stays behind.
        ReportLines.RemoveRange(iStart + 1, iEnd - iStart)
        ' When the body is empty, the begin line keeps its original text, marker included, and
        ' that text goes into MainBody.
        If sb.ToString <> "" Then
            ReportLines.Item(iStart) = SectionInsertTag
        End If
        GetSection = sb.ToString
    End Function

    ''' <summary>
    ''' Every line, including the last one, is followed by CRLF.
    ''' </summary>
    Private Function ArrayListToString(ByVal aList As ArrayList) As String
        Dim sb As New StringBuilder
        Dim LineItem As String

        For Each LineItem In aList
            sb.Append(LineItem).Append(vbCrLf)
        Next

        Return sb.ToString
    End Function

    Friend ReadOnly Property Exists() As Boolean
        Get
            Return mvarExists
        End Get
    End Property

    ''' <summary>
    ''' For example, "...\toolsummary.htm" gives "toolsummary".
    ''' </summary>
    Friend ReadOnly Property Name() As String
        Get
            Name = Path.GetFileNameWithoutExtension(TemplateFile)
        End Get
    End Property

    Friend ReadOnly Property TemplateFile() As String
        Get
            TemplateFile = mvarTemplateFile
        End Get
    End Property

    Friend ReadOnly Property MainBody() As String
        Get
            MainBody = mvarMainBody
        End Get
    End Property

    Friend ReadOnly Property TurningTechBody() As String
        Get
            TurningTechBody = mvarTurningTechBody
        End Get
    End Property

    Friend ReadOnly Property EDMTechBody() As String
        Get
            EDMTechBody = mvarEDMTechBody
        End Get
    End Property

    Friend ReadOnly Property MillTechBody() As String
        Get
            MillTechBody = mvarMillTechBody
        End Get
    End Property

    Friend ReadOnly Property MillToolBody() As String
        Get
            MillToolBody = mvarMillToolBody
        End Get
    End Property

    Friend ReadOnly Property TurningToolBody() As String
        Get
            TurningToolBody = mvarTurningToolBody
        End Get
    End Property

    Friend ReadOnly Property PartSetUpBody() As String
        Get
            PartSetUpBody = mvarPartSetUpBody
        End Get
    End Property

    Friend ReadOnly Property CreateSimulationPictures() As Boolean
        Get
            CreateSimulationPictures = mvarCreateSimulationPictures
        End Get
    End Property

    Friend ReadOnly Property SimulationPictureWidth() As Integer
        Get
            SimulationPictureWidth = mvarSimulationPictureWidth
        End Get
    End Property

    Friend ReadOnly Property SimulationPictureHeight() As Integer
        Get
            SimulationPictureHeight = mvarSimulationPictureHeight
        End Get
    End Property

    Friend ReadOnly Property CreatePartPicture() As Boolean
        Get
            CreatePartPicture = mvarCreatePartPicture
        End Get
    End Property

    Friend ReadOnly Property PartPictureWidth() As Integer
        Get
            PartPictureWidth = mvarPartPictureWidth
        End Get
    End Property

    Friend ReadOnly Property PartPictureHeight() As Integer
        Get
            PartPictureHeight = mvarPartPictureHeight
        End Get
    End Property

    Friend ReadOnly Property CreateToolingPictures() As Boolean
        Get
            CreateToolingPictures = mvarCreateToolingPictures
        End Get
    End Property

    Friend ReadOnly Property SimulationTolerance() As Double
        Get
            SimulationTolerance = mvarSimulationTolerance
        End Get
    End Property

    Friend ReadOnly Property CreateToolingHolderPictures() As Boolean
        Get
            CreateToolingHolderPictures = mvarCreateToolingHolderPictures
        End Get
    End Property

    Friend ReadOnly Property LoadReportInViewer() As Boolean
        Get
            LoadReportInViewer = mvarLoadReportInViewer
        End Get
    End Property

    Friend ReadOnly Property NAReplacementString() As String
        Get
            NAReplacementString = mvarNAReplacementString
        End Get
    End Property
End Class
