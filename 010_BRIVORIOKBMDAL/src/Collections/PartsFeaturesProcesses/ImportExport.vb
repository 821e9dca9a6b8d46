' Writes the parts, features and processes data to XML files and merges such files back into the
' database. ExportToXML and ImportXML each hand RunWorker a lambda that copies the arguments into
' the shared m_ThreadParm fields and then calls the matching Internal_ worker, so the fields are
' written and read within the same locked run. Each worker loads a dsPartsFeaturesProcesses, does
' its file work and disposes the dataset. Once a worker has raised its Before event, it raises the
' matching After event on every exit after that point. A failure while writing, reading, merging
' or updating ends the worker with a message box rather than an exception reaching the caller.
Imports BRIVORIO.KBMDAL.DataSets.PartsFeaturesProcesses
Imports System.IO
Imports System.Windows.Forms

Namespace Collections.PartsFeaturesProcesses
    ''' <summary>
    ''' Exports the parts/features/processes dataset to XML and imports such files back into the
    ''' database. Each public method runs the worker on the calling thread, or on a new thread when
    ''' Asynchronous is set; the worker's thread stores the arguments in the m_ThreadParm fields.
    ''' </summary>
    Public Class ImportExport
        ''' <summary>
        ''' RaiseEvent runs handlers on the thread that runs the worker, so when Asynchronous is set
        ''' the handlers do not run on the caller's thread.
        ''' </summary>
        Public Event BeforeExportXML(ByVal Sender As Object, ByVal e As EventArgs)
        Public Event AfterExportXML(ByVal Sender As Object, ByVal e As EventArgs)
        Public Event BeforeImportXML(ByVal Sender As Object, ByVal e As EventArgs)
        Public Event AfterImportXML(ByVal Sender As Object, ByVal e As EventArgs)

        ''' <summary>
        ''' A ThreadStart delegate takes no arguments, so the workers read their input from these
        ''' fields. They are set and read under the lock, so one run at a time uses them.
        ''' </summary>
        Private m_ThreadParm_Filename As String
        ''' <summary>
        ''' Read only by Internal_ImportXML, which passes it to DataSet.Merge as the preserveChanges
        ''' argument.
        ''' </summary>
        Private m_ThreadParm_PreserveChanges As Boolean
        ''' <summary>
        ''' If this is Guid.Empty, Internal_ExportToXMLPartType returns without writing a file or
        ''' raising any event.
        ''' </summary>
        Private m_ThreadParm_PartTypeId As Guid
        Private ReadOnly m_ThreadParm_Lock As New Object

        ''' <summary>
        ''' Runs work under the lock of the fields above (see ImportExportWorker.RunLocked).
        ''' </summary>
        Private Sub RunWorker(ByVal work As Threading.ThreadStart)
            ImportExportWorker.RunLocked(m_ThreadParm_Lock, Asynchronous, work)
        End Sub

        ''' <summary>
        ''' When True, RunWorker passes the work to RunLocked for a separate thread, so a public
        ''' method can return before the file work is done; callers then have to wait for the After
        ''' event.
        ''' </summary>
        Private m_Asynchronous As Boolean = False

        Public Property Asynchronous() As Boolean
            Get
                Return m_Asynchronous
            End Get
            Set(ByVal value As Boolean)
                m_Asynchronous = value
            End Set
        End Property

        ''' <summary>
        ''' Loads every table through FillAll and writes only the data rows, without the schema. On
        ''' a write failure the dataset is disposed and AfterExportXML is raised before the message
        ''' box is shown.
        ''' </summary>
        Private Sub Internal_ExportAllToXML()
            RaiseEvent BeforeExportXML(Me, Nothing)
            Dim ds As dsPartsFeaturesProcesses = New dsPartsFeaturesProcesses
            ds.FillAll(True)
            Try
                ds.WriteXml(m_ThreadParm_Filename, XmlWriteMode.IgnoreSchema)
            Catch ex As Exception
                ds.Dispose()
                RaiseEvent AfterExportXML(Me, Nothing)
                MessageBox.Show(ex.Message, BRIVORIO.KBMDAL.Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            ds.Dispose()
            RaiseEvent AfterExportXML(Me, Nothing)
        End Sub

        ''' <summary>
        ''' Exports a single part type. The four lookup tables are filled in full, and the part type
        ''' and all its dependent tables are filled through the FillByPartType queries keyed on
        ''' m_ThreadParm_PartTypeId.
        ''' </summary>
        Private Sub Internal_ExportToXMLPartType()
            If m_ThreadParm_PartTypeId.Equals(Guid.Empty) Then Exit Sub
            RaiseEvent BeforeExportXML(Me, Nothing)
            Dim ds As dsPartsFeaturesProcesses = New dsPartsFeaturesProcesses
            ' Constraints are checked as rows arrive, so the order of the fills below matters: the
            ' lookup tables and the part type are filled before the rows that refer to them.
            ds.EnforceConstraints = True
            ' -- leider muss der dataadapter.fill für jede kleine Tabelle wiederholt werden, sonst gehen die Masterdataen partout nicht in den Stream
            ds.tblESPFeatureTypeTableAdapter.Adapter.AcceptChangesDuringFill = True
            ds.tblESPFeatureTypeTableAdapter.Fill(ds.tblESPFeatureType)
            ds.tblESPUnitTableAdapter.Adapter.AcceptChangesDuringFill = True
            ds.tblESPUnitTableAdapter.Fill(ds.tblESPUnit)
            ds.tblTechnologyTypeTableAdapter.Adapter.AcceptChangesDuringFill = True
            ds.tblTechnologyTypeTableAdapter.Fill(ds.tblTechnologyType)
            ds.tblESPCuttingCycleTableAdapter.Adapter.AcceptChangesDuringFill = True
            ds.tblESPCuttingCycleTableAdapter.Fill(ds.tblESPCuttingCycle)
            ' -- das Teileobjekt mit allen untergeordneten
            ds.tblPartTypeTableAdapter.Adapter.AcceptChangesDuringFill = True
            ds.tblPartTypeTableAdapter.Fill(ds.tblPartType, m_ThreadParm_PartTypeId)
            ds.tblFeatureTypeTableAdapter.Adapter.AcceptChangesDuringFill = True
            ds.tblFeatureTypeTableAdapter.FillByPartType(ds.tblFeatureType, m_ThreadParm_PartTypeId)
            ds.tblFeatureTypeIndexTableAdapter.Adapter.AcceptChangesDuringFill = True
            ds.tblFeatureTypeIndexTableAdapter.FillByPartType(ds.tblFeatureTypeIndex, m_ThreadParm_PartTypeId)
            ds.tblKeyTableAdapter.Adapter.AcceptChangesDuringFill = True
            ds.tblKeyTableAdapter.FillByPartType(ds.tblKey, m_ThreadParm_PartTypeId)
            ds.tblKeyIndexTableAdapter.Adapter.AcceptChangesDuringFill = True
            ds.tblKeyIndexTableAdapter.FillByPartType(ds.tblKeyIndex, m_ThreadParm_PartTypeId)
            ds.tblValueTableAdapter.Adapter.AcceptChangesDuringFill = True
            ds.tblValueTableAdapter.FillByPartType(ds.tblValue, m_ThreadParm_PartTypeId)
            ds.tblValueVariableTableAdapter.Adapter.AcceptChangesDuringFill = True
            ds.tblValueVariableTableAdapter.FillByPartType(ds.tblValueVariable, m_ThreadParm_PartTypeId)
            ds.tblFeatureCaseTableAdapter.Adapter.AcceptChangesDuringFill = True
            ds.tblFeatureCaseTableAdapter.FillByPartType(ds.tblFeatureCase, m_ThreadParm_PartTypeId)
            ds.tblValueIndexTableAdapter.Adapter.AcceptChangesDuringFill = True
            ds.tblValueIndexTableAdapter.FillByPartType(ds.tblValueIndex, m_ThreadParm_PartTypeId)
            ds.tblProcessTableAdapter.Adapter.AcceptChangesDuringFill = True
            ds.tblProcessTableAdapter.FillByPartType(ds.tblProcess, m_ThreadParm_PartTypeId)
            ds.tblProcessIndexTableAdapter.Adapter.AcceptChangesDuringFill = True
            ds.tblProcessIndexTableAdapter.FillByPartType(ds.tblProcessIndex, m_ThreadParm_PartTypeId)
            ds.tblProcessStepTableAdapter.Adapter.AcceptChangesDuringFill = True
            ds.tblProcessStepTableAdapter.FillByPartType(ds.tblProcessStep, m_ThreadParm_PartTypeId)
            ds.tblProcessStepParameterTableAdapter.Adapter.AcceptChangesDuringFill = True
            ' Each FillByProcessStepId call has to append to the table. With ClearBeforeFill left
            ' True, every call would empty the table first, so with process steps A and B only B's
            ' parameters would reach the file.
            ds.tblProcessStepParameterTableAdapter.ClearBeforeFill = False
            ' tblProcessStepParameterTableAdapter.ClearBeforeFill false zwingend setzen, den die Kaskadierung muss das unterbinden
            For Each Row As dsPartsFeaturesProcesses.tblProcessStepRow In ds.tblProcessStep.Rows
                ds.tblProcessStepParameterTableAdapter.FillByProcessStepId(ds.tblProcessStepParameter, Row.Id)
            Next
            ' A write error is only shown to the user. The dataset is still disposed and
            ' AfterExportXML is still raised below.
            Try
                ds.WriteXml(m_ThreadParm_Filename, XmlWriteMode.IgnoreSchema)
            Catch ex As Exception
                MessageBox.Show(ex.Message, BRIVORIO.KBMDAL.Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ds.Dispose()
            RaiseEvent AfterExportXML(Me, Nothing)
        End Sub

        ''' <summary>
        ''' Returns True when tbl holds a row with both the same FeatureCaseId and the same Id as
        ''' Row. The table is scanned row by row, so an empty table gives False.
        ''' </summary>
        Private Function ValueIndexExists(ByRef Row As dsPartsFeaturesProcesses.tblValueIndexRow, ByRef tbl As dsPartsFeaturesProcesses.tblValueIndexDataTable) As Boolean
            For Each Row2 As dsPartsFeaturesProcesses.tblValueIndexRow In tbl.Rows
                If Row.FeatureCaseId.Equals(Row2.FeatureCaseId) Then
                    If Row.Id.Equals(Row2.Id) Then Return True
                End If
            Next
            Return False
        End Function

        ' -- Alle Daten exportieren
        Public Sub ExportToXML(ByVal Filename As String)
            ' The filename is assigned inside the lambda, so it is set under the lock in the same
            ' run as the worker that reads it. Assigning it before RunWorker would let a
            ' concurrent call overwrite it.
            RunWorker(Sub()
                          m_ThreadParm_Filename = Filename
                          Internal_ExportAllToXML()
                      End Sub)
        End Sub

        ' -- nur Daten eines bestimmten Teileobjekts (typ) exportieren
        Public Sub ExportToXML(ByVal oPartTypeId As Guid, ByVal Filename As String)
            RunWorker(Sub()
                          m_ThreadParm_PartTypeId = oPartTypeId
                          m_ThreadParm_Filename = Filename
                          Internal_ExportToXMLPartType()
                      End Sub)
        End Sub

        ''' <summary>
        ''' Reads the file into a second dataset, merges that into a dataset filled with the whole
        ''' database, and writes the merged result back. If the file does not exist, the method ends
        ''' without raising any event.
        ''' </summary>
        Private Sub Internal_ImportXML()
            If Not File.Exists(m_ThreadParm_Filename) Then Exit Sub
            RaiseEvent BeforeImportXML(Me, Nothing)
            Dim ds As New dsPartsFeaturesProcesses
            ds.FillAll(True)

            Dim dscurrent As New dsPartsFeaturesProcesses
            Try
                dscurrent.ReadXml(m_ThreadParm_Filename)
            Catch ex As Exception
                dscurrent.Dispose()
                RaiseEvent AfterImportXML(Me, Nothing)
                MessageBox.Show(BRIVORIO.KBMDAL.Globals.Strings("String5"), BRIVORIO.KBMDAL.Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            ' A file written from a different dataset type carries a different XML namespace and
            ' is rejected before anything is merged.
            If Not dscurrent.Namespace = ds.Namespace Then
                dscurrent.Dispose()
                RaiseEvent AfterImportXML(Me, Nothing)
                MessageBox.Show(BRIVORIO.KBMDAL.Globals.Strings("String6"), BRIVORIO.KBMDAL.Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Try
                ' The file's cutting cycle and ESP feature type rows are discarded, so the
                ' database's own rows for those tables are the ones kept. Constraints are switched
                ' off first so the clear is not checked against the rows that remain.
                dscurrent.EnforceConstraints = False
                dscurrent.tblESPCuttingCycle.Clear()
                dscurrent.tblESPFeatureType.Clear()
                ' Merge keeps pending changes of existing rows in ds when PreserveChanges is True;
                ' when it is False, the file's values replace them.
                ds.Merge(dscurrent, m_ThreadParm_PreserveChanges)
            Catch ex As Exception
                dscurrent.Dispose()
                ds.Dispose()
                RaiseEvent AfterImportXML(Me, Nothing)
                MessageBox.Show(BRIVORIO.KBMDAL.Globals.Strings("String7"), BRIVORIO.KBMDAL.Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            Try
                ' Writes the merged rows to the database. If this fails, the exception's own
                ' message is shown instead of a resource string.
                ds.UpdateAll(True, False)
            Catch ex As Exception
                dscurrent.Dispose()
                ds.Dispose()
                RaiseEvent AfterImportXML(Me, Nothing)
                MessageBox.Show(ex.Message, BRIVORIO.KBMDAL.Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            dscurrent.Dispose()
            ds.Dispose()
            RaiseEvent AfterImportXML(Me, Nothing)
        End Sub

        Public Sub ImportXML(ByVal FileName As String, ByVal PreserveChanges As Boolean)
            RunWorker(Sub()
                          ' Like the export overloads, both fields are set under the lock just
                          ' before Internal_ImportXML reads them.
                          m_ThreadParm_PreserveChanges = PreserveChanges
                          m_ThreadParm_Filename = FileName
                          Internal_ImportXML()
                      End Sub)
        End Sub

    End Class
End Namespace
