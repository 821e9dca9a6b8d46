Imports System.Text
Imports System.IO
Imports System.Globalization
Imports ESPRIT.RenneNex.Data
Imports ESPRIT.RenneNex.Managers

Namespace ESPRIT.RenneNex.Methods
  ''' <summary>
  ''' Reads and writes the technology file: bracketed section headers followed by key=value lines.
  ''' </summary>
  Public Class FileProcessor
    ''' <summary>
    ''' Reads data from file and process it
    ''' </summary>
    ''' <param name="fName">File name</param>
    ''' <returns>FileData object</returns>
    Public Function LoadDataFromFile(ByVal fName As String) As FileData

      ' Returns an empty FileData when the file is missing, unreadable or has no sections. Read
      ' errors are swallowed.
      Dim fData As New FileData
      Dim ParametersList As New List(Of String)

      Dim paramValue As String = ""

      Try
        If File.Exists(fName) Then
          Using sr As New StreamReader(fName)
            While Not sr.EndOfStream
              Dim line As String = sr.ReadLine()
              If Not String.IsNullOrEmpty(line) Then
                ' Each section is flattened into one string, such as "[Machine];Name=A;Unit=mm".
                ' Any line containing '[' starts a new section.
                If Not line.Contains("[") Then
                  paramValue &= ";" & line
                Else
                  ' VB treats "" as equal to Nothing, so the first header does not add an empty
                  ' entry.
                  If Not paramValue = Nothing Then
                    ParametersList.Add(paramValue)
                  End If
                  paramValue = line
                End If
              End If
            End While
            ' The last section has no following header to trigger its add.
            If Not paramValue = Nothing Then
              ParametersList.Add(paramValue)
              paramValue = ""
            End If
            sr.Close()
          End Using
        End If

      Catch ex As Exception

      End Try

      If ParametersList.Count <> 0 Then
        fData = ProcessFile(ParametersList)
      End If

      Return fData
    End Function

    ''' <summary>
    ''' Process every information and store it in the FileData
    ''' </summary>
    ''' <param name="ParamsList">The information list</param>
    ''' <returns>FileData</returns>
    Public Function ProcessFile(ByVal ParamsList As List(Of String)) As FileData

      Dim fData As New FileData

      Try
        Dim offsetCount As Integer = 0
        Dim feedrateCount As Integer = 0

        For Each line As String In ParamsList
          ' mainInfo(0) is the header. The remaining items are key=value pairs, and each value is
          ' taken as the text after the first '='.
          Dim mainInfo As String() = line.Split(";"c)

          Select Case mainInfo(0)
            Case "[Machine]"
              For Each item As String In mainInfo
                If item.Contains("Name") Then
                  fData.machineName = item.Split("="c)(1)
                ElseIf item.Contains("Unit") Then
                  fData.unit = item.Split("="c)(1)
                End If
              Next
            Case "[Part]"
              For Each item As String In mainInfo
                If item.Contains("SequenceFile") Then
                  fData.SequenceFileName = item.Split("="c)(1)
                End If
                ' Both spellings are accepted because saveData writes "Heigth".
                If item.Contains("Height") Or item.Contains("Heigth") Then
                  fData.partHeight = Double.Parse(item.Split("="c)(1).Replace(",", "."), CultureInfo.InvariantCulture)
                End If
              Next
            Case "[SequenceNumber]"
              ' Sized from this section's entry count; three SequenceOperation lines give length
              ' 3. [SequenceNumber] must come before the definition sections, or offset and
              ' feedrate are still unallocated.
              Dim cutCount As Integer = mainInfo.Length - 1
              ReDim fData.power(cutCount - 1)
              ReDim fData.feedrate(cutCount - 1)
              ReDim fData.offset(cutCount - 1)
              Dim pCount As Integer = 0
              For Each item As String In mainInfo
                If item.Contains("SequenceOperation") Then
                  ' Drops the leading character, so "E5" becomes 5, matching the "E" prefix that
                  ' saveData writes.
                  fData.power(pCount) = CInt(item.Split("="c)(1).Remove(0, 1))
                  pCount += 1
                End If
              Next
            ' Only definitions 1 to 10 are recognised. The number in the header is ignored, and
            ' values are stored in file order through the counters.
            Case "[SequenceDefinition1]", "[SequenceDefinition2]", "[SequenceDefinition3]", _
              "[SequenceDefinition4]", "[SequenceDefinition5]", "[SequenceDefinition6]", _
              "[SequenceDefinition7]", "[SequenceDefinition8]", "[SequenceDefinition9]", _
              "[SequenceDefinition10]"
              ' More entries than allocated cuts throw, which ends processing.
              For Each item As String In mainInfo
                If item.Contains("OffsetD0") Then
                  fData.offset(offsetCount) = Double.Parse(item.Split("="c)(1).Replace(",", "."), CultureInfo.InvariantCulture)
                  offsetCount += 1
                End If
                If item.Contains("CuttingSpeed") Then
                  fData.feedrate(feedrateCount) = Double.Parse(item.Split("="c)(1).Replace(",", "."), CultureInfo.InvariantCulture)
                  feedrateCount += 1
                End If
              Next
          End Select
        Next
      Catch ex As Exception
        ' After any parse error, whatever was filled so far is returned.
        MessageBox.Show(My.Resources.processingError, My.Resources.RenneNex, MessageBoxButtons.OK, MessageBoxIcon.Error)

      End Try

      Return fData
    End Function

    ''' <summary>
    ''' Saves data to file
    ''' </summary>
    ''' <param name="fName">The current file name associated to FileData</param>
    ''' <param name="fEditName">The possible edited file name</param>
    ''' <param name="fData">File related info</param>
    ''' <param name="opType">Type of operation: Create file, edit file</param>
    ''' <param name="overwrite">True if the file is to be overwritten, false if asked.</param>
    ''' <returns>Can be true if saving process is successful, false if operation was canceled or there was a failure</returns>
    Public Function SaveDataToFile(ByVal fName As String, _
                                   ByVal fEditName As String, _
                                   ByVal fData As FileData, _
                                   ByVal opType As TechManagerEnums.OperationType, _
                                   Optional ByVal overwrite As Boolean = False) As Boolean

      ' False when fData is Nothing, when the user answers No or Cancel, or when an exception is
      ' swallowed.
      Dim saveDone As Boolean = False
      Try
        If Not fData Is Nothing Then
          If File.Exists(fName) Then
            If overwrite Then
              saveDone = saveData(fName, fEditName, fData, True)
            Else
              Dim dlg As DialogResult = MessageBox.Show(My.Resources.fileExists, My.Resources.RenneNex, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)

              If dlg = Windows.Forms.DialogResult.Yes Then
                ' Yes passes overwrite=False, so saveData writes to fName and ignores fEditName.
                saveDone = saveData(fName, fEditName, fData, False)
              ElseIf dlg = Windows.Forms.DialogResult.No Then
              End If
            End If
          Else
            ' With overwrite True, saveData still writes fName unless fEditName already exists in
            ' that folder.
            saveDone = saveData(fName, fEditName, fData, overwrite)
          End If
        End If
      Catch ex As Exception
      End Try

      Return saveDone
    End Function

    ''' <summary>
    ''' Format the data to be saved to be compatible with the Technology File
    ''' </summary>
    ''' <param name="fName">The current file name associated with the FileData</param>
    ''' <param name="fEditedName">File is renamed at the saving amoment</param>
    ''' <param name="fData">File data related info</param>
    ''' <param name="overwrite">True if will overwrite existing file, false is the file was deleted</param>
    ''' <returns>True if succeded, false if failed</returns>
    Private Function saveData(ByVal fName As String, ByVal fEditedName As String, _
                                   ByVal fData As FileData, ByVal overwrite As Boolean) As Boolean

      Dim saveDone As Boolean = False

      Try

        Dim fInfo As New FileInfo(fName)

        'Data to save
        Dim sb As New StringBuilder

        'Build the file structure (string) to be saved in file
        sb.AppendLine("[Machine]")
        sb.AppendFormat("Name={0}", fData.machineName).AppendLine()
        sb.AppendFormat("Unit={0}", fData.unit).AppendLine()
        sb.AppendLine()
        sb.AppendLine("[Part]")
        sb.AppendFormat("SequenceFile={0}", fData.SequenceFileName).AppendLine()
        ' Written as "Heigth"; ProcessFile reads both spellings.
        sb.AppendFormat("Heigth={0}", fData.partHeight.ToString).AppendLine()
        sb.AppendLine()
        sb.AppendLine("[SequenceNumber]")
        ' numberOfCuts must not exceed the power, offset and feedrate lengths. Otherwise the
        ' exception is swallowed and False is returned.
        For c As Integer = 0 To fData.numberOfCuts - 1
          ' Cut 2 with power 5 writes "SequenceOperation2=E5".
          sb.AppendFormat("SequenceOperation" & (c + 1).ToString & "=E{0}", fData.power(c).ToString).AppendLine()
        Next
        sb.AppendLine()
        For c As Integer = 0 To fData.numberOfCuts - 1
          sb.AppendLine("[SequenceDefinition" & (c + 1).ToString & "]")
          sb.AppendFormat("OffsetD0={0}", fData.offset(c).ToString).AppendLine()
          sb.AppendFormat("CuttingSpeed={0}", fData.feedrate(c).ToString).AppendLine()
          sb.AppendLine()
        Next

        'Check if the specified directory exists
        If Not Directory.Exists(fInfo.Directory.FullName) Then
          Directory.CreateDirectory(fInfo.Directory.FullName)
        End If

        ' fEditedName is joined to fName's folder, so it must be a bare file name.
        Dim editFile As String = fInfo.Directory.FullName & "\" & fEditedName
        'If overwrite, use the current file name, save data and rename if necessary
        If overwrite AndAlso File.Exists(editFile) Then
          Using sw As New IO.StreamWriter(editFile)
            sw.Flush()
            sw.Write(sb.ToString)
          End Using

          If editFile.ToLower <> fName.ToLower Then
            If Not File.Exists(fInfo.Directory.FullName & "\" & fInfo.Name) Then
              My.Computer.FileSystem.RenameFile(editFile, fInfo.Name)
            Else
              MessageBox.Show(My.Resources.AlreadyExists, My.Resources.RenneNex, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
              Return False
            End If
          End If

        Else
          'if not overwriting, save the data to the original file and deny renaming
          Using sw As New IO.StreamWriter(fName)
            sw.Flush()
            sw.Write(sb.ToString)
          End Using
        End If
        saveDone = True
      Catch ex As Exception
      End Try
      Return saveDone
    End Function

  End Class
End Namespace
