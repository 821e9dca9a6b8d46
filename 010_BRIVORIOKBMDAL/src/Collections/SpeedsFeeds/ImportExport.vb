' Moves speed and feed data between the database and XML files. Export writes either every table
' or only the rows of one standard, and import merges a file back into the database. Each public
' method copies its arguments into the m_ThreadParm fields and then runs the matching private
' worker. The worker runs on the caller's thread, or on a new thread when Asynchronous is True, so
' the fields must be set before the worker starts. Once past its opening check, a worker raises
' its Before event, then its After event on success and on each failure it catches.
Imports System.Threading
Namespace Collections.SpeedsFeeds
	Public Class ImportExport

#Region "SpeedFeeds"

		Public Event BeforeExportXML(ByVal Sender As Object, ByVal e As EventArgs)
		Public Event AfterExportXML(ByVal Sender As Object, ByVal e As EventArgs)
		Public Event BeforeImportXML(ByVal Sender As Object, ByVal e As EventArgs)
		Public Event AfterImportXML(ByVal Sender As Object, ByVal e As EventArgs)

		''' <summary>
		''' These hold the arguments of the latest public call. The worker reads them when it runs,
		''' not when the call was made.
		''' </summary>
		Private m_ThreadParm_Filename As String
		Private m_ThreadParm_PreserveChanges As Boolean
		Private m_ThreadParm_StandardId As Guid

		Private Sub Internal_ExportAllToXML()
			RaiseEvent BeforeExportXML(Me, Nothing)

			Dim ds As New DataSets.SpeedFeeds.dsSpeedFeeds
			' Every table is loaded, so the file holds the whole data set.
			ds.FillAll(True)

			Try
				' IgnoreSchema writes the rows without an inline XSD.
				ds.WriteXml(m_ThreadParm_Filename, XmlWriteMode.IgnoreSchema)
			Catch ex As Exception
				ds.Dispose()
				RaiseEvent AfterExportXML(Me, Nothing)
				Exit Sub
			End Try

			ds.Dispose()
			RaiseEvent AfterExportXML(Me, Nothing)

		End Sub

		Private Sub Internal_ExportToXML()

			' An empty standard id returns before BeforeExportXML, so no event fires and no file
			' is written.
			If m_ThreadParm_StandardId.Equals(Guid.Empty) Then Exit Sub

			RaiseEvent BeforeExportXML(Me, Nothing)

			Dim ds As New DataSets.SpeedFeeds.dsSpeedFeeds
			' Only the rows of one standard are loaded, so relations to rows that were left out
			' could fail constraint checks during the fills. Turning the checks off lets the
			' partial set load.
			ds.EnforceConstraints = False
			ds.tblPartMaterialStandardTableAdapter.Fill(ds.tblPartMaterialStandard, m_ThreadParm_StandardId)
			ds.tblPartMaterialClassTableAdapter.FillByStandardId(ds.tblPartMaterialClass, m_ThreadParm_StandardId)
			ds.tblPartMaterialConditionTableAdapter.FillByStandardId(ds.tblPartMaterialCondition, m_ThreadParm_StandardId)
			ds.tblPartMaterialGroupTableAdapter.FillByStandardId(ds.tblPartMaterialGroup, m_ThreadParm_StandardId)
			ds.tblPartMaterialTableAdapter.FillByStandardId(ds.tblPartMaterial, m_ThreadParm_StandardId)
			ds.tblOperationTableAdapter.FillByStandardId(ds.tblOperation, m_ThreadParm_StandardId)

			ds.tblCutterMaterialTableAdapter.FillByStandardId(ds.tblCutterMaterial, m_ThreadParm_StandardId)
			ds.tblSpeedFeedDataTableAdapter.FillByStandard(ds.tblSpeedFeedData, m_ThreadParm_StandardId)
			' Without this, each FillByGroupId call would clear the table first and keep only the
			' last group's index rows. For example, with groups A and B, only B's rows would be
			' exported.
			ds.tblPartMaterialIndexTableAdapter.ClearBeforeFill = False
			'at this moment there is no standard for tblpartmaterialindex!? so i wrote the following code
			For Each PartMaterialGroup As BRIVORIO.KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds.tblPartMaterialGroupRow In ds.tblPartMaterialGroup.Rows
				ds.tblPartMaterialIndexTableAdapter.FillByGroupId(ds.tblPartMaterialIndex, PartMaterialGroup.Id)
			Next

			' The old file is removed first. If it can't be deleted, AfterExportXML is raised and
			' nothing is written.
			If System.IO.File.Exists(m_ThreadParm_Filename) Then
				Try
					System.IO.File.Delete(m_ThreadParm_Filename)
				Catch ex As Exception
					RaiseEvent AfterExportXML(Me, Nothing)
					ds.Dispose()
					Exit Sub
				End Try
			End If
			' A write failure still ends with AfterExportXML, and no exception reaches the caller.
			Try
				ds.WriteXml(m_ThreadParm_Filename, XmlWriteMode.IgnoreSchema)
			Catch ex As Exception
			End Try

			RaiseEvent AfterExportXML(Me, Nothing)

		End Sub

		Public Sub ExportToXML(ByVal Filename As String)
			m_ThreadParm_Filename = Filename
			' When Asynchronous is True, the call returns at once and the events are raised on the
			' new thread.
			If Me.Asynchronous Then
				Dim ThreadExport As New Thread(New ThreadStart(AddressOf Internal_ExportAllToXML))
				ThreadExport.Start()
			Else
				Internal_ExportAllToXML()
			End If
		End Sub

		Public Sub ExportToXML(ByVal StandardId As Guid, ByVal Filename As String)
			m_ThreadParm_Filename = Filename
			m_ThreadParm_StandardId = StandardId
			If Me.Asynchronous Then
				Dim ThreadExport As New Thread(New ThreadStart(AddressOf Internal_ExportToXML))
				ThreadExport.Start()
			Else
				Internal_ExportToXML()
			End If
		End Sub

		Private Sub Internal_ImportXML()

			' A missing file returns before BeforeImportXML, so no event fires.
			If Not System.IO.File.Exists(m_ThreadParm_Filename) Then
				Exit Sub
			End If

			RaiseEvent BeforeImportXML(Me, Nothing)

			Dim DsDb As New DataSets.SpeedFeeds.dsSpeedFeeds
			' The current database contents are loaded so the file's rows can be merged into them
			' and written back with UpdateAll.
			DsDb.FillAll(True)

			Dim DsXml As New DataSets.SpeedFeeds.dsSpeedFeeds


			Try
				DsXml.ReadXml(m_ThreadParm_Filename)
			Catch ex As Exception
				DsXml.Dispose()
				RaiseEvent AfterImportXML(Me, Nothing)
				Windows.Forms.MessageBox.Show(My.Resources.String5, AppName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
				Exit Sub
			End Try

			' A file whose data set namespace differs from this data set's namespace is rejected
			' before any merge.
			If Not (DsXml.Namespace = DsDb.Namespace) Then
				DsXml.Dispose()
				RaiseEvent AfterImportXML(Me, Nothing)
				Windows.Forms.MessageBox.Show(My.Resources.String6, AppName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
				Exit Sub
			End If

			Try
				' PreserveChanges goes straight to DataSet.Merge, which uses it to decide whether
				' current values in DsDb or the file's values win for matching rows.
				DsDb.Merge(DsXml, m_ThreadParm_PreserveChanges)
			Catch ex As Exception
				DsXml.Dispose()
				DsDb.Dispose()
				RaiseEvent AfterImportXML(Me, Nothing)
				Windows.Forms.MessageBox.Show(My.Resources.String7, AppName, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
				Exit Sub
			End Try

			' The merged rows are written to the database before both data sets are disposed.
			DsDb.UpdateAll(True, False)
			DsXml.Dispose()
			DsDb.Dispose()

			RaiseEvent AfterImportXML(Me, Nothing)

		End Sub

		Public Sub ImportXML(ByVal FileName As String, ByVal PreserveChanges As Boolean)
			m_ThreadParm_PreserveChanges = PreserveChanges
			m_ThreadParm_Filename = FileName

			If Me.Asynchronous Then
				Dim ThreadImport As New Thread(New ThreadStart(AddressOf Internal_ImportXML))
				ThreadImport.Start()
			Else
				Internal_ImportXML()
			End If

		End Sub

#End Region

		''' <summary>
		''' False by default, so every operation runs on the caller's thread unless this is set.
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

	End Class
End Namespace
