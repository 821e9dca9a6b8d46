' Lets the user pick a machine XML file through an open-file dialog. The dialog's shortcut places
' and starting folder come from directories in the host application's configuration, plus a
' subfolder chosen by the document's machining mode. The document passed to the constructor is the
' only state, and both methods read its MachiningMode. ShowHelp maps the same groups of
' machining-mode values to a numeric help id.
Imports BRIVORIO.EdmDatabaseManager.Manager.Model
Imports System.Windows.Forms

Public Class EdmDatabaseService
    Implements IEdmDatabaseService

    ''' <summary>
    ''' Set once in the constructor; both methods dereference it for Application and MachiningMode,
    ''' so it must not be Nothing.
    ''' </summary>
    Private m_Doc As Esprit.Document
    Public Sub New(ByVal Doc As Esprit.Document)
        Me.m_Doc = Doc
    End Sub

    ''' <summary>
    ''' machineFile is cleared first, so on Cancel or any non-OK result the caller gets an empty
    ''' string together with False.
    ''' </summary>
    Public Function GetMachineFile(ByVal currentFolderPath As String, ByRef machineFile As String) As Boolean Implements BRIVORIO.EdmDatabaseManager.Manager.Model.IEdmDatabaseService.GetMachineFile
        machineFile = ""

        Dim dlgOpenFile As New OpenFileDialog
        dlgOpenFile.InitialDirectory = currentFolderPath
        dlgOpenFile.Multiselect = False

        Dim toolPathDirectory As String
        With Me.m_Doc.Application
            ' The first custom place is the configured directory for file type 12; the
            ' mode-specific tool-path folder is added as a second place below.
            dlgOpenFile.CustomPlaces.Add(.Configuration.GetFileDirectory(CType(12, EspritConstants.espFileType)))
            toolPathDirectory = .Configuration.GetFileDirectory(CType(3, EspritConstants.espFileType))
        End With

        ' A mode not listed here leaves toolPathDirectory as the base type-3 directory, which is
        ' then added as a custom place and tried as the start folder unchanged.
        Select Case CInt(Me.m_Doc.MachiningMode)
            Case 6, 7, 27
                toolPathDirectory = System.IO.Path.Combine(toolPathDirectory, "DalvoVia")
            Case 9
                toolPathDirectory = System.IO.Path.Combine(toolPathDirectory, "Lorvalor")
            Case 11
                toolPathDirectory = System.IO.Path.Combine(toolPathDirectory, "CtMillennium")
            Case 12, 22
                toolPathDirectory = System.IO.Path.Combine(toolPathDirectory, "Fanuc")
            Case 18, 19
                toolPathDirectory = System.IO.Path.Combine(toolPathDirectory, "Generic")
            Case 23
                toolPathDirectory = System.IO.Path.Combine(toolPathDirectory, "SELVOTRO")
            Case 14, 21
                toolPathDirectory = System.IO.Path.Combine(toolPathDirectory, "Fenrilia")
            Case 15, 25
                toolPathDirectory = System.IO.Path.Combine(toolPathDirectory, "Norrato Arion")
            Case 17
                toolPathDirectory = System.IO.Path.Combine(toolPathDirectory, "Dordatra")
        End Select

        dlgOpenFile.CustomPlaces.Add(toolPathDirectory)

        dlgOpenFile.Title = My.Resources.Resources.SelectMachineFile
        dlgOpenFile.Filter = My.Resources.Resources.EdmMachineFiles & " (*.xml)|*.xml"

        ' set initial machine directory
        If System.IO.Directory.Exists(toolPathDirectory) Then
            dlgOpenFile.InitialDirectory = toolPathDirectory
        End If

        ' The dialog is disposed on both branches before returning.
        Dim res As DialogResult = dlgOpenFile.ShowDialog()
        If (res = DialogResult.OK) Then
            machineFile = dlgOpenFile.FileName
            dlgOpenFile.Dispose()
            Return True
        Else
            dlgOpenFile.Dispose()
            Return False
        End If

    End Function

    Public Sub ShowHelp(ByVal topicId As String) Implements BRIVORIO.EdmDatabaseManager.Manager.Model.IEdmDatabaseService.ShowHelp
        ' Mode 9 and every unlisted mode keep the value 0.
        Dim nHelpId As Integer = 0
        Select Case CInt(Me.m_Doc.MachiningMode)
            Case 6, 7, 27
                nHelpId = 10500
            Case 9
                nHelpId = 0
            Case 11
                nHelpId = 10500
            Case 12, 22
                nHelpId = 10502
            Case 18, 19
                nHelpId = 10501
            Case 23
                nHelpId = 10503
            Case 14, 21
                nHelpId = 10504
            Case 15, 25
                nHelpId = 10505
            Case 17
                nHelpId = 10506
        End Select

    End Sub
End Class
