Imports System.IO
Imports System.Text
Imports EspritConstants

''' <summary>
''' Makes the reports of the document from the templates of one template folder (opsummary.htm,
''' opdetailed.htm, toolsummary.htm, tooldetailed.htm; each one that exists) into the distribution
''' folder, the reports folder's subfolder named as the template folder, which is made empty first.
''' A summary template gives one page named as the template, a detailed one a page for each
''' operation (Op-number.htm) or tool (Tool-id.htm). In a template's main body the word
''' PART_SETUP stands for its part set-up section, OPERATION_SECTIONS for the sections of the
''' operations (milling, turning or EDM, by the operation's technology) and TOOL_SECTIONS for the
''' sections of the tools (milling or turning). The pictures the templates ask for are written
''' beside the pages, a PDF of the pages when the settings ask for one, and the result is shown
''' in the viewers the settings name.
''' </summary>
Friend Class Reports
    Implements IDisposable

    Private ReadOnly m_TemplateFolder As String
    Private ReadOnly m_MachiningType As espMachiningType
    Private ReadOnly m_DistributionFolder As String
    Private m_DataSets As ReportDataSets
    Private m_Formatter As ReportFormatter

    ''' <summary>
    ''' Throws when the user's reports folder is not set.
    ''' </summary>
    Friend Sub New(ByVal TemplateFolder As String, ByVal MachiningType As espMachiningType)
        Dim reportsFolder As String = Utilities.GetDefaultReportsPath()
        If String.IsNullOrEmpty(reportsFolder) Then
            Throw New Exception(My.Resources.IDS_5)
        End If
        m_TemplateFolder = TemplateFolder
        m_MachiningType = MachiningType
        m_DistributionFolder = reportsFolder & "\" & Path.GetFileName(TemplateFolder)
    End Sub

    Friend ReadOnly Property DistributionFolder() As String
        Get
            Return m_DistributionFolder
        End Get
    End Property

    ''' <summary>
    ''' The distribution folder made empty and the document's data read into the data sets.
    ''' </summary>
    Private Sub Prepare()
        Utilities.CreateFolder(m_DistributionFolder)
        m_DataSets = New ReportDataSets(m_DistributionFolder)
        m_Formatter = New ReportFormatter(m_DistributionFolder, m_DataSets)
        FrmReportSelector.AddInApp.Settings.SelectedReport = m_TemplateFolder
    End Sub

    ''' <summary>
    ''' Writes the pages of every template of the folder and answers their files, summary first.
    ''' Throws when the folder holds no template.
    ''' </summary>
    Friend Function CreateReports() As List(Of String)
        Dim templates As New ReportTemplates(m_TemplateFolder)
        Dim all As ReportTemplate() = {templates.OpSummaryTemplate, templates.OpDetailTemplate, templates.ToolSummaryTemplate, templates.ToolDetailTemplate}
        If Not all.Any(Function(t) t.Exists) Then
            Throw New Exception(String.Format(My.Resources.IDS_6, m_TemplateFolder))
        End If
        Prepare()

        Dim pages As New List(Of String)
        Dim shown As New List(Of String)
        Dim pictures As New ReportPictures
        For Each template As ReportTemplate In all
            If Not template.Exists Then Continue For
            pictures.CreatePictures(m_DistributionFolder, m_TemplateFolder, m_DataSets.dsTools, template)
            Dim written As List(Of String)
            If template Is templates.OpSummaryTemplate Then
                written = WritePages(template, template.Name, Operations(), True)
            ElseIf template Is templates.OpDetailTemplate Then
                written = New List(Of String)
                For Each op As DataRowView In Operations()
                    written.AddRange(WritePages(template, "Op-" & CStr(op("OP_Number")), {op}, True))
                Next
            ElseIf template Is templates.ToolSummaryTemplate Then
                written = WritePages(template, template.Name, Tools(), False)
            Else
                written = New List(Of String)
                For Each tool As DataRowView In Tools()
                    written.AddRange(WritePages(template, "Tool-" & CStr(tool("Tech_ID")), {tool}, False))
                Next
            End If
            pages.AddRange(written)
            If template.LoadReportInViewer AndAlso written.Count > 0 Then
                shown.Add(written(0))
            End If
        Next

        Dim settings As UserSettings = FrmReportSelector.AddInApp.Settings
        If settings.CreatePDFFiles Then
            Dim pdfName As String = m_DistributionFolder & "\" & Path.GetFileName(m_TemplateFolder) & ".pdf"
            Using pdf As New PDFFile
                pdf.AddFiles(pages)
                pdf.Save(pdfName)
            End Using
            If settings.CreatePDFOnly Then
                For Each page As String In pages
                    File.Delete(page)
                Next
            End If
            If shown.Count > 0 Then
                Show(If(settings.LaunchPDFInBrowser, settings.ReportViewer, settings.AcrobatReader), pdfName)
            End If
        Else
            For Each page As String In shown
                Show(settings.ReportViewer, page)
            Next
        End If
        If settings.OpenDistributionFolder Then
            IxriRia.WinPrograms.Explorer(New DirectoryInfo(m_DistributionFolder))
        End If
        Return pages
    End Function

    ''' <summary>
    ''' Writes the document's data for a user tool: each data set as an XML file with its schema in
    ''' the distribution folder (General.xml, MachineSetup.xml, Operations.xml, Tools.xml).
    ''' </summary>
    Friend Sub CreateUserToolFiles()
        Prepare()
        m_DataSets.DSGeneral.WriteXml(m_DistributionFolder & "\General.xml", XmlWriteMode.WriteSchema)
        MachineSetup().WriteXml(m_DistributionFolder & "\MachineSetup.xml", XmlWriteMode.WriteSchema)
        m_DataSets.dsOperations.WriteXml(m_DistributionFolder & "\Operations.xml", XmlWriteMode.WriteSchema)
        m_DataSets.dsTools.WriteXml(m_DistributionFolder & "\Tools.xml", XmlWriteMode.WriteSchema)
    End Sub

    Private Function MachineSetup() As DataSet
        Select Case m_MachiningType
            Case espMachiningType.espMachiningTypeEDM
                Return m_DataSets.dsEDMMachineSetUp
            Case espMachiningType.espMachiningTypeLathe
                Return m_DataSets.dsLatheMachineSetUp
            Case Else
                Return m_DataSets.dsMillMachineSetUp
        End Select
    End Function

    ''' <summary>
    ''' The rows in a view of their own: the formatter filters the tables' default views.
    ''' </summary>
    Private Function Operations() As DataRowView()
        Return New DataView(m_DataSets.dsOperations.tblOperation).Cast(Of DataRowView)().ToArray()
    End Function

    Private Function Tools() As DataRowView()
        Return New DataView(m_DataSets.dsTools.tblTechnology).Cast(Of DataRowView)().ToArray()
    End Function

    ''' <summary>
    ''' One page: the main body with the general and machine setup fields, its part set-up section
    ''' and the sections of the rows (operations or tools), the CL codes left over marked N/A.
    ''' </summary>
    Private Function WritePages(ByVal template As ReportTemplate, ByVal pageName As String, ByVal rows As IEnumerable(Of DataRowView), ByVal isOperation As Boolean) As List(Of String)
        Dim page As String = m_Formatter.FormatMainBody(template.MainBody, template)
        Dim partSetup As String = String.Empty
        If template.PartSetUpBody <> "" Then
            partSetup = m_Formatter.FormatMainBody(template.PartSetUpBody, template)
        End If
        Dim sections As New StringBuilder
        For Each row As DataRowView In rows
            If isOperation Then
                Dim body As String = OperationBody(template, CInt(row("OP_TechnologyType")))
                If body <> "" Then sections.Append(m_Formatter.FormatOperationSection(page, body, row, template))
            Else
                Dim body As String = ToolBody(template, CInt(row("Tech_TechnologyType")))
                If body <> "" Then sections.Append(m_Formatter.FormatToolSection(page, body, row, template))
            End If
        Next
        page = Insert(page, "PART_SETUP", partSetup)
        page = Insert(page, If(isOperation, "OPERATION_SECTIONS", "TOOL_SECTIONS"), sections.ToString)
        page = m_Formatter.ReplaceNACLCodes(page, template)

        Dim file As String = m_DistributionFolder & "\" & pageName & ".htm"
        Utilities.WriteTextFile(file, page, False)
        Return New List(Of String) From {file}
    End Function

    Private Shared Function Insert(ByVal page As String, ByVal placeholder As String, ByVal text As String) As String
        Return System.Text.RegularExpressions.Regex.Replace(page, "\b" & placeholder & "\b", text.Replace("$", "$$"))
    End Function

    ''' <summary>
    ''' The section of an operation: EDM in an EDM document; turning for the lathe's own
    ''' technologies and milling for the others elsewhere.
    ''' </summary>
    Private Function OperationBody(ByVal template As ReportTemplate, ByVal technologyType As Integer) As String
        If m_MachiningType = espMachiningType.espMachiningTypeEDM Then
            Return template.EDMTechBody
        End If
        Dim name As String = CType(technologyType, espTechnologyType).ToString()
        If name.StartsWith("espTechLatheMill") Then
            Return template.MillTechBody
        End If
        If name.StartsWith("espTechLathe") OrElse name.StartsWith("espTurn") Then
            Return template.TurningTechBody
        End If
        Return template.MillTechBody
    End Function

    Private Shared Function ToolBody(ByVal template As ReportTemplate, ByVal technologyType As Integer) As String
        If CType(technologyType, espTechnologyType).ToString().StartsWith("espToolLathe") Then
            Return template.TurningToolBody
        End If
        Return template.MillToolBody
    End Function

    ''' <summary>
    ''' Opens the file in the viewer when the viewer is there.
    ''' </summary>
    Private Shared Sub Show(ByVal viewer As String, ByVal file As String)
        If String.IsNullOrEmpty(viewer) OrElse Not IO.File.Exists(viewer) Then
            Return
        End If
        Try
            Process.Start(viewer, """" & file & """")
        Catch ex As Exception
            Utilities.ShowError(ex.Message)
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If m_DataSets IsNot Nothing Then
            m_DataSets.Dispose()
            m_DataSets = Nothing
        End If
        m_Formatter = Nothing
    End Sub

End Class
