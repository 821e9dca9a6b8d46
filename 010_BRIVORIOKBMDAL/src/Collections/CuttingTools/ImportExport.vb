' Imports the cutting-tool dataset from an XML file into the database, and exports all of it, or
' only chosen tool groups, to XML. Each public method stores its file name and options in the
' m_ThreadParm fields inside a lambda that RunWorker runs under m_ThreadParmLock. The
' parameterless Internal_ routines then read those fields. Each routine raises its Before event;
' on success, and on any handled failure after that, it raises the matching After event and shows
' failures in a message box. Import loads the database contents, reads the file into a second
' dataset, checks its namespace, merges, and writes back with UpdateAll.
Option Explicit On
Namespace Collections.CuttingTools
    Public Class ImportExport
        Public Event BeforeExportXML(ByVal Sender As Object, ByVal e As System.EventArgs)
        Public Event AfterExportXML(ByVal Sender As Object, ByVal e As System.EventArgs)
        Public Event BeforeImportXML(ByVal Sender As Object, ByVal e As System.EventArgs)
        Public Event AfterImportXML(ByVal Sender As Object, ByVal e As System.EventArgs)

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
        ''' These fields hold the arguments for the Internal_ routines, which take none. They are
        ''' written and read inside the same locked lambda, so one call's values cannot be replaced
        ''' by another call's partway through.
        ''' </summary>
        Private m_ThreadParm_Filename As String
        Private m_ThreadParm_ToolGroupIds As List(Of Guid)
        Private m_ThreadParm_PreserveChanges As Boolean
        Private ReadOnly m_ThreadParmLock As New Object

        ''' <summary>
        ''' Runs work under the lock of the fields above (see ImportExportWorker.RunLocked).
        ''' </summary>
        Private Sub RunWorker(ByVal work As Threading.ThreadStart)
            ImportExportWorker.RunLocked(m_ThreadParmLock, Asynchronous, work)
        End Sub


#Region " Import from XML"
        ''' <summary>
        ''' A missing file returns at once without raising BeforeImportXML or AfterImportXML.
        ''' </summary>
        Private Sub Internal_ImportXML()
            If System.IO.File.Exists(m_ThreadParm_Filename) = False Then
                Exit Sub
            End If

            RaiseEvent BeforeImportXML(Me, Nothing)

            ' The database contents are loaded first, so the file's rows are merged onto the
            ' current data before UpdateAll writes it back.
            Dim ds As New DataSets.CuttingTools.dsCuttingTools
            ds.FillAll(True)

            Dim xDs As New DataSets.CuttingTools.dsCuttingTools
            Try
                xDs.ReadXml(m_ThreadParm_Filename)
            Catch ex As Exception
                xDs.Dispose()
                RaiseEvent AfterImportXML(Me, Nothing)
                MessageBox.Show(Globals.Strings("String5"), Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            ' The namespace of the dataset read from the file is compared with that of the freshly
            ' filled one. A mismatch stops with message String6 before anything is merged.
            If Not xDs.Namespace = ds.Namespace Then
                xDs.Dispose()
                RaiseEvent AfterImportXML(Me, Nothing)
                MessageBox.Show(Globals.Strings("String6"), Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Try
                ' The file's tblESPCuttingCycle rows are discarded while constraint checks on the
                ' file dataset are off, so only the other tables' rows reach the merge.
                xDs.EnforceConstraints = False
                xDs.tblESPCuttingCycle.Clear() '"dirty" hack to work around xml import errors
                ' PreserveChanges goes to Merge as its preserveChanges flag, which decides whether
                ' rows in ds keep their current values where the file has the same rows.
                ds.Merge(xDs, m_ThreadParm_PreserveChanges)
            Catch ex As Exception
                xDs.Dispose()
                ds.Dispose()
                RaiseEvent AfterImportXML(Me, Nothing)
                MessageBox.Show(Globals.Strings("String7"), Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            Try
                ' The exception message from writing to the database is shown as is, unlike the
                ' fixed messages of the earlier steps.
                ds.UpdateAll(True, False)
            Catch ex As Exception
                xDs.Dispose()
                ds.Dispose()
                RaiseEvent AfterImportXML(Me, Nothing)
                MessageBox.Show(ex.Message, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            xDs.Dispose()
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
#End Region
#Region " Export to XML"
        ''' <summary>
        ''' Writes every cutting-tool table with IgnoreSchema, so the file holds data only and
        ''' reading it back relies on the dsCuttingTools schema.
        ''' </summary>
        Private Sub Internal_ExportAllToXML()
            RaiseEvent BeforeExportXML(Me, Nothing)

            Dim ds As New DataSets.CuttingTools.dsCuttingTools
            ds.FillAll()

            Try
                ds.WriteXml(m_ThreadParm_Filename, Data.XmlWriteMode.IgnoreSchema)
            Catch ex As Exception
                ds.Dispose()
                RaiseEvent AfterExportXML(Me, Nothing)
                MessageBox.Show("Error writing XML!", Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            ds.Dispose()

            RaiseEvent AfterExportXML(Me, Nothing)

        End Sub

        Private Sub Internal_ExportToXML()
            ' A Nothing or empty group list returns without raising events and without writing a
            ' file.
            If m_ThreadParm_ToolGroupIds Is Nothing Then Exit Sub
            If m_ThreadParm_ToolGroupIds.Count = 0 Then Exit Sub

            RaiseEvent BeforeExportXML(Me, Nothing)

            Dim ds As New DataSets.CuttingTools.dsCuttingTools

            ' The three lookup tables are filled in full. The group-related adapters below are
            ' switched to append, so each group's Fill adds to the rows of the groups before it;
            ' with clearing left on, only the last group's rows would remain.
            ds.tblESPCuttingCycleTableAdapter.Fill(ds.tblESPCuttingCycle)
            ds.tblComGeoTypeTableAdapter.Fill(ds.tblComGeoType)
            ds.tblCuttingToolCustomGeometryTypeTableAdapter.Fill(ds.tblCuttingToolCustomGeometryType)

            ds.tblCuttingToolGroupTableAdapter.ClearBeforeFill = False
            ds.tblCuttingToolTableAdapter.ClearBeforeFill = False
            ds.tblCuttingToolParameterTableAdapter.ClearBeforeFill = False
            ds.tblCuttingToolGroupIndexTableAdapter.ClearBeforeFill = False
            ds.tblCuttingToolGeometryTableAdapter.ClearBeforeFill = False

            For Each grpId As Guid In m_ThreadParm_ToolGroupIds
                ds.tblCuttingToolGroupTableAdapter.Fill(ds.tblCuttingToolGroup, grpId)
                ds.tblCuttingToolTableAdapter.FillbyGroupId(ds.tblCuttingTool, grpId)
                ds.tblCuttingToolGroupIndexTableAdapter.Fill(ds.tblCuttingToolGroupIndex, grpId)
            Next

            ' Parameters and geometry are loaded per tool only after all groups are collected, so
            ' every tool row in the table gets its rows.
            For Each tool As DataSets.CuttingTools.dsCuttingTools.tblCuttingToolRow In ds.tblCuttingTool.Rows
                ds.tblCuttingToolParameterTableAdapter.Fill(ds.tblCuttingToolParameter, tool.Id)
                ds.tblCuttingToolGeometryTableAdapter.Fill(ds.tblCuttingToolGeometry, tool.Id)
            Next

            Try
                ds.WriteXml(m_ThreadParm_Filename, Data.XmlWriteMode.IgnoreSchema)
            Catch ex As Exception
                ' A write error here raises AfterExportXML and shows a message, like the full
                ' export.
                ds.Dispose()
                RaiseEvent AfterExportXML(Me, Nothing)
                MessageBox.Show("Error writing XML!", Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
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


        Public Sub ExportToXML(ByVal ToolGroupIds As List(Of Guid), ByVal Filename As String)
            RunWorker(Sub()
                          m_ThreadParm_ToolGroupIds = ToolGroupIds
                          m_ThreadParm_Filename = Filename
                          Internal_ExportToXML()
                      End Sub)
        End Sub
#End Region
    End Class
End Namespace
