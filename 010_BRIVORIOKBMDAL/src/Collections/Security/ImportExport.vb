' Copies the security data between its data store and an XML file, in either direction.
' ExportToXML and ImportXML store their arguments in fields, then run a worker either directly or
' on a new thread. The worker raises the Before event first and the After event last. Export loads
' every table and writes it out. Import loads the current data, reads the file into a second
' dataset, checks that the file matches, merges the two and saves the result.
Option Explicit On
Option Strict On

Imports System.Windows.Forms
Imports System.IO
Imports BRIVORIO.KBMDAL.DataSets.Security
Imports System.Data

Namespace Collections.Security

	Public Class ImportExport
		Public Event BeforeExportXML(ByVal Sender As Object, ByVal e As EventArgs)
		Public Event AfterExportXML(ByVal Sender As Object, ByVal e As EventArgs)

		Public Event BeforeImportXML(ByVal Sender As Object, ByVal e As EventArgs)
		Public Event AfterImportXML(ByVal Sender As Object, ByVal e As EventArgs)

		''' <summary>
		''' The worker is started as a ThreadStart and takes no arguments, so the public methods
		''' pass the filename and the merge flag through these fields.
		''' </summary>
		Private m_ThreadParm_Filename As String
		Private m_ThreadParm_PreserveChanges As Boolean

		''' <summary>
		''' When True, the public methods return at once and the events are raised on the new
		''' thread, not on the caller's thread.
		''' </summary>
		Private m_Asynchronous As Boolean = False

		Public Property Asynchronous() As Boolean
			Get
				Asynchronous = m_Asynchronous
			End Get
			Set(ByVal Value As Boolean)
				m_Asynchronous = Value
			End Set
		End Property

		Private Sub Internal_ExportAllToXML()
			RaiseEvent BeforeExportXML(Me, Nothing)

			Dim DataSet As New dsSecurity
			DataSet.FillAll(True)
			Try
				' IgnoreSchema writes only the row data, with no inline schema. A failed write is
				' swallowed, and AfterExportXML is still raised.
				DataSet.WriteXml(m_ThreadParm_Filename, XmlWriteMode.IgnoreSchema)
			Catch ex As Exception
				DataSet.Dispose()
				RaiseEvent AfterExportXML(Me, Nothing)
				Exit Sub
			End Try

			DataSet.Dispose()
			RaiseEvent AfterExportXML(Me, Nothing)
		End Sub

		Public Sub ExportToXML(ByVal Filename As String)
			m_ThreadParm_Filename = Filename
			If Asynchronous Then
				Dim newThread As New Threading.Thread(AddressOf Internal_ExportAllToXML)
				newThread.Start()
			Else
				Internal_ExportAllToXML()
			End If
		End Sub

		Private Sub Internal_ImportXML()
			'check for file existence
			If Not IO.File.Exists(m_ThreadParm_Filename) Then
				Exit Sub
			End If

			RaiseEvent BeforeImportXML(Me, Nothing)

			Dim DataSet As New dsSecurity
			DataSet.FillAll(True)

			Dim ImportDataSet As New dsSecurity
			Try
				ImportDataSet.ReadXml(m_ThreadParm_Filename)
			Catch ex As Exception
				ImportDataSet.Dispose()
				RaiseEvent AfterImportXML(Me, Nothing)
				MessageBox.Show(Globals.Strings("String5"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
				Exit Sub
			End Try
			' A file holding another dataset type has a different namespace, so it is rejected
			' before anything is merged.
			If ImportDataSet.Namespace <> DataSet.Namespace Then
				ImportDataSet.Dispose()
				RaiseEvent AfterImportXML(Me, Nothing)
				MessageBox.Show(Globals.Strings("String6"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
				Exit Sub
			End If
			Try
				' PreserveChanges decides whether current values in the loaded rows are kept when
				' an imported row has the same key.
				DataSet.Merge(CType(ImportDataSet, System.Data.DataSet), m_ThreadParm_PreserveChanges)
			Catch ex As Exception
				ImportDataSet.Dispose()
				DataSet.Dispose()
				RaiseEvent AfterImportXML(Me, Nothing)
				MessageBox.Show(Globals.Strings("String7"), AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
				Exit Sub
			End Try
			' The data is saved only when the read, the namespace check and the merge have all
			' succeeded.
			DataSet.UpdateAll(True, False)

			ImportDataSet.Dispose()
			DataSet.Dispose()

			RaiseEvent AfterImportXML(Me, Nothing)
		End Sub
		Public Sub ImportXML(ByVal FileName As String, ByVal PreserveChanges As Boolean)
			m_ThreadParm_PreserveChanges = PreserveChanges
			m_ThreadParm_Filename = FileName
			If Asynchronous Then
				Dim newThread As New Threading.Thread(AddressOf Internal_ImportXML)
				newThread.Start()
			Else
				Internal_ImportXML()
			End If
		End Sub
	End Class

End Namespace
