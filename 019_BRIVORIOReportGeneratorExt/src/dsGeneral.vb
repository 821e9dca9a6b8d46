' Builds the one-row general summary table of a report from the active CAM document. It records
' the document name, file and full path, the user, the current date and time, a part picture path
' passed in by the caller, material and technology properties, the system unit text and the total
' cycle time. Fill reads everything through FrmReportSelector.AddInApp.espApplication, so that
' application and its document must be open when it runs. Each call appends another row.
Imports System.Windows.Forms
Imports EspritConstants
Imports EspritProperties
Imports EspritStrings
Class dsGeneral
    Inherits DataSetGeneral

    Friend Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' PartPicFileName is stored exactly as given; no check is made that the file exists.
    ''' </summary>
    Friend Sub Fill(ByVal PartPicFileName As String)
        Application.DoEvents()

        Dim tblDefinite As DataSetGeneral.tblGeneralDataTable = tblGeneral
        Dim rowDocument As DataSetGeneral.tblGeneralRow = tblDefinite.NewRow

        Dim espStr As New EspritStrings.EspStringsClass
        Dim Language As espLanguage = FrmReportSelector.AddInApp.espApplication.Configuration.Language
        With rowDocument
            ' Strips the extension from the document name, e.g. "bracket.esp" gives "bracket".
            .Gen_Name = System.IO.Path.GetFileNameWithoutExtension(FrmReportSelector.AddInApp.espApplication.Document.Name)
            .Gen_FileName = FrmReportSelector.AddInApp.espApplication.Document.FileName
            .Gen_UserName = BRIVORIO.ReportGeneratorExt.Utilities.UserName
            .Gen_Date = DateTime.Now.ToShortDateString()
            .Gen_Time = DateTime.Now.ToShortTimeString()
            .Gen_PartPic = PartPicFileName
            .Gen_PartType = BRIVORIO.ReportGeneratorExt.Utilities.GetDocCYBERIOProperty("CYBERIO_PartName")
            .Gen_PartMaterialStandard = BRIVORIO.ReportGeneratorExt.Utilities.GetDocCYBERIOProperty("CYBERIO_StandardName")
            .Gen_PartMaterialClass = BRIVORIO.ReportGeneratorExt.Utilities.GetDocCYBERIOProperty("CYBERIO_PartMaterialClassName")
            .Gen_PartMaterialCondition = BRIVORIO.ReportGeneratorExt.Utilities.GetDocCYBERIOProperty("CYBERIO_PartMaterialConditionName")
            .Gen_DefaultTechnology = BRIVORIO.ReportGeneratorExt.Utilities.GetDocCYBERIOProperty("CYBERIO_TechDefaultName")
            ' An unsaved document has an empty FileName, so its Name is used instead; GetFullPath
            ' then resolves that relative name against the current directory.
            .Gen_Path = System.IO.Path.GetFullPath(If(String.IsNullOrEmpty(FrmReportSelector.AddInApp.espApplication.Document.FileName), FrmReportSelector.AddInApp.espApplication.Document.Name, FrmReportSelector.AddInApp.espApplication.Document.FileName))
            .Gen_Unit = espStr.StringFromEnumValue("espUnitType", FrmReportSelector.AddInApp.espApplication.Configuration.SystemUnit, Language)
            .Gen_CycleTime = BRIVORIO.ReportGeneratorExt.Utilities.FormatCycleTime(FrmReportSelector.AddInApp.espApplication.Document.Operations.TotalCycleTime)
            .EndEdit()
            tblDefinite.Rows.Add(rowDocument)
        End With
        
        ' AcceptChanges moves the new row from Added to Unchanged, so the table reads as committed
        ' data.
        tblDefinite.AcceptChanges()
        tblDefinite.Dispose()

        Try
            ' Releases the COM strings object now rather than waiting for garbage collection; any
            ' exception from the release is ignored.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(espStr)
            espStr = Nothing
        Catch ex As Exception

        End Try
    End Sub

End Class
