' Exports all constants data to an XML file and imports such a file back by merging it into a
' freshly filled constants dataset, which is then written back with UpdateAll. Each public method
' stores its arguments in fields and then calls a private routine without parameters that reads
' those fields. Before and After events bracket each operation. On the error paths the After event
' is raised first, and only then is the error message box shown.
Imports System.Windows.Forms
Imports System.Xml

Namespace Collections.Constants
Public Class ImportExport
#Region " Local variables "
    ''' <summary>
    ''' These fields pass arguments to the private routines. The public methods set them just before
    ''' the call.
    ''' </summary>
    Private m_ThreadParm_Filename As String
    Private m_ThreadParm_PreserveChanges As Boolean
    Private m_Asynchronous As Boolean = False
#End Region

#Region " Events "
    Public Event BeforeExportXML(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event AfterExportXML(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event BeforeImportXML(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event AfterImportXML(ByVal Sender As Object, ByVal e As EventArgs)

#End Region

#Region " Properties "
    Public Property Asynchronous() As Boolean
        Get
            Return m_Asynchronous
        End Get
        Set(ByVal Value As Boolean)
            m_Asynchronous = Value
        End Set
    End Property
#End Region

#Region " Private functions "
    ''' <summary>
    ''' Fills every table, then writes the data only, with no schema. On a write failure the dataset
    ''' is disposed and AfterExportXML is raised, and only then is the exception text shown in a
    ''' modal box.
    ''' </summary>
    Private Sub Internal_ExportAllToXML()
        RaiseEvent BeforeExportXML(Me, Nothing)
        Dim dsAllData As New DataSets.Constants.dsConstants
        dsAllData.FillAll(True)
        Try
            dsAllData.WriteXml(m_ThreadParm_Filename, System.Data.XmlWriteMode.IgnoreSchema)
        Catch ex As Exception
            dsAllData.Dispose()
            RaiseEvent AfterExportXML(Me, Nothing)
            MessageBox.Show(ex.Message, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        dsAllData.Dispose()
        RaiseEvent AfterExportXML(Me, Nothing)
    End Sub

    Private Sub Internal_ImportXML()

        ' A missing file returns silently before BeforeImportXML, so neither import event fires.
        If Not System.IO.File.Exists(m_ThreadParm_Filename) Then Exit Sub

        RaiseEvent BeforeImportXML(Me, Nothing)

        Dim dsAllData As New DataSets.Constants.dsConstants
        ' The current data is loaded first so that the merge has something to merge into.
        dsAllData.FillAll(True)

        Dim dsXMLData As New DataSets.Constants.dsConstants

        Try
            ' DTDs are prohibited and the resolver is cleared, so the reader neither processes
            ' DTDs nor fetches external resources while reading the file.
            Dim ReaderSettings As New XmlReaderSettings
            ReaderSettings.DtdProcessing = DtdProcessing.Prohibit
            ReaderSettings.XmlResolver = Nothing
            Using Reader As XmlReader = XmlReader.Create(m_ThreadParm_Filename, ReaderSettings)
                dsXMLData.ReadXml(Reader)
            End Using
        Catch ex As Exception
            dsXMLData.Dispose()
            RaiseEvent AfterImportXML(Me, Nothing)
            MessageBox.Show(Globals.Strings("String5"), Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        ' The namespace check rejects a file that was not written from this dataset type before
        ' anything is merged.
        If Not dsXMLData.Namespace = dsAllData.Namespace Then
            dsXMLData.Dispose()
            RaiseEvent AfterImportXML(Me, Nothing)
            MessageBox.Show(Globals.Strings("String6"), Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Try
            ' With PreserveChanges True, DataSet.Merge keeps the current values of existing rows.
            ' With False, the incoming values overwrite them.
            dsAllData.Merge(dsXMLData, m_ThreadParm_PreserveChanges)
        Catch ex As Exception
            dsXMLData.Dispose()
            dsAllData.Dispose()
            RaiseEvent AfterImportXML(Me, Nothing)
            MessageBox.Show(Globals.Strings("String7"), Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        ' This line is reached only after a successful merge, so a bad file never reaches
        ' UpdateAll.
        dsAllData.UpdateAll(True, False)
        dsXMLData.Dispose()
        dsAllData.Dispose()

        RaiseEvent AfterImportXML(Me, Nothing)

    End Sub
#End Region

#Region " Public functions "

    Public Sub ExportToXML(ByVal Filename As String)
        m_ThreadParm_Filename = Filename
        Internal_ExportAllToXML()
    End Sub

    Public Sub ImportXML(ByVal FileName As String, ByVal PreserveChanges As Boolean)

        m_ThreadParm_PreserveChanges = PreserveChanges
        m_ThreadParm_Filename = FileName
        Internal_ImportXML()

    End Sub
#End Region
End Class

End Namespace
