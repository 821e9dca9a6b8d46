' Fills one row of the mill machine setup table from the active CAM document's mill setup for the
' report. Numbers are formatted as text, and the two start angles are converted from radians to
' degrees first. Enum properties become labels in the configured language, and yes/no properties
' become language-specific boolean text. The rotary index time is formatted like a cycle time, and
' line breaks in the comment are adapted. As in the lathe setup, the row is added and accepted,
' then the COM strings object is released.
Imports System.Windows.Forms
Imports EspritConstants
Imports EspritProperties
Imports EspritStrings

Class dsMillMachineSetup
    Inherits DataSetMillMachineSetup

    ''' <summary>
    ''' Takes no arguments and reads everything from FrmReportSelector.AddInApp.espApplication.
    ''' Unlike the other Fill methods it is Public, and the class relies on the implicit
    ''' parameterless constructor.
    ''' </summary>
    Public Sub Fill()
        Application.DoEvents()

        Dim tblDefinite As DataSetMillMachineSetup.tblMillMachineSetupDataTable = tblMillMachineSetup
        Dim rowDocument As DataSetMillMachineSetup.tblMillMachineSetupRow = tblDefinite.NewRow

        Dim espStr As New EspritStrings.EspStringsClass
        Dim Language As espLanguage = FrmReportSelector.AddInApp.espApplication.Configuration.Language
        With FrmReportSelector.AddInApp.espApplication.Document.MillMachineSetup
            rowDocument.MMSU_ProgramNumber = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.ProgramNumber)
            rowDocument.MMSU_ProgramName = .ProgramName
            rowDocument.MMSU_NCOutputUnit = espStr.StringFromEnumValue("espUnitType", .NCOutputUnit, Language)
            rowDocument.MMSU_CoordinateMode = espStr.StringFromEnumValue("espCoordinateMode", .CoordinateMode, Language)
            rowDocument.MMSU_StartPositionX = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.StartPositionX)
            rowDocument.MMSU_StartPositionY = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.StartPositionY)
            rowDocument.MMSU_StartPositionZ = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.StartPositionZ)
            ' The setup holds the axis start angles in radians, so they are converted before
            ' formatting; e.g. a value of π/2 becomes 90 before FormatNumber.
            rowDocument.MMSU_StartAngleAxis1 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(BRIVORIO.ReportGeneratorExt.IxriRia.MathUtilities.RadiansToDegrees(.StartAngleAxis1))
            rowDocument.MMSU_StartAngleAxis2 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(BRIVORIO.ReportGeneratorExt.IxriRia.MathUtilities.RadiansToDegrees(.StartAngleAxis2))
            ' Each enum lookup passes the type name that matches its property: retract position,
            ' coordinate system, offset simulation, toolpath optimization and tool holder.
            rowDocument.MMSU_RotaryRetractPosition = espStr.StringFromEnumValue("espRotaryRetractPosition", .RotaryRetractPosition, Language)
            rowDocument.MMSU_RotaryClearance = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.RotaryClearance)
            rowDocument.MMSU_ParkPositionX = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.ParkPositionX)
            rowDocument.MMSU_ParkPositionY = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.ParkPositionY)
            rowDocument.MMSU_ParkPositionZ = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.ParkPositionZ)
            rowDocument.MMSU_CoordinateSystem = espStr.StringFromEnumValue("espCoordinateSystem", .CoordinateSystem, Language)
            rowDocument.MMSU_MaximumRPM = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.MaximumRPM)
            rowDocument.MMSU_NCOffsetSimulation = espStr.StringFromEnumValue("espNCOffsetSimulationType", .NCOffsetSimulation, Language)
            rowDocument.MMSU_OptimizeToolpath = espStr.StringFromEnumValue("espToolpathOptimizationType", .OptimizeToolpath, Language)
            rowDocument.MMSU_OptimizeTolerance = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.OptimizeTolerance)
            rowDocument.MMSU_ToolHolder = espStr.StringFromEnumValue("espToolHolderType", .ToolHolder, Language)
            ' GetBooleanString also receives Language, so the yes/no text follows the same
            ' language as the enum labels.
            rowDocument.MMSU_DoglegRapid = BRIVORIO.ReportGeneratorExt.Utilities.GetBooleanString(.DoglegRapid, Language)
            ' The rotary index time goes through FormatCycleTime, the same routine the general
            ' table uses for total cycle time, rather than FormatNumber.
            rowDocument.MMSU_RotaryIndexTime = BRIVORIO.ReportGeneratorExt.Utilities.FormatCycleTime(.RotaryIndexTime)
            rowDocument.MMSU_UseToolAxisOrientation = BRIVORIO.ReportGeneratorExt.Utilities.GetBooleanString(.UseToolAxisOrientation, Language)
            ' There are ten numeric and ten string custom settings here, half the numeric count of
            ' the lathe setup.
            rowDocument.MMSU_CustomSetting1 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting1)
            rowDocument.MMSU_CustomSetting2 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting2)
            rowDocument.MMSU_CustomSetting3 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting3)
            rowDocument.MMSU_CustomSetting4 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting4)
            rowDocument.MMSU_CustomSetting5 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting5)
            rowDocument.MMSU_CustomSetting6 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting6)
            rowDocument.MMSU_CustomSetting7 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting7)
            rowDocument.MMSU_CustomSetting8 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting8)
            rowDocument.MMSU_CustomSetting9 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting9)
            rowDocument.MMSU_CustomSetting10 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting10)
            rowDocument.MMSU_CustomString1 = .CustomSettingStr1
            rowDocument.MMSU_CustomString2 = .CustomSettingStr2
            rowDocument.MMSU_CustomString3 = .CustomSettingStr3
            rowDocument.MMSU_CustomString4 = .CustomSettingStr4
            rowDocument.MMSU_CustomString5 = .CustomSettingStr5
            rowDocument.MMSU_CustomString6 = .CustomSettingStr6
            rowDocument.MMSU_CustomString7 = .CustomSettingStr7
            rowDocument.MMSU_CustomString8 = .CustomSettingStr8
            rowDocument.MMSU_CustomString9 = .CustomSettingStr9
            rowDocument.MMSU_CustomString10 = .CustomSettingStr10
            ' Each CR LF pair in the comment becomes "<br>", e.g. "Clamp A" CRLF "Clamp B" gives
            ' "Clamp A<br>Clamp B"; a lone LF or CR is left unchanged.
            rowDocument.MMSU_Comment = Replace(.Comment, vbCrLf, "<br>")
            rowDocument.EndEdit()
            tblDefinite.Rows.Add(rowDocument)
        End With
        ' Commits the added row, so it appears as Unchanged rather than Added.
        tblDefinite.AcceptChanges()
        tblDefinite.Dispose()

        Try
            ' Releases the strings object's COM reference; any exception from the release is
            ' discarded.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(espStr)
            espStr = Nothing
        Catch ex As Exception

        End Try
    End Sub

End Class
