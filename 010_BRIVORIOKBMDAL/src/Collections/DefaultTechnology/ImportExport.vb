' Imports a default-technology XML file into the database and exports all or selected
' default-technology groups to XML. Each public method stores its arguments in the shared
' m_ThreadParm fields and hands the Internal_ routine to ImportExportWorker.RunLocked with the
' current Asynchronous value. Each Internal_ routine raises its Before event, does its work, and
' raises the matching After event on every exit taken after the Before event. Failures are
' reported to the user in a message box and are not rethrown.
Imports System.IO
Imports System.Threading
Imports System.Collections.Generic
Imports System.Windows.Forms

Namespace Collections.DefaultTechnology

Public Class ImportExport


    Public Event BeforeExportXML(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Event AfterExportXML(ByVal Sender As Object, ByVal e As System.EventArgs)

    Public Event BeforeImportXML(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Event AfterImportXML(ByVal Sender As Object, ByVal e As System.EventArgs)

    Private m_ThreadParm_Filename As String
    Private m_ThreadParm_DefaultGroupIds As List(Of Guid)
    Private m_ThreadParm_PreserveChanges As Boolean
    ' Held while the fields above are set and read, so one run at a time uses them.
    Private ReadOnly m_ThreadParm_Lock As New Object

    ''' <summary>
    ''' Runs work under the lock of the fields above (see ImportExportWorker.RunLocked).
    ''' </summary>
    Private Sub RunWorker(ByVal work As ThreadStart)
        ImportExportWorker.RunLocked(m_ThreadParm_Lock, Asynchronous, work)
    End Sub

    ''' <summary>
    ''' Read by RunWorker at each call, so a change affects only later imports and exports.
    ''' </summary>
    Private m_Asynchronous As Boolean = False
    Public Property Asynchronous() As Boolean
        Get
            Return m_Asynchronous
        End Get
        Set(value As Boolean)
            m_Asynchronous = value
        End Set
    End Property

    ''' <summary>
    ''' Returns silently, with neither event raised, when the file does not exist. Otherwise it
    ''' loads the current data into ds, reads the file into a separate ds2, checks that both have
    ''' the same namespace, and merges ds2 into ds. It then writes ds back with UpdateAll, so
    ''' nothing is written unless every earlier step succeeded.
    ''' </summary>
    Private Sub Internal_ImportXML()
        If Not System.IO.File.Exists(m_ThreadParm_Filename) Then Exit Sub
        RaiseEvent BeforeImportXML(Me, Nothing)
        Dim ds As New BRIVORIO.KBMDAL.DataSets.DefaultTechnology.dsDefaultTech
        ' Loads the current database content first, so the merge updates matching rows instead of
        ' only adding new ones.
        ds.FillAll(True)
        Dim ds2 As New BRIVORIO.KBMDAL.DataSets.DefaultTechnology.dsDefaultTech
        Try
            Dim settings As New System.Xml.XmlReaderSettings()
            ' With DTDs prohibited and no resolver, the reader does not load DTDs or resolve
            ' external entities from the file.
            settings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
            settings.XmlResolver = Nothing
            Using reader As System.Xml.XmlReader = System.Xml.XmlReader.Create(m_ThreadParm_Filename, settings)
                ds2.ReadXml(reader)
            End Using
        Catch ex As Exception
            ds2.Dispose()
            RaiseEvent AfterImportXML(Me, Nothing)
            MessageBox.Show(Globals.Strings("String5"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' A file written from a dataset with a different namespace is rejected before anything is
        ' merged.
        If Not ds2.Namespace = ds.Namespace Then
            ds2.Dispose()
            RaiseEvent AfterImportXML(Me, Nothing)
            MessageBox.Show(Globals.Strings("String6"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Try
            ' Constraints are turned off so that rows in the file that refer to rows missing from
            ' ds2 do not fail before the merge.
            ds2.EnforceConstraints = False

            ' Cutting-cycle rows from the file are dropped, so ds keeps the cutting cycles that
            ' are already in the database.
            ds2.tblESPCuttingCycle.Clear()

            ' When PreserveChanges is True, DataSet.Merge keeps the current values of changed rows
            ' in ds; when False, values from the file replace them.
            ds.Merge(ds2, m_ThreadParm_PreserveChanges)

        Catch ex As Exception
            ds2.Dispose()
            ds.Dispose()
            RaiseEvent AfterImportXML(Me, Nothing)
            MessageBox.Show(Globals.Strings("String7"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Try
            ds.UpdateAll(True, False) 'ESPRIT-Ressource schreiben
        Catch ex As Exception
            ds2.Dispose()
            ds.Dispose()
            RaiseEvent AfterImportXML(Me, Nothing)
            MessageBox.Show(ex.Message, AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ds2.Dispose()
        ds.Dispose()
        RaiseEvent AfterImportXML(Me, Nothing)
    End Sub

    Public Sub ImportXML(ByVal FileName As String, ByVal PreserveChanges As Boolean)

        RunWorker(Sub()
                      m_ThreadParm_PreserveChanges = PreserveChanges
                      m_ThreadParm_Filename = FileName
                      Internal_ImportXML()
                  End Sub)

    End Sub

    ''' <summary>
    ''' Exports every table that FillAll loads, with no filtering by group.
    ''' </summary>
    Private Sub Internal_ExportAllToXML()
        RaiseEvent BeforeExportXML(Me, Nothing)
        Dim ds As New BRIVORIO.KBMDAL.DataSets.DefaultTechnology.dsDefaultTech
        ds.FillAll()
        Try
            ' IgnoreSchema writes only data; an import reads it into a dsDefaultTech that already
            ' defines the schema.
            ds.WriteXml(m_ThreadParm_Filename, System.Data.XmlWriteMode.IgnoreSchema)
        Catch ex As Exception
            ds.Dispose()
            RaiseEvent AfterExportXML(Me, Nothing)
            MessageBox.Show(Globals.Strings("String18"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ds.Dispose()
        RaiseEvent AfterExportXML(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Returns without raising events when the id list is Nothing or empty. Otherwise the unit and
    ''' cutting-cycle tables are exported in full, and technologies, steps and step parameters are
    ''' exported only for the listed ids.
    ''' </summary>
    Private Sub Internal_ExportToXML()

        If m_ThreadParm_DefaultGroupIds Is Nothing Then Exit Sub
        If m_ThreadParm_DefaultGroupIds.Count = 0 Then Exit Sub

        RaiseEvent BeforeExportXML(Me, Nothing)
        Dim ds As New BRIVORIO.KBMDAL.DataSets.DefaultTechnology.dsDefaultTech
        Dim taCuttingCycle As BRIVORIO.KBMDAL.DataSets.DefaultTechnology.tblESPCuttingCycleTableAdapter = ds.tblESPCuttingCycleTableAdapter
        taCuttingCycle.Fill(ds.tblESPCuttingCycle)
        taCuttingCycle = Nothing
        Dim taUnit As BRIVORIO.KBMDAL.DataSets.DefaultTechnology.tblESPUnitTableAdapter = ds.tblESPUnitTableAdapter
        taUnit.Fill(ds.tblESPUnit)
        taUnit = Nothing
        ' Turning off ClearBeforeFill makes each Fill append to the table, so the loops below
        ' gather rows for every id instead of keeping only the last one.
        ds.tblDefaultTechTableAdapter.ClearBeforeFill = False
        ds.tblDefaultTechStepTableAdapter.ClearBeforeFill = False
        ds.tblDefaultTechStepParameterTableAdapter.ClearBeforeFill = False
        For Each id As Guid In m_ThreadParm_DefaultGroupIds
            ds.tblDefaultTechTableAdapter.Fill(ds.tblDefaultTech, id)
            ds.tblDefaultTechStepTableAdapter.FillByDefaultTechId(ds.tblDefaultTechStep, id)
        Next
        ' Runs after the id loop, so parameters are loaded for the steps of all selected groups.
        For Each rowStep As DataSets.DefaultTechnology.dsDefaultTech.tblDefaultTechStepRow In ds.tblDefaultTechStep.Rows
            ds.tblDefaultTechStepParameterTableAdapter.Fill(ds.tblDefaultTechStepParameter, rowStep.Id)
        Next

        Try
            ds.WriteXml(m_ThreadParm_Filename, System.Data.XmlWriteMode.IgnoreSchema)
        Catch ex As Exception
            ds.Dispose()
            RaiseEvent AfterExportXML(Me, Nothing)
            MessageBox.Show(Globals.Strings("String18"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ds.Dispose()
        RaiseEvent AfterExportXML(Me, Nothing)
    End Sub


    Public Sub ExportToXML(ByVal Filename As String)

        RunWorker(Sub()
                      m_ThreadParm_Filename = Filename
                      Internal_ExportAllToXML()
                  End Sub)

    End Sub

    Public Sub ExportToXML(ByVal DefaultGroupIds As List(Of Guid), ByVal Filename As String)

        RunWorker(Sub()
                      m_ThreadParm_DefaultGroupIds = DefaultGroupIds
                      m_ThreadParm_Filename = Filename
                      Internal_ExportToXML()
                  End Sub)

    End Sub

End Class
End Namespace
