''' <summary>
''' Fill copies the active document's EDM machine setup values (cup and nozzle diameters, guide
''' distance, three nozzle heights, default feedrate, maximum UV offset and rapid rate), reached
''' through FrmReportSelector.AddInApp, into a new tblEDMMachineSetUp row, then adds it and accepts
''' changes so the row reads as unchanged. Each call appends one more row.
''' </summary>
Friend Class dsEDMMachineSetUp
    Inherits DatasetEDMMachineSetUp

    Friend Sub New()
        MyBase.New()
    End Sub

    Friend Sub Fill()
        Windows.Forms.Application.DoEvents()

        With tblEDMMachineSetUp
            Dim r As DatasetEDMMachineSetUp.tblEDMMachineSetUpRow = _
                    CType(.NewRow(), DatasetEDMMachineSetUp.tblEDMMachineSetUpRow)

            With FrmReportSelector.AddInApp.espApplication.Document.EDM_MachineSetup

                r.EDMSU_CupDiameter = .CupDiameter
                r.EDMSU_GuideDistance = .GuideDistance
                r.EDMSU_Height1 = .NozzleHeight1
                r.EDMSU_Height2 = .NozzleHeight2
                r.EDMSU_Height3 = .NozzleHeight3
                r.EDMSU_NozzleDiameter = .NozzleDiameter
                r.EDMSU_DefaultFeedrate = .DefaultFeedrate
                r.EDMSU_MaximumUVOffset = .MaximumUVOffset

                r.EDMSU_RapidRatePM = .RapidRatePM

                r.EndEdit()
            End With

            .Rows.Add(r)

            .AcceptChanges()
            .Dispose()
        End With

    End Sub

End Class
