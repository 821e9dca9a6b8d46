Imports System.IO
Imports System.Runtime.InteropServices
Imports BRIVORIO.NCCodeOutput.Managers

''' <summary>
''' The class the host creates to edit the NC outputs of a document: it shows the NC output list
''' (NcOutputFrm) and, on OK, hands the outputs back in PostProcessors, the host's NC output
''' collection (emptied and filled again); when the host hands in none, PostProcessors becomes an
''' array of the host's NC outputs. Returns False when the user cancels.
''' </summary>
<ComVisible(True), Guid("0C235F78-F4BA-47D3-A6C4-1FCF961DA827"), _
ProgId("BRIVORIO.NCCodeOutput.NCCodeOutputManager"), ClassInterface(ClassInterfaceType.None)> _
Public Class NCCodeOutputManager
    Implements INCCodeOuput

    Private m_Dialog As NcOutputFrm

    ''' <summary>
    ''' The list starts from the outputs that the host hands in.
    ''' </summary>
    Public Function LoadNCOutputSettings(ByVal App As Object, ByRef PostProcessors As Object, ByVal showDetails As Boolean, ByVal isMachineSetupCall As Boolean) As Boolean Implements INCCodeOuput.LoadNCOutputSettings
        InitDocumentData(App)
        Dim outputs As NCOutputs
        If PostProcessors Is Nothing Then
            outputs = New NCOutputs
        Else
            outputs = DataManager.InitializePostList(PostProcessors)
        End If
        Return ShowOutputs(outputs, PostProcessors, showDetails, isMachineSetupCall)
    End Function

    ''' <summary>
    ''' The list starts from the outputs last accepted (kept in the registry).
    ''' </summary>
    Public Function LoadEmptyNCOutputSettings(ByVal App As Object, ByRef PostProcessors As Object, ByVal showDetails As Boolean) As Boolean Implements INCCodeOuput.LoadEmptyNCOutputSettings
        InitDocumentData(App)
        Return ShowOutputs(New Settings().LoadNCOutputs(), PostProcessors, showDetails, False)
    End Function

    Public Sub Dispose() Implements INCCodeOuput.Dispose
        If m_Dialog IsNot Nothing Then
            m_Dialog.Dispose()
            m_Dialog = Nothing
        End If
        DataManager.espritApp = Nothing
    End Sub

    Private Function ShowOutputs(ByVal outputs As NCOutputs, ByRef PostProcessors As Object, ByVal showDetails As Boolean, ByVal isMachineSetupCall As Boolean) As Boolean
        If m_Dialog IsNot Nothing Then
            m_Dialog.Dispose()
        End If
        m_Dialog = New NcOutputFrm(outputs, showDetails, isMachineSetupCall)
        If m_Dialog.ShowDialog() <> DialogResult.OK Then
            Return False
        End If

        If PostProcessors Is Nothing Then
            Dim list As New List(Of Esprit.NCOutput)
            For Each item As NcOutputItem In outputs
                list.Add(DataManager.InitEspritNcOutput(item))
            Next
            PostProcessors = list.ToArray()
        Else
            PostProcessors.RemoveAll()
            For Each item As NcOutputItem In outputs
                PostProcessors.AddNCOutput(DataManager.InitEspritNcOutput(item))
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' The values that the name rules' keywords stand for: the document's folder and name, the
    ''' machine setup's program name and number and machine, and the folder the host writes NC code
    ''' to.
    ''' </summary>
    Private Sub InitDocumentData(ByVal App As Object)
        DataManager.espritApp = App
        Dim doc As Object = App.Document
        DataManager.DocumentName = doc.Name
        Dim fileName As String = doc.FileName
        DataManager.DocumentDirectory = If(String.IsNullOrEmpty(fileName), String.Empty, Path.GetDirectoryName(fileName))
        DataManager.NcCodeDirectory = App.TempDir
        DataManager.MachineName = String.Empty
        Dim setup As Object
        Select Case CType(doc.MachiningType, EspritConstants.espMachiningType)
            Case EspritConstants.espMachiningType.espMachiningTypeLathe
                setup = doc.LatheMachineSetup
                DataManager.MachineName = setup.MachineName
            Case Else
                setup = doc.MillMachineSetup
        End Select
        DataManager.ProgramName = setup.ProgramName
        DataManager.ProgramNumber = CStr(setup.ProgramNumber)
        DataManager.NcFileName = DataManager.DocumentNameKey
    End Sub

End Class
