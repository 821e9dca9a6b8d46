' Copies the lathe machine setup of the active CAM document into a single row of the lathe setup
' table for the report. Numeric values go through Utilities.FormatNumber, and an EspStringsClass
' instance turns enum values into text in the configured language. Strings such as the program
' name and the ten custom strings are copied unchanged. At the end the row is added, the table's
' changes are accepted and the COM strings object is released, so Fill must run while the
' application's document is open; each call appends another row.
Imports System.Windows.Forms
Imports EspritConstants
Imports EspritProperties
Imports EspritStrings


Class dsLatheMachineSetup
    Inherits DataSetLatheMachineSetup

    Friend Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Follows the same sequence as the other setup tables: create the row, fill it inside the With
    ''' block, add it, accept changes, then release the strings object.
    ''' </summary>
    Friend Sub Fill()
        ' Lets pending window messages be processed before the COM reads below, which keeps the
        ' form responsive.
        Application.DoEvents()

        Dim tblDefinite As DataSetLatheMachineSetup.tblLatheMachineSetUpDataTable = tblLatheMachineSetUp
        ' NewRow gives a detached row with this table's schema; it is not part of the table until
        ' Rows.Add.
        Dim rowDocument As DataSetLatheMachineSetup.tblLatheMachineSetUpRow = tblDefinite.NewRow

        Dim espStr As New EspritStrings.EspStringsClass
        ' Read once and reused for every enum-to-text lookup, so all labels share one language.
        Dim Language As espLanguage = FrmReportSelector.AddInApp.espApplication.Configuration.Language
        With FrmReportSelector.AddInApp.espApplication.Document.LatheMachineSetup
            ' Heads is indexed from 1; the guard skips Heads(1) when the collection is empty,
            ' which leaves the comment column unset.
            If .Heads.Count > 0 Then
                With .Heads(1)
                    rowDocument.LMSU_Comment = .Comment
                End With
            End If
            ' ProgramNumber is stored as formatted text, like the positions and diameters below.
            rowDocument.LMSU_ProgramNumber = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.ProgramNumber)
            rowDocument.LMSU_MachineName = .MachineName
            rowDocument.LMSU_StartPositionX = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.StartPositionX)
            rowDocument.LMSU_StartPositionY = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.StartPositionY)
            rowDocument.LMSU_StartPositionZ = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.StartPositionZ)
            rowDocument.LMSU_StockType = .StockType
            rowDocument.LMSU_BarDiameter = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.BarDiameter)
            rowDocument.LMSU_InsideDiameter = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.InsideDiameter)
            rowDocument.LMSU_MaximumDiameter = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.MaximumDiameter)
            ' The total bar length column is filled from TotalStockLength.
            rowDocument.LMSU_TotalBarLength = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.TotalStockLength)
            rowDocument.LMSU_PartStockLength = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.PartStockLength)
            rowDocument.LMSU_ProgramName = .ProgramName
            ' The first argument names the enum type of the value passed, here the coordinate
            ' mode, and the result is that value's label in Language.
            rowDocument.LMSU_CoordinateMode = espStr.StringFromEnumValue("espCoordinateMode", .CoordinateMode, Language)
            rowDocument.LMSU_UnitForNCCode = espStr.StringFromEnumValue("espUnitType", .NCOutputUnit, Language)
            rowDocument.LMSU_CustomString1 = .CustomSettingStr1
            rowDocument.LMSU_CustomString2 = .CustomSettingStr2
            rowDocument.LMSU_CustomString3 = .CustomSettingStr3
            rowDocument.LMSU_CustomString4 = .CustomSettingStr4
            rowDocument.LMSU_CustomString5 = .CustomSettingStr5
            rowDocument.LMSU_CustomString6 = .CustomSettingStr6
            rowDocument.LMSU_CustomString7 = .CustomSettingStr7
            rowDocument.LMSU_CustomString8 = .CustomSettingStr8
            rowDocument.LMSU_CustomString9 = .CustomSettingStr9
            rowDocument.LMSU_CustomString10 = .CustomSettingStr10
            ' The twenty numeric custom settings are formatted the same way as the measured
            ' values, while the ten string settings above are copied as they are.
            rowDocument.LMSU_CustomSetting1 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting1)
            rowDocument.LMSU_CustomSetting2 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting2)
            rowDocument.LMSU_CustomSetting3 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting3)
            rowDocument.LMSU_CustomSetting4 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting4)
            rowDocument.LMSU_CustomSetting5 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting5)
            rowDocument.LMSU_CustomSetting6 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting6)
            rowDocument.LMSU_CustomSetting7 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting7)
            rowDocument.LMSU_CustomSetting8 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting8)
            rowDocument.LMSU_CustomSetting9 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting9)
            rowDocument.LMSU_CustomSetting10 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting10)
            rowDocument.LMSU_CustomSetting11 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting11)
            rowDocument.LMSU_CustomSetting12 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting12)
            rowDocument.LMSU_CustomSetting13 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting13)
            rowDocument.LMSU_CustomSetting14 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting14)
            rowDocument.LMSU_CustomSetting15 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting15)
            rowDocument.LMSU_CustomSetting16 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting16)
            rowDocument.LMSU_CustomSetting17 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting17)
            rowDocument.LMSU_CustomSetting18 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting18)
            rowDocument.LMSU_CustomSetting19 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting19)
            rowDocument.LMSU_CustomSetting20 = BRIVORIO.ReportGeneratorExt.Utilities.FormatNumber(.CustomSetting20)
            ' EndEdit closes any pending edit on the row before it is attached to the table.
            rowDocument.EndEdit()
            tblDefinite.Rows.Add(rowDocument)
        End With
        ' Marks the added row Unchanged, so the table carries no pending changes.
        tblDefinite.AcceptChanges()
        tblDefinite.Dispose()

        Try
            ' Drops the COM reference to the strings object immediately; any failure during the
            ' release is swallowed, so the fill still completes.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(espStr)
            espStr = Nothing
        Catch ex As Exception

        End Try
    End Sub

End Class
