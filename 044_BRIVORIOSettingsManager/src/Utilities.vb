Option Strict On
Imports System.IO
Imports System.Windows.Forms

Public Class Utilities
  ''' <summary>
  ''' Returns the chosen export path, or an empty string if the user cancels; callers must check
  ''' for "" before writing.
  ''' </summary>
  Public Shared Function GetExportFileName(ByVal FileName As String, ByVal Parent As Form) As String
    'open the dialog and get the file name
    Dim dlg As New SaveFileDialog()
    With dlg
      .AddExtension = True
      .FileName = FileName
      .Filter = StartUp.Strings("IDS_1") + " (*.EspritSettings)|*.EspritSettings"
      .Title = StartUp.Strings("IDS_12")
      .FilterIndex = 0
    End With

    'if the user chose a file, return it
    Dim aResult As DialogResult = dlg.ShowDialog(Parent)
    If aResult = DialogResult.OK AndAlso dlg.FileName <> "" Then
      GetExportFileName = dlg.FileName
      dlg.Dispose()
    Else
      'otherwise, return nothing
      GetExportFileName = ""
    End If
  End Function

  ''' <summary>
  ''' Returns an empty string when the user cancels, just like the export dialog.
  ''' </summary>
  Public Shared Function GetImportFileName() As String
    'open the dialog and get the file name
    Dim dlg As New OpenFileDialog()
    With dlg
      .AddExtension = True
      .DefaultExt = ".EspritSettings"
      .Filter = StartUp.Strings("IDS_1") + " (*.EspritSettings)|*.EspritSettings"
      .FilterIndex = 0
      .Title = StartUp.Strings("IDS_2")
      ' The dialog refuses names of files that do not exist, so a returned path existed when it
      ' was chosen.
      .CheckFileExists = True
    End With

    'if the user chose a file, return it
    Dim aResult As DialogResult = dlg.ShowDialog()
    If aResult = DialogResult.OK AndAlso dlg.FileName <> "" Then
      GetImportFileName = dlg.FileName
      dlg.Dispose()
    Else
      'otherwise, return nothing
      GetImportFileName = ""
    End If
  End Function

  Public Shared ReadOnly Property UserName() As String
    Get
      Dim Result As String
      ' Any failure reading the account name gives an empty string instead of an exception.
      Try
        Result = System.Environment.UserName
      Catch Exp As System.Exception
        Result = ""
      End Try
      Return Result
    End Get
  End Property
End Class
