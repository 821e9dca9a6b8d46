Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Collections

''' <summary>
''' Dialog entry points for editing cutting tool groups and opening the technology editor.
''' </summary>
Public Class CuttingToolsUI

    ''' <summary>
    ''' This allows for adding a new cutting tool group to the list.  It shows a dialog box and returns the name and description of the new tool group.
    ''' </summary>
    ''' <param name="ToolGroup">When passed in, the group is empty.  When it comes out this is the name and description entered by the user. </param>
    ''' <param name="Parent">the parent Windows.Forms.Form</param>
    ''' <returns>True if OK was clicked, False if cancelled.</returns>
    ''' <remarks></remarks>
    Public Function EditCuttingToolGroup(ByRef ToolGroup As Collections.CuttingTools.CuttingToolGroup, ByVal Parent As Form) As Boolean
        Dim dialogResult As System.Windows.Forms.DialogResult
        Dim dialogBox As New frmAddEditCuttingToolGroup
        dialogBox.TextBoxDescription.Text = ToolGroup.Description
        dialogBox.TextBoxName.Text = ToolGroup.Name
        dialogBox.Text = My.Resources.String7
        ' BeginEdit comes before the dialog so that Cancel can roll back through CancelEdit.
        ' Every path ends with EndEdit or CancelEdit and disposes the dialog.
        ToolGroup.BeginEdit()

        ' Without a parent, the dialog is shown with no owner.
        If Not Parent Is Nothing Then
            dialogResult = dialogBox.ShowDialog(Parent)
        Else
            dialogResult = dialogBox.ShowDialog()
        End If

        Select Case dialogResult
            Case DialogResult.OK
                ' Mid$ keeps at most the first 500 characters. Shorter text, including empty
                ' text, passes unchanged.
                ToolGroup.Description = Mid$(dialogBox.TextBoxDescription.Text, 1, 500)
                ToolGroup.Name = Mid$(dialogBox.TextBoxName.Text, 1, 500)
                ToolGroup.EndEdit()
                dialogBox.Dispose()
                Return True

            Case Else
                ToolGroup.CancelEdit()
                dialogBox.Dispose()
                Return False
        End Select
    End Function
    ''' <summary>
    ''' This allows for adding a new cutting tool group to the list.  It shows a dialog box and returns the name and description of the new tool group.
    ''' </summary>
    ''' <param name="ToolGroup">When passed in, the group is empty.  When it comes out this is the name and description entered by the user. </param>
    ''' <returns>True if OK was clicked, False if cancelled.</returns>
    ''' <remarks></remarks>
    Public Function EditCuttingToolGroup(ByRef ToolGroup As Collections.CuttingTools.CuttingToolGroup) As Boolean
        Return EditCuttingToolGroup(ToolGroup, Nothing)
    End Function

    ''' <summary>
    ''' Adding uses the same dialog and caption as editing.
    ''' </summary>
    Public Function AddCuttingToolGroup(ByRef ToolGroup As Collections.CuttingTools.CuttingToolGroup, ByVal Parent As Form) As Boolean

        ' if you already have the group ID and ToolGroupName then it is a simple edit to change them

        Return EditCuttingToolGroup(ToolGroup, Parent)

    End Function

    Public Function AddCuttingToolGroup(ByRef ToolGroup As Collections.CuttingTools.CuttingToolGroup) As Boolean
        Return AddCuttingToolGroup(ToolGroup, Nothing)

    End Function

    Public Function EditTech(ByVal Tech As ValvaFen.Technology, ByVal hwnd As Integer, ByVal DefaultUnit As Database.DataBaseConstants.espUnit) As Boolean
        Dim result As Integer
        Dim TechUtils As New ValvaFen.TechnologyUtility
        Dim TechHandler As New CuttingToolsTechHandler(Tech, TechUtils, DefaultUnit)

        'We call this here in case we need to do some last minute modifications of the technology.
        TechUtils.FireTechnologyDefaults(Tech)

        ' If Edit throws, the exception is logged. result stays 0 and the method returns
        ' False.
        Try
            TechUtils.TechPageShowCustomTab = True
            result = TechUtils.Edit(Tech, hwnd, EspritConstants.espTechEditType.espTechEditNormal)
        Catch ex As Exception
            System.Diagnostics.Trace.TraceError("Technology edit failed: " & ex.ToString())
        End Try
        ' The handler is disposed after Edit returns, so it stops receiving events once the
        ' editor has closed.
        TechHandler.Dispose()

        ' Only a result of 1 counts as accepted.
        If result = 1 Then
            Return True
        Else
            Return False ' cancelled
        End If

    End Function

End Class
