Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices.Marshal

Public Class Utilities

    ''' <summary>
    ''' Returns the namespace that contains the project.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetNamespace() As String
        ' The assembly name is used as the prefix of embedded resource names.
        Return Assembly.GetExecutingAssembly.GetName.Name.ToString
    End Function

    ''' <summary>
    '''  This function extracts a file from the project resources to the specified output folder.
    ''' </summary>
    ''' <param name="ResourceFileName">Name of the resource file</param>
    ''' <param name="OutputFolder">Folder to save the file in</param>
    ''' <remarks></remarks>
    Friend Shared Sub ExtractFile(ByVal ResourceFileName As String, ByVal OutputFolder As String)

        Dim bytArray() As Byte
        Dim diOutput As New DirectoryInfo(OutputFolder)
        ' An existing folder is required; the file is never written anywhere else.
        If Not diOutput.Exists Then
            Throw New Exception("Folder " & OutputFolder & " does not exist.")
        End If

        ' First we will open a stream to the embedded resource file.
        ' To do this we must know the namespace of our project and the name
        ' of the Resource File.
        Dim intLength As Long
        Dim fsOutFile As FileStream = Nothing
        Dim fsSource As Stream
        Try
            ' Get the file from the Resources.
            fsSource = System.Reflection.Assembly.GetExecutingAssembly. _
              GetManifestResourceStream(GetNamespace & "." & ResourceFileName)

            ' Reading the length fails when the file does not exist or the
            ' resource name is not properly spelled.
            intLength = fsSource.Length

        Catch ex As Exception
            Throw ex
        End Try


        ' The whole resource is read into memory before the output file is opened, so a failed
        ' read creates no file.
        Try
            bytArray = New Byte(CInt(fsSource.Length)) {}
            fsSource.Read(bytArray, 0, intLength)
            fsSource.Close()
        Catch ex As Exception
            fsSource.Close()
            Throw ex
        End Try

        ' When we are sure we have the data we can begin writing the file.
        ' The task at hand is to create a file in the destination folder and
        ' give it the name of ResourceFileName.
        Try
            ' FileMode.Create replaces an existing file of the same name.
            fsOutFile = New FileStream(OutputFolder & "\" & ResourceFileName, _
              FileMode.Create)

            ' fsOutFile is now ready to rock.
            ' Write bytArray to the stream.
            fsOutFile.Write(bytArray, 0, CInt(intLength))
            fsOutFile.Close()
        Catch ex As Exception
            If fsOutFile IsNot Nothing Then fsOutFile.Close()
            Throw ex
        End Try
    End Sub

End Class
