' Shared helpers show modal message boxes captioned with the add-in's application name, for yes/no
' questions, errors and information.
Imports System
Imports System.Windows.Forms

Public Class Utilities

	''' <summary>
	''' The result is DialogResult.Yes or DialogResult.No for the caller to test.
	''' </summary>
	Friend Shared Function ShowYesNoQuestion(ByVal Msg As String) As System.Windows.Forms.DialogResult
		Return MessageBox.Show(Msg, Commands.AddInApp.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
	End Function

	Friend Shared Sub ShowError(ByVal Msg As String)
        MessageBox.Show(Msg, Commands.AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub

	Friend Shared Sub ShowInformation(ByVal Msg As String)
		MessageBox.Show(Msg, Commands.AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
	End Sub

End Class
