' Builds the image files for a report in the distribution folder, each step gated by a flag on the
' report template. CreatePictures runs the steps in a fixed order: the part window picture, the
' simulation images, the tool and holder pictures from the open ESPRIT document, then a copy of
' the template folder's images. The BMP to JPG conversion runs last so that it reaches every
' bitmap produced or copied before it. COM objects taken from ESPRIT are released as soon as they
' are no longer needed.
Imports Esprit
Imports System.IO

Friend Class ReportPictures
    Friend Sub CreatePictures(ByVal DistributionFolder As String, ByVal Templatefolder As String, ByVal ToolDataSet As dsTools, ByVal Template As ReportTemplate)
        CreateMainWindowPicture(DistributionFolder, Template)
        CreateSimulationPictures(DistributionFolder, Template)
        CreateToolPictures(DistributionFolder, ToolDataSet, Template)
        CopyAllTemplatePictures(DistributionFolder, Templatefolder)

        'perform BMP to JPG conversion here
        Utilities.ConvertFolderBMPToJPG(DistributionFolder, True, 100)
    End Sub

    ''' <summary>
    ''' Each tool row is matched to an ESPRIT tool by its Tech_Name, and its images are written
    ''' using its Tech_ID. For example, template "Std" with ID 12 gives "Std_Tool-12.bmp" and
    ''' "Std_Holder-12.bmp".
    ''' </summary>
    Private Sub CreateToolPictures(ByVal DistributionFolder As String, ByVal ToolDataSet As dsTools, ByVal Template As ReportTemplate)
        ' Returns before any COM object is fetched when neither picture type is wanted.
        If (Not Template.CreateToolingPictures) AndAlso (Not Template.CreateToolingHolderPictures) Then Exit Sub

        Dim ToolIndex As Integer
        Dim ReportFolder As DirectoryInfo

        Dim Picture As stdole.IPictureDisp
        Dim TechnologyID As Integer
        Dim TechnologyName As String
        Dim TechnologyIDColumn As Integer
        Dim TechnologyNameColumn As Integer

        Dim CurrentToolRow As DataRowView
        Dim ToolDataSetView As DataView

        'get the tools view in the dataset
        ToolDataSetView = ToolDataSet.tblTechnology.DefaultView
        ToolIndex = ToolDataSetView.Count - 1

        Dim Technology As ValvaFen.Technology = Nothing
        Dim EspToolCollection As EspritTools.Tools = FrmReportSelector.AddInApp.espApplication.Document.Tools

        'get the needed column positions
        TechnologyIDColumn = ToolDataSet.tblTechnology.Columns.IndexOf("Tech_ID")
        TechnologyNameColumn = ToolDataSet.tblTechnology.Columns.IndexOf("Tech_Name")

        'iterate through each tool
        For Each CurrentToolRow In ToolDataSetView
            'get the current tools id and name
            TechnologyID = CInt(CurrentToolRow(TechnologyIDColumn))
            TechnologyName = CStr(CurrentToolRow(TechnologyNameColumn))

            ' Releases the previous row's tool before the next lookup replaces the reference, so
            ' only one tool object is held at a time.
            If Technology IsNot Nothing Then Utilities.KillComObject(Technology)
            Technology = EspToolCollection.Item(TechnologyName)
            'get the tools picture from ESPRIT
            If Template.CreateToolingPictures Then
                Try
                    ' Clearing first means a failed GetPicture leaves no picture from an earlier
                    ' tool to be written under this tool's ID.
                    Picture = Nothing
                    Picture = Technology.GetPicture(EspritConstants.espTechnologyPictureType.espTechnologyToolPicture)
                    ' Any failure, such as a missing tool or picture, is swallowed so that one
                    ' tool does not stop the others.
                    IxriRia.Imaging.IpicToBMPFile(Picture, DistributionFolder & "\" & Template.Name & "_Tool-" & TechnologyID.ToString & ".bmp")
                    Picture = Nothing
                Catch ex As Exception
                End Try

                'get the drill/mill tool picture if applicable
                If CInt(Technology.TechnologyType) = 167 Or CInt(Technology.TechnologyType) = 101 Then
                    Try
                        Picture = Nothing
                        Picture = Technology.GetPicture(EspritConstants.espTechnologyPictureType.espTechnologyDrillPicture)
                        IxriRia.Imaging.IpicToBMPFile(Picture, DistributionFolder & "\" & Template.Name & "_Tool-" & TechnologyID.ToString & ".bmp")
                    Catch ex As Exception
                    End Try
                End If
            End If
            'get the tools holder picture
            If Template.CreateToolingHolderPictures Then
                Try
                    Picture = Technology.GetPicture(EspritConstants.espTechnologyPictureType.espTechnologyHolderPicture)
                    IxriRia.Imaging.IpicToBMPFile(Picture, DistributionFolder & "\" & Template.Name & "_Holder-" & TechnologyID.ToString & ".bmp")
                Catch ex As Exception
                End Try
            End If
        Next
        ReportFolder = New DirectoryInfo(DistributionFolder)
        Try
            Utilities.KillComObject(EspToolCollection)
            EspToolCollection = Nothing
        Catch ex As Exception
        End Try
        ' Releases the tool from the last row, which the loop leaves held.
        Try
            Utilities.KillComObject(Technology)
            Technology = Nothing
        Catch ex As Exception

        End Try
    End Sub


    Private Sub CreateMainWindowPicture(ByVal DistributionFolder As String, ByVal Template As ReportTemplate)
        If Template.CreatePartPicture = False Then Exit Sub

        ' The configured bitmap height and width are set from the template before the document
        ' copy is saved to a .bmp path.
        With FrmReportSelector.AddInApp.espApplication.Configuration.BmpFile
            .Height = Template.PartPictureHeight
            .Width = Template.PartPictureWidth
        End With
        FrmReportSelector.AddInApp.espApplication.Document.SaveCopyAs(DistributionFolder & "\" & Template.Name & "_PartPic.bmp")
    End Sub

    Private Sub CreateSimulationPictures(ByVal DistributionFolder As String, ByVal Template As ReportTemplate)
        Dim EspSimulation As Simulation = FrmReportSelector.AddInApp.espApplication.Document.Simulation

        If Template.CreateSimulationPictures = False Then Exit Sub

        Dim SimImageWidth As Integer = Template.SimulationPictureWidth
        Dim SimImageHeight As Integer = Template.SimulationPictureHeight
        ' The user's simulation tolerance is saved and put back afterwards. Because the catch only
        ' shows a message, the restore runs whether or not image generation fails.
        Dim PreviousTolerance As Double = EspSimulation.Tolerance
        EspSimulation.Tolerance = Template.SimulationTolerance
        Try
            EspSimulation.GenerateImages(DistributionFolder, "", EspritConstants.espImageFormatType.espBMP, SimImageWidth, SimImageHeight)
        Catch ex As Exception
            ' A failure is reported to the user instead of being thrown, so the remaining picture
            ' steps still run.
            MessageBox.Show(My.Resources.SimPictureError, My.Resources.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        EspSimulation.Tolerance = PreviousTolerance
        EspSimulation = Nothing
    End Sub

    Private Sub CopyAllTemplatePictures(ByVal DistributionFolder As String, ByVal Templatefolder As String)
        Dim ReportFolder As DirectoryInfo = New DirectoryInfo(Templatefolder)

        Dim ReportFolderFiles() As FileInfo = ReportFolder.GetFiles
        Dim CurrentFile As FileInfo

        For Each CurrentFile In ReportFolderFiles
            Select Case LCase(CurrentFile.Extension)
                Case ".jpg", ".bmp", ".gif"
                    ' Reads as (name = "partpic.jpg") = False, so every image except partpic.jpg
                    ' is copied.
                    If LCase(CurrentFile.Name) = "partpic.jpg" = False Then
                        Try
                            ' CopyTo without overwrite throws when the target exists, and the
                            ' catch then keeps the file already in the distribution folder.
                            CurrentFile.CopyTo(DistributionFolder & "\" & CurrentFile.Name)
                        Catch ex As Exception
                        End Try
                    End If
            End Select

        Next
    End Sub

End Class
